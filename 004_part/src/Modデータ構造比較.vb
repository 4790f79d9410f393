' Compares the table structures of two ODBC databases, side A and side B, and keeps all state in
' module-level fields shared with the main form. Main resets the screen state and both connection
' settings, loads saved settings from a config file, clears the per-table state, and then runs the
' form. DB_connect_A/B open one side, load its table list, and mark each table by comparing it
' with the other side. They save the settings only after a successful open. compare_table loads
' the columns and indexes for one table name on both sides, and the set_SQL routines build DDL
' text from one side's loaded definitions into m_SQLALTER_A/B.
Imports System.Data.Odbc
Imports Microsoft.VisualBasic.FileIO
Imports gplib.gpbase
Imports dblib.dbbase

Module Modデータ構造比較
    Public mainform As Frmデータ構造比較 = New Frmデータ構造比較
    Sub Main()
        Call start_program()
        Call Init_data()
        Application.Run(mainform)
    End Sub
    ''' <summary>
    ''' Defaults are set before read_config so a saved file overrides them; without a file both
    ''' sides keep the SQL Server defaults. Table state is cleared last.
    ''' </summary>
    Public Sub Init_data()
        gr_message = ""

        m_Scrn_status.Init()

        Call Init_database_A()
        Call Init_database_B()

        Call read_config()

        Call Init_table_A()
        Init_table_B()

    End Sub
    Private Sub read_config()

        Dim file_name As String
        ' The config file sits in cur_path and is named after prog_name with a .cnfg extension; it
        ' is the same path write_config overwrites.
        file_name = cur_path & "\" & prog_name & ".cnfg"
        If System.IO.File.Exists(file_name) Then
            ' The encoding is detected from the file itself because write_config saves it with the
            ' system default encoding.
            Dim myEncoding As System.Text.Encoding = get_textfile_encoding(file_name)
            Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                file_name,
                myEncoding
                                 )

            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(",")

            ' The counter starts at -1 so the first record gets 0 and is skipped; that record is
            ' the header write_config emits. Record 1 fills side A, record 2 fills side B, and any
            ' later records are read but ignored.
            Dim no As Integer = -1
            While Not parser.EndOfData
                no = no + 1
                Dim line As String() = parser.ReadFields()
                ' Each used record must have at least nine fields, in the order of the header
                ' write_config writes.
                If no = 1 Then
                    m_DB_A.database = line(0)
                    m_DB_A.odbc_driver = line(1)
                    m_DB_A.DBsource = line(2)
                    m_DB_A.server_name = line(3)
                    m_DB_A.database_name = line(4)
                    ' userID, password and connectstr are stored through protect_text, so they are
                    ' read back through unprotect_text; the other fields are plain text.
                    m_DB_A.userID = unprotect_text(line(5))
                    m_DB_A.password = unprotect_text(line(6))
                    ' Only the exact texts "False" and "True" change chb_edit; any other value
                    ' leaves the default False from Init. Boolean.ToString in write_config
                    ' produces exactly these two texts.
                    If line(7) = "False" Then
                        m_DB_A.chb_edit = False
                    ElseIf line(7) = "True" Then
                        m_DB_A.chb_edit = True
                    End If
                    m_DB_A.connectstr = unprotect_text(line(8))
                ElseIf no = 2 Then
                    m_DB_B.database = line(0)
                    m_DB_B.odbc_driver = line(1)
                    m_DB_B.DBsource = line(2)
                    m_DB_B.server_name = line(3)
                    m_DB_B.database_name = line(4)
                    m_DB_B.userID = unprotect_text(line(5))
                    m_DB_B.password = unprotect_text(line(6))
                    If line(7) = "False" Then
                        m_DB_B.chb_edit = False
                    ElseIf line(7) = "True" Then
                        m_DB_B.chb_edit = True
                    End If
                    m_DB_B.connectstr = unprotect_text(line(8))
                End If
            End While
            parser.Close()
        End If

    End Sub
    Private Sub write_config()
        Dim myEncoding As System.Text.Encoding = System.Text.Encoding.Default

        Dim file_name As String
        file_name = cur_path & "\" & prog_name & ".cnfg"
        ' The False argument overwrites the file instead of appending, so the file always holds
        ' exactly one header and two records.
        Dim sw As New System.IO.StreamWriter(
            file_name,
            False,
            myEncoding
                             )
        'タイトル出力
        Dim write_record As String
        ' The header row lists the field order that read_config relies on by position.
        write_record = ""
        write_record = write_record & "database"
        write_record = write_record & ","
        write_record = write_record & "odbc_driver"
        write_record = write_record & ","
        write_record = write_record & "DBsource"
        write_record = write_record & ","
        write_record = write_record & "server_name"
        write_record = write_record & ","
        write_record = write_record & "database_name"
        write_record = write_record & ","
        write_record = write_record & "userID"
        write_record = write_record & ","
        write_record = write_record & "password"
        write_record = write_record & ","
        write_record = write_record & "chb_edit"
        write_record = write_record & ","
        write_record = write_record & "connectstr"
        sw.WriteLine(write_record)
        write_record = ""
        write_record = write_record & m_DB_A.database
        write_record = write_record & ","
        ' The driver name, data source and connection string are wrapped in double quotes so that
        ' commas, spaces and semicolons inside them stay in one field when TextFieldParser reads
        ' them back.
        write_record = write_record & """" & m_DB_A.odbc_driver & """"
        write_record = write_record & ","
        write_record = write_record & """" & m_DB_A.DBsource & """"
        write_record = write_record & ","
        write_record = write_record & m_DB_A.server_name
        write_record = write_record & ","
        write_record = write_record & m_DB_A.database_name
        write_record = write_record & ","
        write_record = write_record & protect_text(m_DB_A.userID)
        write_record = write_record & ","
        write_record = write_record & protect_text(m_DB_A.password)
        write_record = write_record & ","
        write_record = write_record & m_DB_A.chb_edit.ToString
        write_record = write_record & ","
        write_record = write_record & """" & protect_text(m_DB_A.connectstr) & """"
        sw.WriteLine(write_record)
        write_record = ""
        write_record = write_record & m_DB_B.database
        write_record = write_record & ","
        write_record = write_record & """" & m_DB_B.odbc_driver & """"
        write_record = write_record & ","
        write_record = write_record & """" & m_DB_B.DBsource & """"
        write_record = write_record & ","
        write_record = write_record & m_DB_B.server_name
        write_record = write_record & ","
        write_record = write_record & m_DB_B.database_name
        write_record = write_record & ","
        write_record = write_record & protect_text(m_DB_B.userID)
        write_record = write_record & ","
        write_record = write_record & protect_text(m_DB_B.password)
        write_record = write_record & ","
        write_record = write_record & m_DB_B.chb_edit.ToString
        write_record = write_record & ","
        write_record = write_record & """" & protect_text(m_DB_B.connectstr) & """"
        sw.WriteLine(write_record)

        sw.Close()

    End Sub
    '画面設定 
    Public m_Scrn_status As Scrn_status
    ''' <summary>
    ''' Ten Object slots for screen state; Init_data calls Init at startup to reset every slot to
    ''' Nothing.
    ''' </summary>
    Public Structure Scrn_status
        Dim firstitem As Object
        Dim head_firstitem As Object
        Dim head_lastitem As Object
        Dim line_firstitem As Object
        Dim line_lastitem As Object
        Dim tail_firstitem As Object
        Dim tail_lastitem As Object
        Dim curitem As Object
        Dim preitem As Object
        Dim nxtitem As Object

        Public Sub Init()
            firstitem = Nothing
            head_firstitem = Nothing
            head_lastitem = Nothing
            line_firstitem = Nothing
            line_lastitem = Nothing
            tail_firstitem = Nothing
            tail_lastitem = Nothing
            curitem = Nothing
            preitem = Nothing
            nxtitem = Nothing
        End Sub
    End Structure
    'テーブル定義
    Public m_DB_A As Scrn_DB
    ''' <summary>
    ''' Connection settings for one side; m_DB_A and m_DB_B each hold one, and
    ''' read_config/write_config persist every field except data_counter and the two rbtn flags.
    ''' </summary>
    Public Structure Scrn_DB
        Dim database As String
        Dim odbc_driver As String
        Dim DBsource As String
        Dim server_name As String
        Dim database_name As String
        Dim userID As String
        Dim password As String
        Dim chb_edit As Boolean
        Dim connectstr As String
        Dim data_counter As Integer
        Dim rbtn_top100 As Boolean
        Dim rbtn_selectall As Boolean

        ''' <summary>
        ''' rbtn_top100 starts True and rbtn_selectall False, so the default is the first of the two
        ''' options.
        ''' </summary>
        Public Sub Init()
            database = ""
            odbc_driver = ""
            DBsource = ""
            server_name = ""
            database_name = ""
            userID = ""
            password = ""
            chb_edit = False
            connectstr = ""
            data_counter = 0

            rbtn_top100 = True
            rbtn_selectall = False
        End Sub
        ''' <summary>
        ''' Builds connectstr from the one-letter database code, forcing the driver name for the
        ''' known codes. Example: code "S", server_name "srv", database_name "db", userID "u",
        ''' password "p" gives "Driver={SQL Server};SERVER=srv;DATABASE=db;UID=u;PWD=p;".
        ''' </summary>
        Public Sub Set_connectstr()
            If database = "A" Then
                ' The extension test is an exact string match, so an extension other than ".mdb",
                ' including ".MDB", gets the combined mdb/accdb driver.
                If System.IO.Path.GetExtension(DBsource) = ".mdb" Then
                    odbc_driver = "Microsoft Access Driver (*.mdb)"
                ElseIf System.IO.Path.GetExtension(DBsource) = ".accdb" Then
                    odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                Else
                    odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                End If
                connectstr = "Driver={" & odbc_driver & "};DBQ=" & DBsource & ";"
                ' File-based kinds clear the server fields, and server-based kinds clear DBsource,
                ' so only the fields that went into the string stay set and get saved.
                server_name = ""
                database_name = ""
            ElseIf database = "M" Then
                odbc_driver = "MySQL ODBC 5.3 Unicode Driver"
                connectstr = "Driver={" & odbc_driver & "};SERVER=" & server_name & ";DATABASE=" & database_name & ";"
                DBsource = ""
            ElseIf database = "O" Then
                odbc_driver = "Oracle in instantclient_**_*"
                connectstr = "Driver={" & odbc_driver & "};DBQ=" & DBsource & ";"
                server_name = ""
                database_name = ""
            ElseIf database = "P" Then
                odbc_driver = "PostgreSQL Unicode"
                connectstr = "Driver={" & odbc_driver & "};SERVER=" & server_name & ";DATABASE=" & database_name & ";"
                DBsource = ""
            ElseIf database = "S" Then
                odbc_driver = "SQL Server"
                connectstr = "Driver={" & odbc_driver & "};SERVER=" & server_name & ";DATABASE=" & database_name & ";"
                DBsource = ""
            Else
                ' An unrecognised code keeps whatever odbc_driver already holds and adds only the
                ' non-empty parts. For example, with only DBsource "x" set, it gives
                ' "Driver={...};DBQ=x;" before the credentials.
                connectstr = "Driver={" & odbc_driver & "};"
                If DBsource <> "" Then
                    connectstr = connectstr + "DBQ=" & DBsource & ";"
                End If
                If server_name <> "" Then
                    connectstr = connectstr + "SERVER=" & server_name & ";"
                End If
                If database_name <> "" Then
                    connectstr = connectstr + "DATABASE=" & database_name & ";"
                End If
            End If
            ' Credentials are appended in every branch, even when empty, giving "UID=;PWD=;".
            connectstr = connectstr & "UID=" & userID & ";PWD=" & password & ";"
        End Sub
    End Structure
    Public m_tablename_A As String
    Public m_tablelist_A As List(Of DB_table) = New List(Of DB_table)
    Public m_indexlist_A As List(Of DB_index) = New List(Of DB_index)
    Public m_columnlist_A As List(Of DB_column) = New List(Of DB_column)
    Public m_SQLALTER_A As String
    ''' <summary>
    ''' Resets side A to SQL Server with empty server and database, so the starting connectstr is
    ''' "Driver={SQL Server};SERVER=;DATABASE=;UID=;PWD=;".
    ''' </summary>
    Public Sub Init_database_A()
        m_DB_A.Init()
        m_DB_A.database = "S"
        m_DB_A.Set_connectstr()
        m_tablelist_A.Clear()
    End Sub
    Public Sub Init_table_A()
        m_tablename_A = ""
        m_indexlist_A.Clear()
        m_columnlist_A.Clear()
        m_SQLALTER_A = ""

    End Sub
    ''' <summary>
    ''' Searches the loaded columns of side A in list order and returns the first match. If there is
    ''' no match or the list is empty, the caller gets the freshly initialised DB_column rather than
    ''' an error.
    ''' </summary>
    Public Function get_column_A(column_name As String) As DB_column
        get_column_A = Nothing
        get_column_A.Init()
        If m_columnlist_A.Count > 0 Then
            Dim i As Integer
            For i = 0 To m_columnlist_A.Count - 1
                If m_columnlist_A(i).C_COLUMN_NAME = column_name Then
                    get_column_A = m_columnlist_A(i)
                    Exit For
                End If
            Next
        End If
    End Function
    Public m_DB_B As Scrn_DB
    Public m_tablename_B As String
    Public m_tablelist_B As List(Of DB_table) = New List(Of DB_table)
    Public m_indexlist_B As List(Of DB_index) = New List(Of DB_index)
    Public m_columnlist_B As List(Of DB_column) = New List(Of DB_column)
    Public m_SQLALTER_B As String
    Public Sub Init_database_B()
        m_DB_B.Init()
        m_DB_B.database = "S"
        m_DB_B.Set_connectstr()
        m_tablelist_B.Clear()
    End Sub
    Public Sub Init_table_B()
        m_tablename_B = ""
        m_indexlist_B.Clear()
        m_columnlist_B.Clear()
        m_SQLALTER_B = ""
    End Sub
    ''' <summary>
    ''' Same lookup as get_column_A, over side B's loaded columns.
    ''' </summary>
    Public Function get_column_B(column_name As String) As DB_column
        get_column_B = Nothing
        get_column_B.Init()
        If m_columnlist_B.Count > 0 Then
            Dim i As Integer
            For i = 0 To m_columnlist_B.Count - 1
                If m_columnlist_B(i).C_COLUMN_NAME = column_name Then
                    get_column_B = m_columnlist_B(i)
                    Exit For
                End If
            Next
        End If
    End Function
    Public m_dbcn_A As New OdbcConnection
    Public m_mainmsg As String
    ''' <summary>
    ''' Clears the table list and the per-table state before connecting, so a failed open leaves
    ''' side A empty. m_mainmsg is cleared and handed to DBopen as its message argument.
    ''' </summary>
    Public Function DB_connect_A() As Boolean
        Call m_tablelist_A.Clear()
        m_mainmsg = ""
        Call Init_table_A()
        If DBopen(m_dbcn_A, m_DB_A.connectstr, False, m_mainmsg) Then
            Call Set_tablelist(m_dbcn_A, m_tablelist_A)
            ' Marking is done here, and again when B connects, because either side may be loaded
            ' second; compare_tablelist_A2B does nothing until both lists have tables.
            Call compare_tablelist_A2B()
            ' Settings are saved only after a successful open, so a connection string that fails
            ' is never written to the config file.
            Call write_config()
            DB_connect_A = True
        Else
            DB_connect_A = False
        End If
        ' The connection is closed whether or not the open succeeded.
        Call m_dbcn_A.Close()
    End Function
    ''' <summary>
    ''' Needs m_tablename_A set first. The empty message argument keeps open errors out of
    ''' m_mainmsg, and the connection is closed even when the open fails.
    ''' </summary>
    Public Sub set_table_def_A()
        'indexとcolumnの定義
        If DBopen(m_dbcn_A, m_DB_A.connectstr, False, "") Then
            Call Set_indexlist(m_dbcn_A, m_tablename_A, m_indexlist_A)
            Call Set_columnlist(m_dbcn_A, m_tablename_A, m_columnlist_A)
        End If
        m_dbcn_A.Close()
    End Sub
    Public m_dbcn_B As New OdbcConnection
    Public Function DB_connect_B() As Boolean
        Call m_tablelist_B.Clear()
        m_mainmsg = ""
        Call Init_table_B()
        If DBopen(m_dbcn_B, m_DB_B.connectstr, False, m_mainmsg) Then
            Call Set_tablelist(m_dbcn_B, m_tablelist_B)
            Call compare_tablelist_B2A()
            Call write_config()
            DB_connect_B = True
        Else
            DB_connect_B = False
        End If
        Call m_dbcn_B.Close()
    End Function
    Public Sub set_table_def_B()
        'indexとcolumnの定義
        If DBopen(m_dbcn_B, m_DB_B.connectstr, False, "") Then
            Call Set_indexlist(m_dbcn_B, m_tablename_B, m_indexlist_B)
            Call Set_columnlist(m_dbcn_B, m_tablename_B, m_columnlist_B)
        End If
        m_dbcn_B.Close()
    End Sub
    Public Sub set_SQLALTER_A()
        ' B's side (database code, table name, columns) is passed first and A's second, and the
        ' result lands in m_SQLALTER_A. Both column lists must already be loaded for the chosen
        ' tables, as compare_table or set_table_def_A/B do.
        m_SQLALTER_A = get_SQLALter(m_DB_B.database, m_tablename_B, m_columnlist_B, m_DB_A.database, m_tablename_A, m_columnlist_A)
    End Sub
    Public Sub set_SQLALTER_B()
        m_SQLALTER_B = get_SQLALter(m_DB_A.database, m_tablename_A, m_columnlist_A, m_DB_B.database, m_tablename_B, m_columnlist_B)
    End Sub
    Public Sub set_SQLCREATE_A()
        ' The CREATE text shares m_SQLALTER_A with the ALTER text, so whichever routine ran last
        ' decides what that field holds.
        m_SQLALTER_A = get_SQLCREATE(m_DB_B.database, m_tablename_B, m_columnlist_B, m_indexlist_B)
    End Sub
    Public Sub set_SQLCREATE_B()
        m_SQLALTER_B = get_SQLCREATE(m_DB_A.database, m_tablename_A, m_columnlist_A, m_indexlist_A)
    End Sub
    Public Sub compare_tablelist_A2B()
        Dim i As Integer
        Dim DB_table_A As DB_table
        DB_table_A = Nothing
        ' When either list is empty no table is marked and T_checked keeps its loaded value.
        If m_tablelist_A.Count > 0 And m_tablelist_B.Count > 0 Then
            For i = 0 To m_tablelist_A.Count - 1
                DB_table_A = m_tablelist_A.Item(i)
                '比較
                If compare_table(DB_table_A.T_TABLE_NAME) = False Then
                    ' T_checked becomes True when compare_table reports a difference, so checked
                    ' tables are the ones whose columns do not match in both directions.
                    DB_table_A.T_checked = True
                Else
                    DB_table_A.T_checked = False
                End If
                ' The entry is replaced at the same index so list order is kept. The replace
                ' matters when DB_table is a structure, because Item returns a copy and changing
                ' that copy alone would not alter the list.
                m_tablelist_A.RemoveAt(i)
                m_tablelist_A.Insert(i, DB_table_A)
            Next i
        End If
    End Sub
    Public Sub compare_tablelist_B2A()
        Dim i As Integer
        Dim DB_table_B As DB_table
        DB_table_B = Nothing
        If m_tablelist_B.Count > 0 And m_tablelist_A.Count > 0 Then
            For i = 0 To m_tablelist_B.Count - 1
                DB_table_B = m_tablelist_B.Item(i)
                '比較
                If compare_table(DB_table_B.T_TABLE_NAME) = False Then
                    DB_table_B.T_checked = True
                Else
                    DB_table_B.T_checked = False
                End If
                m_tablelist_B.RemoveAt(i)
                m_tablelist_B.Insert(i, DB_table_B)
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Loading the named table on both sides overwrites m_tablename_A/B and both index and column
    ''' lists. After a full list comparison they hold the last table compared, not a table the user
    ''' picked.
    ''' </summary>
    Public Function compare_table(tablename As String) As Boolean
        compare_table = False

        m_tablename_A = tablename
        m_tablename_B = tablename
        '再度定義を更新する。
        Call set_table_def_A()
        Call set_table_def_B()

        'Columnが全て比較対象に存在するか
        Dim result_A As Boolean
        result_A = column_compare_chk(m_DB_A.database, m_columnlist_A, m_DB_B.database, m_columnlist_B)
        '比較対象がColumnが全てcurrentに存在するか
        Dim result_B As Boolean
        result_B = column_compare_chk(m_DB_B.database, m_columnlist_B, m_DB_A.database, m_columnlist_A)
        '双方向 True
        If result_A = result_B Then
            compare_table = result_A
        Else
            compare_table = False
        End If
    End Function
End Module
