' データ構造比較 (004_part): each job C1 to C4 through the form and Modデータ構造比較, with A (testdb1)
' and B (testdb2) on the SQL Server stand-in, and the rules the jobs rest on.
Imports データ構造比較.Modデータ構造比較

Public Class CompareTests
    ''' <summary>
    ''' Rebuilds both test databases from nothing. cmp_same is identical on both sides. cmp_changed
    ''' differs: name is 20 wide on A and 50 on B, qty is INT on A and VARCHAR on B, memo exists
    ''' only on A and extra only on B. cmp_only_a and cmp_only_b each exist on one side.
    ''' </summary>
    Private Function form_on_testdbs() As データ構造比較.Frmデータ構造比較
        use_folder("データ構造比較")
        empty_database(S1)
        empty_database(S2)
        exec(S1, "CREATE TABLE [cmp_same] ([id] INT PRIMARY KEY, [name] VARCHAR(20))",
             "CREATE TABLE [cmp_changed] ([id] INT PRIMARY KEY, [name] VARCHAR(20), [qty] INT, [price] DECIMAL(10,2), [memo] VARCHAR(30))",
             "INSERT INTO [cmp_changed] VALUES (1, 'a', 1, 1.50, NULL), (2, 'b', 2, 2.50, 'm')",
             "CREATE TABLE [cmp_only_a] ([id] INT, [name] VARCHAR(20))")
        exec(S2, "CREATE TABLE [cmp_same] ([id] INT PRIMARY KEY, [name] VARCHAR(20))",
             "CREATE TABLE [cmp_changed] ([id] INT PRIMARY KEY, [name] VARCHAR(50), [qty] VARCHAR(10), [price] DECIMAL(10,2), [extra] DATETIME)",
             "CREATE TABLE [cmp_only_b] ([k] INT PRIMARY KEY, [note] VARCHAR(30))",
             "CREATE INDEX [IDX_cmp_note] ON [cmp_only_b] ([note])")
        ' The form is shown only when it is not yet visible, so the same form carries over between
        ' tests; both sides are cleared before new settings go in.
        Dim f As データ構造比較.Frmデータ構造比較 = mainform
        If Not f.Visible Then f.Show()
        click(f.btn_clear_A)
        click(f.btn_clear_B)
        define(f.server_name_A, f.database_name_A, f.userID_A, f.password_A, "testdb1", "test1")
        define(f.server_name_B, f.database_name_B, f.userID_B, f.password_B, "testdb2", "test2")
        ' A connects before B here; C2 also checks the reverse order.
        click(f.btn_connect_A)
        click(f.btn_connect_B)
        Return f
    End Function

    <Fact>
    Public Sub C2_両方に接続_欠けと違いの表に印_設定の保存()
        Dim f As データ構造比較.Frmデータ構造比較 = form_on_testdbs()
        ' Only tables that differ or are missing on the other side are marked. cmp_same stays
        ' unmarked on both sides.
        Assert.Equal({"cmp_changed", "cmp_only_a"}, checked_names(f.table_list_A))
        Assert.Equal({"cmp_changed", "cmp_only_b"}, checked_names(f.table_list_B))
        ' Subitem 3 holds the table name. Ticking cmp_same by hand does not survive, as the next
        ' check shows, so the marks follow the comparison, not the user.
        f.table_list_A.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = "cmp_same").Checked = True
        Assert.Equal({"cmp_changed", "cmp_only_a"}, checked_names(f.table_list_A))
        ' The logins, passwords and connection strings are not saved as plain text.
        Assert.DoesNotContain("test1", saved_settings())
        Assert.DoesNotContain("test2", saved_settings())
        ' After Init_data reloads the settings, the connection strings come back equal to S1 and
        ' S2, so the saved values are encoded yet restorable.
        Init_data()
        Assert.Equal(S1, m_DB_A.connectstr)
        Assert.Equal(S2, m_DB_B.connectstr)
        ' B connected first, then A: B's list shows its marks too.
        click(f.btn_clear_A)
        click(f.btn_connect_B)
        ' With A cleared there is nothing to compare against, so B's list has no marks.
        Assert.Equal(0, f.table_list_B.CheckedItems.Count)
        define(f.server_name_A, f.database_name_A, f.userID_A, f.password_A, "testdb1", "test1")
        click(f.btn_connect_A)
        ' Connecting A afterwards also updates the marks in B's list, which was already filled.
        Assert.Equal({"cmp_changed", "cmp_only_b"}, checked_names(f.table_list_B))
    End Sub

    <Fact>
    Public Sub C3_表を選ぶと両方の定義と行_相手を合わせるALTER()
        Dim f As データ構造比較.Frmデータ構造比較 = form_on_testdbs()
        ' Selecting a table on one side fills the column, index and data lists of both sides.
        select_table(f.table_list_A, "cmp_changed")
        Assert.Equal({"id"}, column_texts(f.index_list_B, 5))
        ' A column is marked when it is wider than the other side's column, of another type, or
        ' missing there. qty and memo are marked on A; name, narrower on A, is not.
        Assert.Equal({"qty", "memo"}, f.column_list_A.CheckedItems.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
        Assert.Equal({"name", "qty", "extra"}, f.column_list_B.CheckedItems.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
        ' Subitem 5 is memo; a NULL is shown as "Null".
        Assert.Equal({"Null", "m"}, column_texts(f.data_list_A, 5))
        ' SQLALTER_A holds what A needs in order to match B, and SQLALTER_B the reverse. varchar
        ' is written as nvarchar. Only a size difference gets ALTER COLUMN, so qty, INT against
        ' VARCHAR, gets no statement.
        Assert.Equal("ALTER TABLE [cmp_changed] ADD" & vbCrLf & " [extra] datetime" & vbCrLf & vbCrLf & vbCrLf &
                     "ALTER TABLE [cmp_changed] ALTER COLUMN" & vbCrLf & " [name] nvarchar(50)" & vbCrLf, f.SQLALTER_A.Text)
        Assert.Equal("ALTER TABLE [cmp_changed] ADD" & vbCrLf & " [memo] nvarchar(30)" & vbCrLf & vbCrLf & vbCrLf &
                     "ALTER TABLE [cmp_changed] ALTER COLUMN" & vbCrLf & " [name] nvarchar(20)" & vbCrLf, f.SQLALTER_B.Text)
    End Sub

    <Fact>
    Public Sub C3_相手に無い表はCREATE()
        Dim f As データ構造比較.Frmデータ構造比較 = form_on_testdbs()
        select_table(f.table_list_B, "cmp_only_b")
        ' A has no cmp_only_b, so A's column list is empty, SQLALTER_A becomes a CREATE script and
        ' SQLALTER_B has nothing to add.
        Assert.Equal(0, f.column_list_A.Items.Count)
        Assert.StartsWith("sql = ""CREATE TABLE [cmp_only_b] (", f.SQLALTER_A.Text)
        ' B's index IDX_cmp_note is recreated under the name IDX_ followed by its column name,
        ' here IDX_note.
        Assert.Contains("CREATE INDEX [IDX_note] On cmp_only_b ([note])", f.SQLALTER_A.Text)
        Assert.Equal("", f.SQLALTER_B.Text)
        select_table(f.table_list_A, "cmp_only_a")
        Assert.StartsWith("sql = ""CREATE TABLE [cmp_only_a] (", f.SQLALTER_B.Text)
        ' The text of a table without a key or index creates it on the other side.
        exec(S2, vb_sql(f.SQLALTER_B.Text))
        Assert.Equal("id int(11);name varchar(20);", column_types(S2, "cmp_only_a"))
    End Sub

    <Fact>
    Public Sub C3_他の種類の定義には_その種類の型で足す()
        Dim f As データ構造比較.Frmデータ構造比較 = form_on_testdbs()
        ' Index 3 of DBbox_B picks another database kind. With editing on, the connection string
        ' is typed in directly.
        f.DBbox_B.SelectedIndex = 3
        f.chb_edit_B.Checked = True
        enter_text(f.connectstr_B, S2)
        click(f.btn_connect_B)
        select_table(f.table_list_A, "cmp_changed")
        ' Added columns use that kind's type names, so memo becomes VARCHAR(30) instead of
        ' nvarchar(30).
        Assert.StartsWith("ALTER TABLE [cmp_changed] ADD" & vbCrLf & " [memo] VARCHAR(30)" & vbCrLf, f.SQLALTER_B.Text)
        ' Editing is switched back off so the shared form does not keep it for later tests.
        f.chb_edit_B.Checked = False
    End Sub

    <Fact>
    Public Sub C4_SQLのコピー_全件表示_クリア_終了()
        Dim f As データ構造比較.Frmデータ構造比較 = form_on_testdbs()
        ' The insert brings cmp_only_b to 120 rows, more than the 100 the data list shows by
        ' default.
        exec(S2, "INSERT INTO [cmp_only_b] SELECT seq, 'n' FROM seq_1_to_120")
        select_table(f.table_list_B, "cmp_only_b")
        ' The clipboard is first set to "-", so the equality below can only hold if the copy
        ' button wrote the SQL text.
        Clipboard.SetText("-")
        click(f.btn_sqlcopy_A)
        Assert.Equal(f.SQLALTER_A.Text, Clipboard.GetText())
        Assert.Equal(100, f.data_list_B.Items.Count)
        ' A header click sorts the rows by that column as text; the refill keeps the order and
        ' whole rows, and a second click reverses.
        raise(f.data_list_B, "OnColumnClick", New ColumnClickEventArgs(1))
        ' Selecting all rows refills the list with all 120 rows.
        click(f.rbtn_selectall_B)
        Assert.Equal(120, f.data_list_B.Items.Count)
        ' Sorting is by text, so "1", "10" and "100" come before "2".
        Assert.Equal({"1", "10", "100"}, column_texts(f.data_list_B, 1).Take(3).ToArray())
        Assert.All(f.data_list_B.Items.Cast(Of ListViewItem)(), Sub(i) Assert.Equal("n", i.SubItems(2).Text))
        raise(f.data_list_B, "OnColumnClick", New ColumnClickEventArgs(1))
        ' The second click on the same header reverses the order, and "99" is the largest value as
        ' text.
        Assert.Equal("99", column_texts(f.data_list_B, 1)(0))
        raise(f.data_list_B, "OnColumnClick", New ColumnClickEventArgs(0))
        select_table(f.table_list_A, "cmp_changed")
        raise(f.data_list_A, "OnColumnClick", New ColumnClickEventArgs(2))
        ' Two clicks on the name column sort it descending, giving b before a.
        raise(f.data_list_A, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"b", "a"}, column_texts(f.data_list_A, 2))
        raise(f.data_list_A, "OnColumnClick", New ColumnClickEventArgs(0))
        ' Clearing B empties its database name and its table list.
        click(f.btn_clear_B)
        Assert.Equal("", f.database_name_B.Text)
        Assert.Equal(0, f.table_list_B.Items.Count)
        Assert.Equal("SQL-ALTER", f.main_tab.TabPages(4).Text)
        ' A separate instance closes and disposes itself through its end button, while the shared
        ' form stays open.
        Dim other As New データ構造比較.Frmデータ構造比較
        other.Show()
        other.btn_終了.PerformClick()
        Assert.True(other.IsDisposed)
        m_Scrn_status.firstitem = f.database_A
    End Sub
End Class
