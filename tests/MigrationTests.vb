' データ構造移行 (002_part): each job M1 to M6 through the form and modデータ構造移行, with source A
' (testdb1) and target B (testdb2) on the SQL Server stand-in, and the rules the jobs rest on.
Imports データ構造移行.modデータ構造移行

Public Class MigrationTests
    ''' <summary>
    ''' Builds the starting state that every M test shares. Both databases are emptied, and five
    ''' tables are created on A. Of these, only mig_same and mig_diff also exist on B, mig_same with
    ''' the same columns and mig_diff with different ones. The form is the module's mainform, which
    ''' later tests reuse, so it is shown only when not yet visible. It is then driven through its
    ''' own buttons: structure mode is chosen, both panes are cleared, credentials are entered and
    ''' both sides are connected.
    ''' </summary>
    Private Function form_on_testdbs() As データ構造移行.frmデータ構造移行
        use_folder("データ構造移行")
        empty_database(S1)
        empty_database(S2)
        ' mig_item's row 2 has every non-key column NULL, mig_line has a two-column key, and
        ' mig_memo has no key but does have an index. Later checks depend on each of these shapes.
        exec(S1, "CREATE TABLE [mig_item] ([id] INT PRIMARY KEY, [name] VARCHAR(50), [price] DECIMAL(10,2), [created] DATETIME, [active] BIT)",
             "CREATE INDEX [IDX_mig_name] ON [mig_item] ([name])",
             "INSERT INTO [mig_item] VALUES (1, 'apple', 1.50, '2024-01-02 03:04:05', 1), (2, NULL, NULL, NULL, NULL)",
             "CREATE TABLE [mig_line] ([order_no] INT, [line_no] INT, [qty] FLOAT, PRIMARY KEY ([order_no], [line_no]))",
             "CREATE TABLE [mig_same] ([id] INT PRIMARY KEY, [code] VARCHAR(10), [note] VARCHAR(20))",
             "INSERT INTO [mig_same] VALUES (1, 'a', NULL), (2, 'b', 'x')",
             "CREATE TABLE [mig_diff] ([id] INT PRIMARY KEY, [v] VARCHAR(10))",
             "CREATE TABLE [mig_memo] ([id] INT, [memo] VARCHAR(30))", "CREATE INDEX [IDX_mig_memo] ON [mig_memo] ([memo])")
        ' B starts with mig_same holding one row (id 9) that A lacks, and with mig_diff whose
        ' columns w, x and y differ from A's v. This gives the form one table that matches A and
        ' one that does not.
        exec(S2, "CREATE TABLE [mig_same] ([id] INT PRIMARY KEY, [code] VARCHAR(10), [note] VARCHAR(20))",
             "INSERT INTO [mig_same] VALUES (9, 'old', 'old')",
             "CREATE TABLE [mig_diff] ([id] INT PRIMARY KEY, [w] DATETIME, [x] INT, [y] INT)")
        Dim f As データ構造移行.frmデータ構造移行 = mainform
        If Not f.Visible Then f.Show()
        ' Structure mode is selected before the two connects, so the table marks checked first in
        ' M2 are the structure-mode ones.
        click(f.rbtn_構造)
        click(f.btn_clear_A)
        click(f.btn_clear_B)
        define(f.server_name_A, f.database_name_A, f.userID_A, f.password_A, "testdb1", "test1")
        define(f.server_name_B, f.database_name_B, f.userID_B, f.password_B, "testdb2", "test2")
        click(f.btn_connect_A)
        click(f.btn_connect_B)
        Return f
    End Function

    <Fact>
    Public Sub M2_両方に接続_構造とデータで印が変わる_設定の保存()
        Dim f As データ構造移行.frmデータ構造移行 = form_on_testdbs()
        ' Column 3 holds the table name, and A's order is not fixed, so the names are sorted
        ' before they are compared.
        Assert.Equal({"mig_diff", "mig_item", "mig_line", "mig_memo", "mig_same"}, column_texts(f.table_list_A, 3).OrderBy(Function(n) n).ToArray())
        Assert.Equal({"mig_diff", "mig_same"}, column_texts(f.table_list_B, 3))
        ' Column 6 is the row count padded to ten digits: mig_diff on B has 0 rows and mig_same
        ' has 1.
        Assert.Equal({"0000000000", "0000000001"}, column_texts(f.table_list_B, 6))
        ' In structure mode only the tables B lacks are marked. mig_diff exists on B with other
        ' columns and is still left unmarked.
        Assert.Equal({"mig_item", "mig_line", "mig_memo"}, checked_names(f.table_list_A))
        Assert.True(f.btn_実行.Enabled)
        click(f.rbtn_データ)
        ' In data mode the marks move to the one table whose columns match on both sides.
        Assert.Equal({"mig_same"}, checked_names(f.table_list_A))
        ' The logins, passwords and connection strings are not saved as plain text.
        Assert.DoesNotContain("test1", saved_settings())
        Assert.DoesNotContain("test2", saved_settings())
        ' Init_data reloads the saved settings, and both connection strings must come back exactly
        ' as built, even though the file holds no plain credentials.
        Init_data()
        Assert.Equal(S1, m_DB_A.connectstr)
        Assert.Equal(S2, m_DB_B.connectstr)
    End Sub

    <Fact>
    Public Sub M3_表を選ぶと両方の索引_列_行_違う列に印()
        Dim f As データ構造移行.frmデータ構造移行 = form_on_testdbs()
        ' Selecting a table on A fills both index lists for that same table, so B's lists follow
        ' A's selection.
        select_table(f.table_list_A, "mig_diff")
        Assert.Equal({"id"}, column_texts(f.index_list_A, 5))
        Assert.Equal({"id"}, column_texts(f.index_list_B, 5))
        ' Only columns that do not match the other side are checked: v on A, and w, x and y on B.
        Assert.Equal({"v"}, f.column_list_A.CheckedItems.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
        Assert.Equal({"w", "x", "y"}, f.column_list_B.CheckedItems.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
        ' Selecting on B also fills A's data list for the same table. A's NULL note for row 1
        ' shows as the text Null.
        select_table(f.table_list_B, "mig_same")
        Assert.Equal({"9"}, column_texts(f.data_list_B, 1))
        Assert.Equal({"1", "2"}, column_texts(f.data_list_A, 1))
        Assert.Equal({"Null", "x"}, column_texts(f.data_list_A, 3))
    End Sub

    <Fact>
    Public Sub M4_構造の実行で表を作る()
        Dim f As データ構造移行.frmデータ構造移行 = form_on_testdbs()
        ' The unique index is created after the connect, yet B must receive it, so the run reads
        ' A's index definitions when it executes.
        exec(S1, "CREATE UNIQUE INDEX [UQ_mig_qty] ON [mig_line] ([qty])")
        answer_dialogs(Sub() click(f.btn_実行))
        Assert.Equal({"mig_diff", "mig_item", "mig_line", "mig_memo", "mig_same"}, column_texts(f.table_list_B, 3).OrderBy(Function(n) n).ToArray())
        ' In the expected text, each column is paired with its index name and the key shows as
        ' PRIMARY; the non-unique IDX_mig_name is copied as well.
        Assert.Equal("id,PRIMARY;name,IDX_mig_name;", key_columns(S2, "mig_item"))
        Assert.Equal("memo,IDX_mig_memo;", key_columns(S2, "mig_memo"))
        ' mig_memo had no key on A and gets none on B; only its index and its two columns are
        ' created.
        Assert.Equal("id int(11);memo varchar(30);", column_types(S2, "mig_memo"))
        ' A unique index beside the key becomes a unique index of its own.
        Assert.Equal("line_no,PRIMARY;order_no,PRIMARY;qty,UQ_mig_qty;", key_columns(S2, "mig_line"))
        Assert.Equal("active bit(1);created datetime;id int(11);name varchar(50);price decimal(10,2);", column_types(S2, "mig_item"))
        ' A structure run creates tables but copies no rows: mig_item's two rows stay on A.
        Assert.Equal(0L, scalar(S2, "SELECT COUNT(*) FROM [mig_item]"))
    End Sub

    <Fact>
    Public Sub M4_他の種類の移行先には_その種類の型で作る()
        Dim f As データ構造移行.frmデータ構造移行 = form_on_testdbs()
        ' A table whose first column is DATETIME is added on A, and A is reconnected so that the
        ' new table appears in its list.
        exec(S1, "CREATE TABLE [mig_logs] ([ts] DATETIME, [level] VARCHAR(10))", "CREATE INDEX [ix_mig_level] ON [mig_logs] ([level])")
        click(f.btn_connect_A)
        ' B is switched to the fifth entry of DBbox_B, and with chb_edit_B on, its connection
        ' string is typed by hand. B therefore stays on the same database while its kind changes.
        f.DBbox_B.SelectedIndex = 4
        f.chb_edit_B.Checked = True
        enter_text(f.connectstr_B, S2)
        click(f.btn_connect_B)
        answer_dialogs(Sub() click(f.btn_実行))
        ' mig_line's FLOAT qty reads back as double, and its int columns as int(11).
        Assert.Equal("line_no int(11);order_no int(11);qty double;", column_types(S2, "mig_line"))
        ' Kind P has no date type: the first column is left out, and the table is still created.
        Assert.Equal("level varchar(10);", column_types(S2, "mig_logs"))
        Assert.Equal("level,ix_mig_level;", key_columns(S2, "mig_logs"))
        ' The edit box is turned off again because form_on_testdbs does not reset it, and the next
        ' test reuses the same form.
        f.chb_edit_B.Checked = False
    End Sub

    <Fact>
    Public Sub M5_データの実行で移行先を入れ替える()
        Dim f As データ構造移行.frmデータ構造移行 = form_on_testdbs()
        ' B gets a mig_line with the same columns as A and one row, plus a unique index on
        ' mig_same.code. A's new row 3 repeats code 'a', so B must refuse that row.
        exec(S2, "CREATE TABLE [mig_line] ([order_no] INT, [line_no] INT, [qty] FLOAT, PRIMARY KEY ([order_no], [line_no]))", "INSERT INTO [mig_line] VALUES (5, 5, 1)",
             "CREATE UNIQUE INDEX [UQ_mig_code] ON [mig_same] ([code])")
        exec(S1, "INSERT INTO [mig_same] VALUES (3, 'a', 'dup')")
        ' The log path is cur_path plus prog_name with .log. The file is deleted first, so the
        ' later check sees only this run's errors.
        Dim log As String = IO.Path.Combine(gplib.gpbase.cur_path, gplib.gpbase.prog_name & ".log")
        IO.File.Delete(log)
        ' B is reconnected so that its list includes the newly created mig_line, which makes that
        ' table eligible in data mode.
        click(f.btn_connect_B)
        click(f.rbtn_データ)
        Assert.Equal({"mig_line", "mig_same"}, checked_names(f.table_list_A))
        ' A table unchecked by hand is left as it is on B.
        f.table_list_A.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = "mig_line").Checked = False
        answer_dialogs(Sub() click(f.btn_実行))
        ' mig_line still holds only B's own row (5, 5, 1), because it was unchecked.
        Assert.Equal(1L, scalar(S2, "SELECT COUNT(*) FROM [mig_line]"))
        ' mig_same on B is replaced rather than merged: row 9 is removed, rows 1 and 2 are copied
        ' and row 3 is refused, which leaves 2 rows.
        Assert.Equal(2L, scalar(S2, "SELECT COUNT(*) FROM [mig_same]"))
        ' Row 1's NULL note reads back from B as an empty string.
        Assert.Equal("", scalar(S2, "SELECT [note] FROM [mig_same] WHERE [id] = 1"))
        Assert.Equal("x", scalar(S2, "SELECT [note] FROM [mig_same] WHERE [id] = 2"))
        Assert.Equal(0L, scalar(S2, "SELECT COUNT(*) FROM [mig_same] WHERE [id] = 9"))
        ' A row that B refuses is written to the error log.
        Assert.Contains("Duplicate entry 'a'", IO.File.ReadAllText(log))
        ' The run marks the lists anew; once every mark is taken off by hand, 実行 is off.
        For Each item As ListViewItem In f.table_list_A.CheckedItems.Cast(Of ListViewItem)().ToList()
            item.Checked = False
        Next
        Assert.False(f.btn_実行.Enabled)
    End Sub

    <Fact>
    Public Sub M6_全件表示_選択クリア_クリア_終了()
        Dim f As データ構造移行.frmデータ構造移行 = form_on_testdbs()
        ' Adds 120 rows to mig_line with order_no 1, line_no taken from seq and qty 0; the
        ' following checks expect line_no to run from 1 to 120.
        exec(S1, "INSERT INTO [mig_line] SELECT 1, seq, 0 FROM seq_1_to_120")
        select_table(f.table_list_A, "mig_line")
        ' The first display after selecting a table is capped at 100 rows.
        Assert.Equal(100, f.data_list_A.Items.Count)
        ' A header click sorts the rows by that column as text; the refill keeps the order and
        ' whole rows.
        raise(f.data_list_A, "OnColumnClick", New ColumnClickEventArgs(2))
        click(f.rbtn_selectall_A)
        ' Switching to all rows reloads 120 rows and keeps the sort chosen before the reload.
        Assert.Equal(120, f.data_list_A.Items.Count)
        Assert.Equal({"1", "10", "100"}, column_texts(f.data_list_A, 2).Take(3).ToArray())
        ' Every row still shows qty "0" in column 3, which shows that the sort moved whole rows
        ' rather than single cells.
        Assert.All(f.data_list_A.Items.Cast(Of ListViewItem)(), Sub(i) Assert.Equal("0", i.SubItems(3).Text))
        raise(f.data_list_A, "OnColumnClick", New ColumnClickEventArgs(2))
        ' A second click on the same column reverses the text order, so "99" comes first (it is
        ' greater than "120" as text).
        Assert.Equal("99", column_texts(f.data_list_A, 2)(0))
        raise(f.data_list_A, "OnColumnClick", New ColumnClickEventArgs(0))
        ' A row with id 10 is added on B, so that sorting B's ids as text puts "10" before "9".
        exec(S2, "INSERT INTO [mig_same] VALUES (10, 'new', NULL)")
        select_table(f.table_list_B, "mig_same")
        raise(f.data_list_B, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"10", "9"}, column_texts(f.data_list_B, 1))
        raise(f.data_list_B, "OnColumnClick", New ColumnClickEventArgs(0))
        ' 選択クリア removes every mark from A's list, and with no marks left 実行 is disabled.
        click(f.btn_選択クリア)
        Assert.Equal(0, f.table_list_A.CheckedItems.Count)
        Assert.False(f.btn_実行.Enabled)
        click(f.btn_clear_A)
        Assert.Equal("", f.server_name_A.Text)
        Assert.Equal(0, f.table_list_A.Items.Count)
        ' After clearing A, the fifth tab is titled plain "Data".
        Assert.Equal("Data", f.main_tab.TabPages(4).Text)
        ' A separate form instance is used to test 終了, so the shared mainform stays open for the
        ' other tests.
        Dim other As New データ構造移行.frmデータ構造移行
        other.Show()
        other.btn_終了.PerformClick()
        Assert.True(other.IsDisposed)
        ' firstitem is pointed back at the shared form's database_A after the extra form has been
        ' disposed.
        m_Scrn_status.firstitem = f.database_A
    End Sub

    <Fact>
    Public Sub 規則_既定値と並び順()
        ' Calls the private static get_default_value through reflection, passing a DBd_type with
        ' only type_class set after init.
        Dim default_value As Func(Of Integer, Object) = Function(type_class)
                                                            Dim t As New dblib.dbbase.DBd_type
                                                            t.init()
                                                            t.type_class = type_class
                                                            Return GetType(データ構造移行.modデータ構造移行).GetMethod("get_default_value", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, {t})
                                                        End Function
        ' Defaults by type_class: 1 gives 0, 2 gives False, 3 gives "", 5 gives a single zero
        ' byte, and 0 gives DBNull.
        Assert.Equal(0, default_value(1))
        Assert.Equal(False, default_value(2))
        Assert.Equal("", default_value(3))
        Assert.Equal(New Byte() {0}, default_value(5))
        Assert.Equal(DBNull.Value, default_value(0))
        Dim f As データ構造移行.frmデータ構造移行 = form_on_testdbs()
        ' A column of both the key and a unique index is ordered by once.
        exec(S1, "CREATE UNIQUE INDEX [UQ_mig_line] ON [mig_line] ([line_no], [qty])")
        ' set_table_def_A reads the table named in m_tablename_A, so that field is set before the
        ' call.
        m_tablename_A = "mig_line"
        set_table_def_A()
        ' Key columns come first in key order, and then qty from the unique index; line_no appears
        ' once although both list it.
        Assert.Equal(" ORDER BY [order_no],[line_no],[qty]", set_orderby_A("mig_line"))
        m_tablename_B = "mig_diff"
        set_table_def_B()
        ' mig_diff on B has a single key column, so its ORDER BY names only id.
        Assert.Equal(" ORDER BY [id]", set_orderby_B("mig_diff"))
    End Sub
End Class
