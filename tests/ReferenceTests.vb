' データ構造参照 (003_dbtool): each job R1 to R13 through the form and Modデータ構造参照, against the
' SQL Server stand-in, and the rules the jobs rest on.
Imports dbtool.Modデータ構造参照

Public Class ReferenceTests
    ''' <summary>
    ''' Builds the starting state that every R test shares. testdb1 is emptied, and ref_item is
    ''' created with one key column, an index, six column types, a row 2 whose non-key columns are
    ''' all NULL and a name with a quote in row 3. ref_line is created with a two-column key. The
    ''' shared form is then cleared, given credentials and connected, and DoEvents lets pending
    ''' window messages run before the test reads the form.
    ''' </summary>
    Private Function form_on_testdb() As dbtool.Frmデータ構造参照
        use_folder("データ構造参照")
        empty_database(S1)
        exec(S1, "CREATE TABLE [ref_item] ([id] INT PRIMARY KEY, [name] VARCHAR(50), [price] DECIMAL(10,2), [created] DATETIME, [active] BIT, [data] VARBINARY(16))",
             "CREATE INDEX [IDX_ref_name] ON [ref_item] ([name])",
             "INSERT INTO [ref_item] VALUES (1, 'apple', 1.50, '2024-01-02 03:04:05', 1, 0x0102), (2, NULL, NULL, NULL, NULL, NULL), (3, 'cherry''s', 3.00, '2024-03-01', 0, 0xff)",
             "CREATE TABLE [ref_line] ([order_no] INT, [line_no] INT, [shipped] DATETIME, [note] VARCHAR(100), [qty] INT, PRIMARY KEY ([order_no], [line_no]))",
             "INSERT INTO [ref_line] VALUES (1, 1, '2024-05-01', 'first', 5), (1, 2, NULL, NULL, NULL), (2, 1, NULL, 'x', 7)")
        Dim f As dbtool.Frmデータ構造参照 = mainform
        If Not f.Visible Then f.Show()
        click(f.btn_clear)
        define(f.server_name, f.database_name, f.userID, f.password, "testdb1", "test1")
        click(f.btn_connect)
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub R2_種別と項目と手入力の接続文字列()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        ' The first DBbox entry sets the kind to A and enables the file source field in place of
        ' the server.
        f.DBbox.SelectedIndex = 0
        Assert.Equal("A", f.database.Text)
        Assert.True(f.DBsource.Enabled)
        Assert.False(f.server_name.Enabled)
        enter_text(f.DBsource, "C:\data\db1.mdb")
        ' For kind A the string names the file through DBQ and keeps the login and password from
        ' the fields.
        Assert.Equal("Driver={Microsoft Access Driver (*.mdb)};DBQ=C:\data\db1.mdb;UID=test1;PWD=test1;", f.connectstr.Text)
        ' Typing a kind letter selects the matching DBbox entry, so the box and the text field
        ' stay in step both ways.
        enter_text(f.database, "P")
        Assert.Equal("Postgre", f.DBbox.Text)
        Assert.True(f.odbc_driver.Enabled)
        Assert.False(f.DBsource.Enabled)
        Assert.Equal("Driver={PostgreSQL Unicode};SERVER=;DATABASE=;UID=test1;PWD=test1;", f.connectstr.Text)
        ' With chb_edit checked, connectstr can be edited.
        f.chb_edit.Checked = True
        Assert.True(f.connectstr.Enabled)
        enter_text(f.connectstr, S1)
        ' After the typed string is entered, a change to server_name no longer rebuilds it, and
        ' the connect uses the typed string.
        enter_text(f.server_name, "elsewhere")
        Assert.Equal(S1, f.connectstr.Text)
        click(f.btn_connect)
        Assert.Contains("ref_item", column_texts(f.table_list, 3))
        ' The edit box is turned off again because form_on_testdb does not reset it, and later
        ' tests reuse the form.
        f.chb_edit.Checked = False
    End Sub

    <Fact>
    Public Sub R3_接続で表と件数_設定の保存_失敗の表示()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        Assert.Equal({"ref_item", "ref_line"}, column_texts(f.table_list, 3))
        ' Column 6 is the row count padded to ten digits; both tables hold 3 rows.
        Assert.Equal({"0000000003", "0000000003"}, column_texts(f.table_list, 6))
        ' The login, password and connection string are not saved as plain text.
        Assert.DoesNotContain("test1", saved_settings())
        ' Init_data reloads the settings file, and the connection string and the database name
        ' must come back unchanged.
        Init_data()
        Assert.Equal(S1, m_DB.connectstr)
        Assert.Equal("testdb1", m_DB.database_name)
        enter_text(f.password, "wrong")
        click(f.btn_connect)
        ' A failed connect shows the database's error text on mainmsg_lab and leaves the first tab
        ' selected.
        Assert.Contains("Access denied", f.mainmsg_lab.Text)
        Assert.Equal(0, f.main_tab.SelectedIndex)
    End Sub

    <Fact>
    Public Sub R4_表を選ぶと索引_列_構造_SQL_先頭の行()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_item")
        ' Column 5 lists indexed columns: id from the key and name from IDX_ref_name.
        Assert.Equal({"id", "name"}, column_texts(f.index_list, 5))
        ' Column 8 holds one framework type per column in table order; VARBINARY maps to
        ' System.Byte[].
        Assert.Equal({"System.Int32", "System.String", "System.Decimal", "System.DateTime", "System.Boolean", "System.Byte[]"}, column_texts(f.column_list, 8))
        Assert.Contains("Public Class C_ref_item", f.structure_str.Text)
        Assert.Contains("dim price As Decimal", f.structure_str.Text)
        Assert.Contains("CONSTRAINT [ref_item_PK] PRIMARY KEY ([id]))", f.SQLCREATE.Text)
        ' In the generated CREATE the index is named IDX_ plus its column, not IDX_ref_name as in
        ' the database.
        Assert.Contains("CREATE INDEX [IDX_name] On ref_item ([name])", f.SQLCREATE.Text)
        Assert.Contains("INSERT INTO [ref_item]", f.SQLINSERT.Text)
        Assert.Contains("UPDATE [ref_item] SET", f.SQLUPDATE.Text)
        Assert.Contains(" WHERE [ref_item].[id] = ", f.SQLSELECT.Text)
        ' Each of these lines must appear in the generated class: its SELECT, reading id with Cdec
        ' into both the row and the key, and the pieces of its INSERT.
        For Each line As String In {"sql = ""SELECT * FROM ref_item "" & where_sql", "oneline.id = Cdec(reader(""id""))", "primary_key.id = Cdec(reader(""id""))",
                                    "sql &= "") VALUES """, "sql &= "")""" & vbCrLf}
            Assert.Contains(line, f.structure_str.Text)
        Next
        ' The generated class names no password.
        Assert.Contains("UID=test1;PWD=;", f.structure_str.Text)
        ' Only the login is kept in the class's connection string; the password from the form
        ' never appears.
        Assert.DoesNotContain("PWD=test1", f.structure_str.Text)
        ' Tab 9 takes the selected table's name; R13 shows that it reverts when the form is
        ' cleared.
        Assert.Equal("ref_item", f.main_tab.TabPages(9).Text)
        Assert.Equal({"1", "2", "3"}, column_texts(f.data_list, 1))
        Assert.Equal({"apple", "Null", "cherry's"}, column_texts(f.data_list, 2))
        ' Column 6 is the VARBINARY data: 表示不可 stands in for binary values, and Null for NULL.
        Assert.Equal({"表示不可", "Null", "表示不可"}, column_texts(f.data_list, 6))
    End Sub

    <Fact>
    Public Sub R4_INSERT_UPDATE_SELECTとCREATEの文()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_line")
        ' Exact INSERT text, one VB statement per line. Numbers are appended with ToString and
        ' unquoted, dates and strings are wrapped in single quotes, and the final "" element
        ' yields the trailing vbCrLf.
        Assert.Equal(String.Join(vbCrLf, "sql = ""INSERT INTO [ref_line] """, "sql = sql & ""([order_no]""", "sql = sql & "",[line_no]""", "sql = sql & "",[shipped]""",
                                 "sql = sql & "",[note]""", "sql = sql & "",[qty])""", "sql = sql & "" VALUES """, "sql = sql & ""("" & oneline.order_no.ToString",
                                 "sql = sql & "","" & oneline.line_no.ToString", "sql = sql & "",'"" & oneline.shipped.ToString & ""'""",
                                 "sql = sql & "",'"" & oneline.note & ""'""", "sql = sql & "","" & oneline.qty.ToString & "")""", ""), f.SQLINSERT.Text)
        ' The UPDATE sets every column, including the two key columns, and finds the row with both
        ' key columns joined by AND.
        Assert.Equal(String.Join(vbCrLf, "sql = ""UPDATE [ref_line] SET""", "sql = sql & "" [order_no] = "" & oneline.order_no.ToString",
                                 "sql = sql & "",[line_no] = "" & oneline.line_no.ToString", "sql = sql & "",[shipped] = '"" & oneline.shipped.ToString & ""'""",
                                 "sql = sql & "",[note] = '"" & oneline.note & ""'""", "sql = sql & "",[qty] = "" & oneline.qty.ToString",
                                 "sql = sql & "" WHERE [ref_line].[order_no] = "" & oneline.order_no.ToString",
                                 "sql = sql & "" AND [ref_line].[line_no] = "" & oneline.line_no.ToString", ""), f.SQLUPDATE.Text)
        ' The SELECT names each column qualified by the table and uses the same key WHERE as the
        ' UPDATE.
        Assert.Equal(String.Join(vbCrLf, "sql = ""SELECT""", "sql = sql & "" [ref_line].[order_no]""", "sql = sql & "",[ref_line].[line_no]""",
                                 "sql = sql & "",[ref_line].[shipped]""", "sql = sql & "",[ref_line].[note]""", "sql = sql & "",[ref_line].[qty]""",
                                 "sql = sql & "" FROM [ref_line]""", "sql = sql & "" WHERE [ref_line].[order_no] = "" & oneline.order_no.ToString",
                                 "sql = sql & "" AND [ref_line].[line_no] = "" & oneline.line_no.ToString", ""), f.SQLSELECT.Text)
        ' The CREATE text of a table without an index, of one with only a non-unique index and of
        ' one whose unique index shares the key's column recreates the table, without a first
        ' column of a type that kind S lacks.
        exec(S1, "CREATE TABLE [ref_memo] ([y] YEAR, [id] INT, [memo] TEXT)", "CREATE TABLE [ref_note] ([id] INT, [note] VARCHAR(10))", "CREATE INDEX [IDX_n] ON [ref_note] ([note])",
             "CREATE TABLE [ref_uq] ([id] INT PRIMARY KEY, [code] VARCHAR(5), UNIQUE KEY [UQ_ref] ([id], [code]))")
        ' A reconnect lists the three new tables.
        click(f.btn_connect)
        ' Each table is dropped and rebuilt from its own generated CREATE text, so the checks
        ' below see only what that text creates.
        For Each table As String In {"ref_memo", "ref_note", "ref_uq"}
            select_table(f.table_list, table)
            exec(S1, "DROP TABLE [" & table & "]")
            exec(S1, vb_sql(f.SQLCREATE.Text))
        Next
        ' The non-unique index comes back under the generated name IDX_note.
        Assert.Equal("note,IDX_note;", key_columns(S1, "ref_note"))
        ' The YEAR column is left out, and the table is still created from its other two columns.
        Assert.Equal("id int(11);memo text;", column_types(S1, "ref_memo"))
        ' The unique index over (id, code) comes back as a key on both columns, with no separate
        ' unique index.
        Assert.Equal("code,PRIMARY;id,PRIMARY;", key_columns(S1, "ref_uq"))
    End Sub

    <Fact>
    Public Sub R5_全件とWHERE句で検索()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_line")
        ' With all rows selected, the WHERE text limits the search to order 1, whose line numbers
        ' are 1 and 2.
        click(f.rbtn_selectall)
        enter_text(f.SQLWHERE, "[order_no] = 1")
        click(f.btn_検索)
        Assert.Equal({"1", "2"}, column_texts(f.data_list, 2))
        ' The ORDER BY follows the key of two columns.
        Assert.Equal(" WHERE [qty] > 0 ORDER BY [order_no],[line_no]", where_orderby(f, "[qty] > 0"))
    End Sub

    <Fact>
    Public Sub R6_CSV出力()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        ' A Japanese name is stored in row 3, so the CSV check also covers non-ASCII text.
        exec(S1, "UPDATE [ref_item] SET [name] = '日本語テスト' WHERE [id] = 3")
        select_table(f.table_list, "ref_item")
        Dim path As String = IO.Path.Combine(gplib.gpbase.cur_path, "ref_item.csv")
        IO.File.Delete(path)
        Assert.Equal(1, answer_dialogs(Sub() click(f.btn_CSV出力)))
        ' The default CSV path is cur_path plus the table name and .csv.
        Assert.Equal(path, m_data.Filepath)
        ' Strings and dates are quoted, and binary is written as 0x hex. In the NULL row, the
        ' string and the date become "", the decimal becomes 0, the BIT becomes FALSE in capitals,
        ' unlike True and False elsewhere, and the binary becomes 0x00.
        Assert.Equal({"id,name,price,created,active,data",
                      "1,""apple"",1.50,""2024/01/02 3:04:05"",True,0x0102",
                      "2,"""",0,"""",FALSE,0x00",
                      "3,""日本語テスト"",3.00,""2024/03/01 0:00:00"",False,0xFF"}, IO.File.ReadAllLines(path))
    End Sub

    <Fact>
    Public Sub R7_CSV入力で更新と追加_キーの無いCSVは断る()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_item")
        m_data.Filepath = IO.Path.Combine(gplib.gpbase.cur_path, "ref_item.csv")
        ' csvtextoutput writes straight to m_data.Filepath, so the file is prepared here without
        ' the save dialog.
        csvtextoutput()
        Dim lines As List(Of String) = IO.File.ReadAllLines(m_data.Filepath).ToList()
        ' Row 1 is changed and a new row 4 is appended, so one import must both update by key and
        ' insert.
        lines(1) = lines(1).Replace("""apple""", """apple pie""")
        lines.Add("4,""date"",4.25,""2024/04/01 0:00:00"",True,0x0A0B")
        IO.File.WriteAllLines(m_data.Filepath, lines)
        answer_dialogs(Sub() click(f.btn_CSV入力))
        Assert.Equal("apple pie", scalar(S1, "SELECT [name] FROM [ref_item] WHERE [id] = 1"))
        ' The hex text 0x0102 is read back as the bytes 1 and 2.
        Assert.Equal(CType({1, 2}, Byte()), scalar(S1, "SELECT [data] FROM [ref_item] WHERE [id] = 1"))
        Assert.Equal(4.25D, scalar(S1, "SELECT [price] FROM [ref_item] WHERE [id] = 4"))
        ' The import refreshes the row count shown for ref_item, the first entry, to 4.
        Assert.Equal("0000000004", column_texts(f.table_list, 6)(0))
        ' This CSV has no id column, which is the key, so the import is refused and the count
        ' stays at 4.
        IO.File.WriteAllLines(m_data.Filepath, {"name,price", """x"",1"})
        Assert.Equal(2, answer_dialogs(Sub() click(f.btn_CSV入力)))
        Assert.Equal(4L, scalar(S1, "SELECT COUNT(*) FROM [ref_item]"))
        ' A first column that the table lacks is passed over.
        IO.File.WriteAllLines(m_data.Filepath, {"memo,id,name", "x,1,""pear""", "x,5,""fig"""})
        answer_dialogs(Sub() click(f.btn_CSV入力))
        ' Row 1 is updated to pear and row 5 is inserted as fig, with memo ignored.
        Assert.Equal("pear", scalar(S1, "SELECT [name] FROM [ref_item] WHERE [id] = 1"))
        Assert.Equal("fig", scalar(S1, "SELECT [name] FROM [ref_item] WHERE [id] = 5"))
    End Sub

    <Fact>
    Public Sub R8_全件WHERE句検索と出力の後に削除()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_line")
        ' Deletion is disabled just after a table is selected.
        Assert.False(f.btn_削除.Enabled)
        click(f.rbtn_selectall)
        enter_text(f.SQLWHERE, "[order_no] = 1")
        click(f.btn_検索)
        ' Searching alone does not enable deletion; only a CSV output of the searched rows does.
        Assert.False(f.btn_削除.Enabled)
        answer_dialogs(Sub() click(f.btn_CSV出力))
        Assert.True(f.btn_削除.Enabled)
        answer_dialogs(Sub() click(f.btn_削除))
        ' Only the rows matching the WHERE text are deleted: 3 rows become 1.
        Assert.Equal(1L, scalar(S1, "SELECT COUNT(*) FROM [ref_line]"))
        Assert.Equal(0, f.data_list.Items.Count)
        ' The deletion refilled the table list, so a click on the next table selects it alone:
        ' it shows its own first rows, without the WHERE text typed for this one.
        select_table(f.table_list, "ref_item")
        Assert.Equal({"1", "2", "3"}, column_texts(f.data_list, 1))
        Assert.Equal("", f.SQLWHERE.Text)
        select_table(f.table_list, "ref_line")
        ' Any change of the WHERE text takes the permission back.
        f.SQLWHERE.Text = "[order_no] = 2"
        Application.DoEvents()
        ' The search runs with the changed WHERE text and no new CSV output.
        click(f.btn_検索)
        Assert.False(f.btn_削除.Enabled)
    End Sub

    <Fact>
    Public Sub R9_チェックした表のデータ削除_NULL初期化_表削除()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        f.main_tab.SelectedIndex = 1
        Application.DoEvents()
        f.table_list.Items(0).Checked = True
        ' Marking a table enables NULL項目初期化.
        Assert.True(f.btn_NULL項目初期化.Enabled)
        answer_dialogs(Sub() click(f.btn_NULL項目初期化))
        ' Every NULL in ref_item is filled, and row 2's string name becomes "".
        Assert.Equal(0L, scalar(S1, "SELECT COUNT(*) FROM [ref_item] WHERE [name] IS NULL OR [price] IS NULL OR [active] IS NULL OR [data] IS NULL OR [created] IS NULL"))
        Assert.Equal("", scalar(S1, "SELECT [name] FROM [ref_item] WHERE [id] = 2"))
        f.table_list.Items(0).Checked = False
        f.table_list.Items(1).Checked = True
        answer_dialogs(Sub() click(f.btn_データ削除))
        Assert.Equal(0L, scalar(S1, "SELECT COUNT(*) FROM [ref_line]"))
        ' The counts are refreshed after the deletion: ref_item keeps 3 rows and ref_line has 0.
        Assert.Equal({"0000000003", "0000000000"}, column_texts(f.table_list, 6))
        f.table_list.Items(0).Checked = True
        click(f.btn_選択クリア)
        ' 選択クリア removes every mark, which also disables テーブル削除.
        Assert.Equal(0, f.table_list.CheckedItems.Count)
        Assert.False(f.btn_テーブル削除.Enabled)
        f.table_list.Items(1).Checked = True
        answer_dialogs(Sub() click(f.btn_テーブル削除))
        ' Dropping the marked ref_line leaves only ref_item in the list.
        Assert.Equal({"ref_item"}, column_texts(f.table_list, 3))
    End Sub

    <Fact>
    Public Sub R10_コピーボタンでクリップボードへ()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_item")
        For Each pair As Tuple(Of Button, TextBox) In {Tuple.Create(f.btn_structurecopy, f.structure_str), Tuple.Create(f.btn_sqlcreatecopy, f.SQLCREATE),
                                                       Tuple.Create(f.btn_sqlinsertcopy, f.SQLINSERT), Tuple.Create(f.btn_sqlupdatecopy, f.SQLUPDATE),
                                                       Tuple.Create(f.btn_sqlselectcopy, f.SQLSELECT)}
            ' The clipboard is set to "-" first, so a button that copied nothing would fail the
            ' comparison.
            Clipboard.SetText("-")
            raise(pair.Item1, "OnClick", EventArgs.Empty)
            Assert.Equal(pair.Item2.Text, Clipboard.GetText())
        Next
    End Sub

    <Fact>
    Public Sub R11_見出しで並べ替え_再表示でも行が揃う()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        exec(S1, "INSERT INTO [ref_item] VALUES (4, 'd', 1, NULL, 1, NULL)")
        ' The table list is sorted by the count column before reconnecting; the refill keeps that
        ' order, so ref_line (3 rows) comes before ref_item (4 rows).
        raise(f.table_list, "OnColumnClick", New ColumnClickEventArgs(6))
        click(f.btn_connect)
        Assert.Equal({"ref_line", "ref_item"}, column_texts(f.table_list, 3))
        Assert.Equal({"0000000003", "0000000004"}, column_texts(f.table_list, 6))
        select_table(f.table_list, "ref_line")
        ' Column 5 is qty. Because the text sort puts "Null" after digits, the sort is 5, 7, Null.
        raise(f.data_list, "OnColumnClick", New ColumnClickEventArgs(5))
        click(f.btn_検索)
        Assert.Equal({"5", "7", "Null"}, column_texts(f.data_list, 5))
        ' The order_no column follows qty, which shows that whole rows moved and that 検索 kept the
        ' sort.
        Assert.Equal({"1", "2", "1"}, column_texts(f.data_list, 1))
        raise(f.data_list, "OnColumnClick", New ColumnClickEventArgs(5))
        ' A second click on the same column reverses the order.
        Assert.Equal({"Null", "7", "5"}, column_texts(f.data_list, 5))
        raise(f.data_list, "OnColumnClick", New ColumnClickEventArgs(0))
        raise(f.table_list, "OnColumnClick", New ColumnClickEventArgs(0))
    End Sub

    <Fact>
    Public Sub R13_クリアで定義を戻し_終了で閉じる()
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_item")
        click(f.btn_clear)
        ' Clear resets the kind to S, empties the fields and empties both lists.
        Assert.Equal("S", f.database.Text)
        Assert.Equal("", f.server_name.Text)
        Assert.Equal(0, f.table_list.Items.Count)
        Assert.Equal(0, f.data_list.Items.Count)
        Assert.Equal("*****Data*****", f.main_tab.TabPages(9).Text)
        ' A separate form instance tests 終了, so the shared mainform stays open.
        Dim other As New dbtool.Frmデータ構造参照
        other.Show()
        click(other.btn_終了)
        Assert.True(other.IsDisposed)
        ' firstitem is pointed back at the shared form's database field after the extra form is
        ' disposed.
        m_Scrn_status.firstitem = f.database
    End Sub

    <Fact>
    Public Sub CSVの値とCSV出力ボタンの規則()
        ' Calls the private static csv_sqlvalue through reflection, turning a CSV field and a
        ' type_class into SQL literal text.
        Dim sqlvalue As Func(Of String, Integer, String) = Function(value, type_class) CStr(GetType(dbtool.Modデータ構造参照).GetMethod("csv_sqlvalue", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, {value, type_class}))
        ' Under type_class 1, numeric text, including exponent form, stays unquoted; non-numeric
        ' text such as abc is quoted.
        Assert.Equal("-1.5E3", sqlvalue("-1.5E3", 1))
        Assert.Equal("False", sqlvalue("False", 2))
        ' Under type_class 5, valid hex stays as a 0x literal; invalid hex such as 0xZZ is quoted
        ' as a string.
        Assert.Equal("0x0AFF", sqlvalue("0x0AFF", 5))
        Assert.Equal("'0xZZ'", sqlvalue("0xZZ", 5))
        Assert.Equal("'abc'", sqlvalue("abc", 1))
        ' Under type_class 4, the value is returned as it stands, quote included.
        Assert.Equal("a'b", sqlvalue("a'b", 4))
        Dim f As dbtool.Frmデータ構造参照 = form_on_testdb()
        select_table(f.table_list, "ref_line")
        Assert.True(f.btn_CSV出力.Enabled)
        click(f.rbtn_selectall)
        enter_text(f.SQLWHERE, "[order_no] = 9")
        click(f.btn_検索)
        ' A search that finds no rows disables CSV output.
        Assert.False(f.btn_CSV出力.Enabled)
        click(f.rbtn_top100)
        click(f.btn_検索)
        ' Searching again with the first 100 rows enables it again.
        Assert.True(f.btn_CSV出力.Enabled)
    End Sub

    ''' <summary>
    ''' The WHERE / ORDER BY text that Disp_data appends to its SELECT.
    ''' </summary>
    Private Function where_orderby(ByVal f As dbtool.Frmデータ構造参照, ByVal where As String) As String
        enter_text(f.SQLWHERE, where)
        ' set_whereorderby is private and takes m_tablename, so a table must already be selected.
        Return CStr(GetType(dbtool.Frmデータ構造参照).GetMethod("set_whereorderby", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {m_tablename}))
    End Function
End Class
