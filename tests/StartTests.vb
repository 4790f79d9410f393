' Start of each program: the window's Load fills the combo boxes and shows the settings saved by
' the last connect, Enter moves to the next field, and a column-header click sorts the list.
' Each start opens a window of its own, as Main does, and leaves the module's window to the jobs.
Public Class StartTests
    ''' <summary>
    ''' The header line of the settings file, followed by one line per connection in the order the
    ''' programs read them.
    ''' </summary>
    Private Const HEADER As String = "database,odbc_driver,DBsource,server_name,database_name,userID,password,chb_edit,connectstr"
    Private Const SAVED_S As String = "S,""SQL Server"","""",127.0.0.2,testdb1,test1,test1,False,""" & S1 & """"
    Private Const SAVED_P As String = "P,""PostgreSQL Unicode"","""",localhost,testdb2,test2,test2,False,""Driver={PostgreSQL Unicode};SERVER=localhost;DATABASE=testdb2;UID=test2;PWD=test2;"""

    Private Sub save_settings(ByVal ParamArray lines As String())
        ' The file is cur_path plus prog_name with .cnfg, so each program's folder holds its own
        ' settings.
        IO.File.WriteAllLines(IO.Path.Combine(gplib.gpbase.cur_path, gplib.gpbase.prog_name & ".cnfg"), {HEADER}.Concat(lines), System.Text.Encoding.Default)
    End Sub

    <Fact>
    Public Sub データ構造参照_起動()
        use_folder("データ構造参照")
        save_settings(SAVED_S)
        ' Init_data runs before the form is created, so Load shows the saved line.
        dbtool.Modデータ構造参照.Init_data()
        Dim f As New dbtool.Frmデータ構造参照
        f.Show()
        Application.DoEvents()
        ' DBbox offers five kinds, and the saved kind S selects the SQL Server entry.
        Assert.Equal(5, f.DBbox.Items.Count)
        Assert.Equal("SQL Server", f.DBbox.Text)
        Assert.Equal("testdb1", f.database_name.Text)
        f.ActiveControl = f.server_name
        ' Enter on the form moves focus from server_name to the next field, database_name.
        raise(f, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Same(f.database_name, f.ActiveControl)
        f.Close()
        ' firstitem is pointed back at mainform's control after this extra form is closed.
        dbtool.Modデータ構造参照.m_Scrn_status.firstitem = dbtool.Modデータ構造参照.mainform.database
    End Sub

    <Fact>
    Public Sub データ構造移行_起動()
        use_folder("データ構造移行")
        ' The first saved line fills side A and the second fills side B.
        save_settings(SAVED_S, SAVED_P)
        データ構造移行.modデータ構造移行.Init_data()
        Dim f As New データ構造移行.frmデータ構造移行
        f.Show()
        Application.DoEvents()
        Assert.Equal(5, f.DBbox_A.Items.Count)
        Assert.Equal(5, f.DBbox_B.Items.Count)
        Assert.Equal("SQL Server", f.DBbox_A.Text)
        ' Side B shows the P line: kind Postgre and database testdb2.
        Assert.Equal("Postgre", f.DBbox_B.Text)
        Assert.Equal("testdb2", f.database_name_B.Text)
        f.ActiveControl = f.server_name_A
        raise(f, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Same(f.database_name_A, focused(f))
        f.Close()
        データ構造移行.modデータ構造移行.m_Scrn_status.firstitem = データ構造移行.modデータ構造移行.mainform.database_A
    End Sub

    <Fact>
    Public Sub データ構造比較_起動()
        use_folder("データ構造比較")
        ' The lines are in the opposite order here, so A gets the P line and B the S line, which
        ' shows that the sides follow line order.
        save_settings(SAVED_P, SAVED_S)
        データ構造比較.Modデータ構造比較.Init_data()
        Dim f As New データ構造比較.Frmデータ構造比較
        f.Show()
        Application.DoEvents()
        Assert.Equal(5, f.DBbox_A.Items.Count)
        Assert.Equal("Postgre", f.DBbox_A.Text)
        Assert.Equal("SQL Server", f.DBbox_B.Text)
        Assert.Equal("testdb1", f.database_name_B.Text)
        f.ActiveControl = f.server_name_A
        raise(f, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Same(f.database_name_A, focused(f))
        f.Close()
        データ構造比較.Modデータ構造比較.m_Scrn_status.firstitem = データ構造比較.Modデータ構造比較.mainform.database_A
    End Sub

    ''' <summary>
    ''' A header click sorts by that column (the number column by value), a second click on the same
    ''' column reverses the order.
    ''' </summary>
    <Fact>
    Public Sub 見出しクリックで並べ替え()
        use_folder("データ構造参照")
        ' No settings file is written and Init_data is not called; the rows are added by hand.
        Dim f As New dbtool.Frmデータ構造参照
        f.Show()
        ' Tab 1 is selected and messages are handled before rows are added to table_list.
        f.main_tab.SelectedIndex = 1
        Application.DoEvents()
        For Each row As String() In {New String() {"00002", "", "", "b"}, New String() {"00010", "", "", "a"}, New String() {"00001", "", "", "c"}}
            f.table_list.Items.Add(New ListViewItem(row))
        Next
        ' Column 3 is sorted as text in ascending order: a, b, c.
        raise(f.table_list, "OnColumnClick", New ColumnClickEventArgs(3))
        Assert.Equal({"a", "b", "c"}, column_texts(f.table_list, 3))
        raise(f.table_list, "OnColumnClick", New ColumnClickEventArgs(3))
        Assert.Equal({"c", "b", "a"}, column_texts(f.table_list, 3))
        raise(f.table_list, "OnColumnClick", New ColumnClickEventArgs(0))
        ' Column 0 sorts numerically, so 2 comes before 10.
        Assert.Equal({"00001", "00002", "00010"}, column_texts(f.table_list, 0))
        f.Close()
        dbtool.Modデータ構造参照.m_Scrn_status.firstitem = dbtool.Modデータ構造参照.mainform.database
    End Sub
End Class
