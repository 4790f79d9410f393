' Copies table definitions and then rows from one ODBC database (side A) to another (side B),
' driven by the form that Main starts. Module fields hold each side's settings, connection and
' table list, plus the index and column rows of one current table. The set_table_def routines fill
' those rows for the name stored in m_tablename_A or m_tablename_B, and most later steps read
' them, so the name must be set first. Connecting either side reloads its table list, recomputes
' which A tables are checked, and saves both sides' settings to the .cnfg file that read_config
' loads at start. exec_構造移行 creates the checked tables in B, and exec_データ移行 replaces their rows.
Imports gplib.gpbase
Imports gplib.gpformbase
Imports dblib
Imports dblib.dbbase
Imports System.Data.Odbc
Module modデータ構造移行

    ''' <summary>
    ''' The single form instance. create_table_A2B and init_copy_table_A2B write progress text to
    ''' its label.
    ''' </summary>
    Public mainform As New frmデータ構造移行()

    Public m_Scrn_status As Scrn_status

    ''' <summary>
    ''' Init_data sets this to True. compare_tablelist_A2B uses the missing-table rule when it is
    ''' True and the key-and-column rule otherwise.
    ''' </summary>
    Public sw_構造 As Boolean
    Public sw_データ As Boolean

    ''' <summary>
    ''' Settings for side A. Each connect or definition load opens m_dbcn_A with connectstr and
    ''' closes it again, so no connection stays open between calls.
    ''' </summary>
    Public m_DB_A As Scrn_DB
    Public m_tablelist_A As New List(Of DB_table)
    Public m_tablename_A As String
    Public m_indexlist_A As New List(Of DB_index)
    Public m_columnlist_A As New List(Of DB_column)
    Public m_dbcn_A As New OdbcConnection
    ''' <summary>
    ''' Set by DB_connect_A from the result of the open. compare_tablelist_A2B reads only the B
    ''' flag.
    ''' </summary>
    Public m_DBstatus_A As Boolean

    Public m_DB_B As Scrn_DB
    Public m_tablelist_B As New List(Of DB_table)
    Public m_tablename_B As String
    Public m_indexlist_B As New List(Of DB_index)
    Public m_columnlist_B As New List(Of DB_column)
    Public m_dbcn_B As New OdbcConnection
    Public m_DBstatus_B As Boolean

    ''' <summary>
    ''' Reset to empty before each connect and handed to DBopen.
    ''' </summary>
    Public m_mainmsg As String


    ''' <summary>
    ''' Settings are loaded before Application.Run, so the form has them from its first display.
    ''' </summary>
    Sub Main()

        Call start_program()
        Call Init_data()

        Application.Run(mainform)
    End Sub

    ''' <summary>
    ''' The order matters. The Init_database calls set defaults and clear the table lists, then
    ''' read_config overwrites those defaults when the file exists. Defaults remain only when the
    ''' file or a row is missing.
    ''' </summary>
    Sub Init_data()
        gr_message = ""

        Call m_Scrn_status.Init()
        sw_構造 = True
        sw_データ = False

        Call Init_database_A()
        Call Init_database_B()
        Call read_config()

        Call Init_table_A()
        Call Init_table_B()

    End Sub
    ''' <summary>
    ''' Reads the file that write_config writes in the program folder, using the encoding that
    ''' get_textfile_encoding reports for it.
    ''' </summary>
    Private Sub read_config()

        Dim filename As String
        Dim encode As System.Text.Encoding

        filename = cur_path + "\" + prog_name + ".cnfg"
        If IO.File.Exists(filename) Then
            encode = get_textfile_encoding(filename)

            Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename, encode)
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")

            Dim fields() As String
            Dim counter As Int32

            ' counter starts at -1, so the header row gets 0 and is ignored. Row 1 fills A, row 2
            ' fills B, and any further rows are read but not used.
            counter = -1
            While Not parser.EndOfData
                counter += 1
                ' 1行読み込み
                fields = parser.ReadFields()
                ' Each data row must hold at least nine fields, since fields(8) is read.
                ' connectstr is taken as stored and Set_connectstr is not run, so the saved string
                ' is what later opens use.
                If counter = 1 Then
                    m_DB_A.database = fields(0)
                    m_DB_A.odbc_driver = fields(1)
                    m_DB_A.DBsource = fields(2)
                    m_DB_A.server_name = fields(3)
                    m_DB_A.database_name = fields(4)
                    m_DB_A.userID = unprotect_text(fields(5))
                    m_DB_A.password = unprotect_text(fields(6))
                    ' Any text other than exactly False or True leaves chb_edit at its prior
                    ' value, which is False after Init.
                    If fields(7) = "False" Then
                        m_DB_A.chb_edit = False
                    ElseIf fields(7) = "True" Then
                        m_DB_A.chb_edit = True
                    End If
                    m_DB_A.connectstr = unprotect_text(fields(8))
                ElseIf counter = 2 Then
                    m_DB_B.database = fields(0)
                    m_DB_B.odbc_driver = fields(1)
                    m_DB_B.DBsource = fields(2)
                    m_DB_B.server_name = fields(3)
                    m_DB_B.database_name = fields(4)
                    m_DB_B.userID = unprotect_text(fields(5))
                    m_DB_B.password = unprotect_text(fields(6))
                    If fields(7) = "False" Then
                        m_DB_B.chb_edit = False
                    ElseIf fields(7) = "True" Then
                        m_DB_B.chb_edit = True
                    End If
                    m_DB_B.connectstr = unprotect_text(fields(8))
                End If
            End While

            parser.Close()

        End If
    End Sub
    ''' <summary>
    ''' Overwrites the file with a header row and then one row each for A and B, the order
    ''' read_config expects. It runs after each successful connect, so the file holds the settings
    ''' that last opened.
    ''' </summary>
    Private Sub write_config()

        Dim filename As String
        Dim encode As System.Text.Encoding
        Dim line As String
        encode = System.Text.Encoding.Default
        filename = cur_path + "\" + prog_name + ".cnfg"

        Dim stream As New System.IO.StreamWriter(filename, False, encode)

        line = ""
        line += "database" + "," + "odbc_driver" + "," _
            + "DBsource" + "," + "server_name" + "," _
            + "database_name" + "," + "userID" + "," _
            + "password" + "," + "chb_edit" + "," + "connectstr"

        stream.WriteLine(line)

        line = ""
        ' The driver, source and connection string are quoted because driver names such as
        ' "(*.mdb, *.accdb)" contain commas. The login, the password and the connection string
        ' are written by protect_text, whose text holds no comma; a comma in the other fields
        ' would shift the fields when read back.
        line += m_DB_A.database + "," + """" + m_DB_A.odbc_driver + """" + "," _
            + """" + m_DB_A.DBsource + """" + "," + m_DB_A.server_name + "," _
            + m_DB_A.database_name + "," + protect_text(m_DB_A.userID) + "," _
            + protect_text(m_DB_A.password) + "," + m_DB_A.chb_edit.ToString() + "," _
            + """" + protect_text(m_DB_A.connectstr) + """"
        stream.WriteLine(line)


        line = ""
        line += m_DB_B.database + "," + """" + m_DB_B.odbc_driver + """" + "," _
            + """" + m_DB_B.DBsource + """" + "," + m_DB_B.server_name + "," _
            + m_DB_B.database_name + "," + protect_text(m_DB_B.userID) + "," _
            + protect_text(m_DB_B.password) + "," + m_DB_B.chb_edit.ToString() + "," _
            + """" + protect_text(m_DB_B.connectstr) + """"
        stream.WriteLine(line)

        stream.Close()

    End Sub

    ''' <summary>
    ''' Resets A's settings, sets database code S, and builds a connection string from the now empty
    ''' server and database names. It then clears the table list.
    ''' </summary>
    Sub Init_database_A()

        Call m_DB_A.Init()
        m_DB_A.database = "S"
        Call m_DB_A.Set_connectstr()
        Call m_tablelist_A.Clear()

    End Sub
    ''' <summary>
    ''' Forgets the current A table and its index and column rows.
    ''' </summary>
    Sub Init_table_A()

        m_tablename_A = ""
        Call m_indexlist_A.Clear()
        Call m_columnlist_A.Clear()

    End Sub
    Sub Init_database_B()

        Call m_DB_B.Init()
        m_DB_B.database = "S"
        Call m_DB_B.Set_connectstr()
        Call m_tablelist_B.Clear()

    End Sub
    Sub Init_table_B()

        m_tablename_B = ""
        Call m_indexlist_B.Clear()
        Call m_columnlist_B.Clear()

    End Sub

    ''' <summary>
    ''' Opens A, loads its table names, recomputes the check marks against B and saves the settings.
    ''' On a failed open the table list stays empty and the status is False. The connection is
    ''' closed in either case, so later steps reopen it.
    ''' </summary>
    Function DB_connect_A() As Boolean

        Call m_tablelist_A.Clear()
        m_mainmsg = ""
        Call Init_table_A()

        If DBopen(m_dbcn_A, m_DB_A.connectstr, False, m_mainmsg) Then
            Call Set_tablelist(m_dbcn_A, m_tablelist_A)
            Call compare_tablelist_A2B()

            Call write_config()

            m_DBstatus_A = True
            DB_connect_A = True
        Else
            m_DBstatus_A = False
            DB_connect_A = False
        End If
        m_dbcn_A.Close()

    End Function
    ''' <summary>
    ''' Each loop writes the changed item back by removing it and reinserting it at the same index,
    ''' so list order and count are kept.
    ''' </summary>
    Sub set_tablelist_A_checked_off()

        Dim table_cnt As Int32
        Dim DB_table0 As New DB_table

        For table_cnt = 0 To m_tablelist_A.Count - 1
            DB_table0 = m_tablelist_A(table_cnt)
            DB_table0.T_checked = False
            Call m_tablelist_A.RemoveAt(table_cnt)
            Call m_tablelist_A.Insert(table_cnt, DB_table0)
        Next

    End Sub
    ''' <summary>
    ''' Only the first table with an exactly equal name is marked. A name that is not in the list
    ''' changes nothing.
    ''' </summary>
    Sub checked_on_tablelist_A(tablename As String)

        Dim table_cnt As Int32
        Dim DB_table0 As New DB_table

        For table_cnt = 0 To m_tablelist_A.Count - 1
            If m_tablelist_A(table_cnt).T_TABLE_NAME = tablename Then
                DB_table0 = m_tablelist_A(table_cnt)
                DB_table0.T_checked = True
                Call m_tablelist_A.RemoveAt(table_cnt)
                Call m_tablelist_A.Insert(table_cnt, DB_table0)
                Exit For
            End If
        Next

    End Sub
    Sub checked_off_tablelist_A(tablename As String)

        Dim table_cnt As Int32
        Dim DB_table0 As New DB_table

        For table_cnt = 0 To m_tablelist_A.Count - 1
            If m_tablelist_A(table_cnt).T_TABLE_NAME = tablename Then
                DB_table0 = m_tablelist_A(table_cnt)
                DB_table0.T_checked = False
                Call m_tablelist_A.RemoveAt(table_cnt)
                Call m_tablelist_A.Insert(table_cnt, DB_table0)
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Loads the index and column rows for m_tablename_A into the shared lists, so callers must set
    ''' the name first. When the open fails, the lists stay as they were.
    ''' </summary>
    Sub set_table_def_A()
        If DBopen(m_dbcn_A, m_DB_A.connectstr, False, "") Then
            Call Set_indexlist(m_dbcn_A, m_tablename_A, m_indexlist_A)
            Call Set_columnlist(m_dbcn_A, m_tablename_A, m_columnlist_A)
        End If
        m_dbcn_A.Close()
    End Sub
    ''' <summary>
    ''' Returns the first column in m_columnlist_A with an exactly equal name. When nothing matches,
    ''' or the list is empty, it returns a fresh Init'ed DB_column.
    ''' </summary>
    Function get_column_A(column_name As String) As DB_column

        Dim column_cnt As Int32
        get_column_A = New DB_column
        get_column_A.Init()
        If m_columnlist_A.Count > 0 Then
            For column_cnt = 0 To m_columnlist_A.Count - 1
                If m_columnlist_A(column_cnt).C_COLUMN_NAME = column_name Then
                    get_column_A = m_columnlist_A(column_cnt)
                    Exit For
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Same flow as DB_connect_A for side B. Check marks live only in A's list, so it too
    ''' recomputes them through compare_tablelist_A2B.
    ''' </summary>
    Function DB_connect_B() As Boolean

        Call m_tablelist_B.Clear()
        m_mainmsg = ""
        Call Init_table_B()

        If DBopen(m_dbcn_B, m_DB_B.connectstr, False, m_mainmsg) Then
            Call Set_tablelist(m_dbcn_B, m_tablelist_B)
            Call compare_tablelist_A2B()

            Call write_config()

            m_DBstatus_B = True
            DB_connect_B = True
        Else
            m_DBstatus_B = False
            DB_connect_B = False
        End If
        m_dbcn_B.Close()

    End Function
    ''' <summary>
    ''' Builds the clause from m_indexlist_A, so set_table_def_A must already have loaded the table.
    ''' Example: index rows for id and then code, both passing first_unique_column, give " ORDER BY
    ''' [id],[code]". With no such row the result is empty and the SELECT is unordered. The leading
    ''' space lets the clause follow the table name directly.
    ''' </summary>
    Function set_orderby_A(tablename As String) As String

        Dim index_cnt As Int32
        Dim DB_index0 As DB_index
        Dim pk_firstsw As Boolean
        Dim column_cnt As Int32
        set_orderby_A = ""
        If m_indexlist_A.Count > 0 Then
            pk_firstsw = False
            column_cnt = 0
            For index_cnt = 0 To m_indexlist_A.Count - 1
                DB_index0 = m_indexlist_A(index_cnt)
                ' A column of several unique rows is written once, at its first row.
                If first_unique_column(m_indexlist_A, index_cnt) Then
                    ' pk_firstsw makes the keyword appear once, before the first column only.
                    If Not pk_firstsw Then
                        set_orderby_A = set_orderby_A + " ORDER BY "
                    End If
                    If column_cnt > 0 Then
                        set_orderby_A = set_orderby_A + ","
                    End If
                    set_orderby_A = set_orderby_A + "[" + DB_index0.I_COLUMN_NAME + "]"
                    column_cnt += 1
                    pk_firstsw = True
                End If
            Next
        End If

    End Function
    Sub set_table_def_B()
        If DBopen(m_dbcn_B, m_DB_B.connectstr, False, "") Then
            Call Set_indexlist(m_dbcn_B, m_tablename_B, m_indexlist_B)
            Call Set_columnlist(m_dbcn_B, m_tablename_B, m_columnlist_B)
        End If
        m_dbcn_B.Close()
    End Sub

    Function get_column_B(column_name As String) As DB_column

        Dim column_cnt As Int32
        get_column_B = New DB_column
        get_column_B.Init()
        If m_columnlist_B.Count > 0 Then
            For column_cnt = 0 To m_columnlist_B.Count - 1
                If m_columnlist_B(column_cnt).C_COLUMN_NAME = column_name Then
                    get_column_B = m_columnlist_B(column_cnt)
                    Exit For
                End If
            Next
        End If

    End Function
    ''' <summary>
    ''' Same rule as set_orderby_A, applied to m_indexlist_B.
    ''' </summary>
    Function set_orderby_B(tablename As String) As String

        Dim index_cnt As Int32
        Dim DB_index0 As DB_index
        Dim pk_firstsw As Boolean
        Dim column_cnt As Int32
        set_orderby_B = ""
        If m_indexlist_B.Count > 0 Then
            pk_firstsw = False
            column_cnt = 0
            For index_cnt = 0 To m_indexlist_B.Count - 1
                DB_index0 = m_indexlist_B(index_cnt)
                If first_unique_column(m_indexlist_B, index_cnt) Then
                    If Not pk_firstsw Then
                        set_orderby_B = set_orderby_B + " ORDER BY "
                    End If
                    If column_cnt > 0 Then
                        set_orderby_B = set_orderby_B + ","
                    End If
                    set_orderby_B = set_orderby_B + "[" + DB_index0.I_COLUMN_NAME + "]"
                    column_cnt += 1
                    pk_firstsw = True
                End If
            Next
        End If

    End Function
    ''' <summary>
    ''' Recomputes T_checked for every A table.
    ''' </summary>
    Sub compare_tablelist_A2B()
        Dim table_cnt As Int32
        Dim DB_table0 As New DB_table

        ' When both lists are nonempty, the mode decides the marks. When A is nonempty and B is
        ' connected but has no tables, the structure mode checks every A table and the data mode
        ' leaves the marks alone. In every other case the marks are left unchanged.
        If m_tablelist_A.Count > 0 And m_tablelist_B.Count > 0 Then
            If sw_構造 Then
                If m_tablelist_A.Count > 0 Then
                    For table_cnt = 0 To m_tablelist_A.Count - 1
                        DB_table0 = m_tablelist_A(table_cnt)
                        ' Structure rule: a table is checked only when B has no table of that
                        ' name, so only missing tables get created.
                        If Not table_exist_chk(m_tablelist_B, DB_table0.T_TABLE_NAME) Then
                            DB_table0.T_checked = True
                        Else
                            DB_table0.T_checked = False
                        End If
                        Call m_tablelist_A.RemoveAt(table_cnt)
                        Call m_tablelist_A.Insert(table_cnt, DB_table0)
                    Next
                End If

            Else
                If m_tablelist_A.Count > 0 Then
                    For table_cnt = 0 To m_tablelist_A.Count - 1
                        DB_table0 = m_tablelist_A(table_cnt)
                        ' The data rule loads both definitions for each table, opening each
                        ' database once per table. Afterwards m_tablename_A/B and the four lists
                        ' hold the last table's definitions.
                        m_tablename_A = DB_table0.T_TABLE_NAME
                        m_tablename_B = DB_table0.T_TABLE_NAME
                        Call set_table_def_A()
                        Call set_table_def_B()
                        ' A table is checked only when primarykey_copare_chk accepts the two key
                        ' sets and data_movable_chk then accepts the columns.
                        If primarykey_copare_chk(m_DB_A.database, m_indexlist_A, m_DB_B.database, m_indexlist_B) Then
                            DB_table0.T_checked = _
                            data_movable_chk(m_DB_A.database, m_columnlist_A, _
                                             m_DB_B.database, m_columnlist_B)
                        Else
                            DB_table0.T_checked = False
                        End If
                        Call m_tablelist_A.RemoveAt(table_cnt)
                        Call m_tablelist_A.Insert(table_cnt, DB_table0)
                    Next
                End If
            End If
        ElseIf m_tablelist_A.Count > 0 And m_DBstatus_B Then
            If sw_構造 Then
                If m_tablelist_A.Count > 0 Then
                    For table_cnt = 0 To m_tablelist_A.Count - 1
                        DB_table0 = m_tablelist_A(table_cnt)
                        DB_table0.T_checked = True
                        Call m_tablelist_A.RemoveAt(table_cnt)
                        Call m_tablelist_A.Insert(table_cnt, DB_table0)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' True only when B has the table and data_movable_chk accepts A's columns against B's. As a
    ''' side effect, the shared names and lists are left set to this table.
    ''' </summary>
    Function compare_table_A2B(tablename As String) As Boolean
        compare_table_A2B = False

        If table_exist_chk(m_tablelist_B, tablename) Then
            m_tablename_A = tablename
            m_tablename_B = tablename
            Call set_table_def_A()
            Call set_table_def_B()
            compare_table_A2B = _
            data_movable_chk(m_DB_A.database, m_columnlist_A, _
                             m_DB_B.database, m_columnlist_B)
        Else
            compare_table_A2B = False
        End If

    End Function
    ''' <summary>
    ''' Runs column_compare_chk in both directions. The result is True only when both directions are
    ''' True, because two equal False values also give False.
    ''' </summary>
    Function compare_table(tablename As String) As Boolean

        compare_table = False
        m_tablename_A = tablename
        m_tablename_B = tablename
        Call set_table_def_A()
        Call set_table_def_B()
        Dim sw_BtoA As Boolean
        Dim sw_AtoB As Boolean
        sw_AtoB = column_compare_chk(m_DB_A.database, m_columnlist_A, m_DB_B.database, m_columnlist_B)
        sw_BtoA = column_compare_chk(m_DB_B.database, m_columnlist_B, m_DB_A.database, m_columnlist_A)
        If sw_AtoB = sw_BtoA Then
            compare_table = sw_AtoB
        Else
            compare_table = False
        End If

    End Function

    ''' <summary>
    ''' For each checked A table, loads A's definition and runs create_table_A2B. B's lists are not
    ''' loaded, since creation reads only A's rows and the type lookups.
    ''' </summary>
    Sub exec_構造移行()
        Dim table_cnt As Int32
        Dim DB_table0 As New DB_table
        For table_cnt = 0 To m_tablelist_A.Count - 1
            DB_table0 = m_tablelist_A(table_cnt)
            If DB_table0.T_checked Then
                m_tablename_A = DB_table0.T_TABLE_NAME
                m_tablename_B = m_tablename_A
                Call set_table_def_A()
                Call create_table_A2B()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds and runs CREATE TABLE, and then any CREATE INDEX statements, in B from A's column and
    ''' index rows.
    ''' </summary>
    Private Sub create_table_A2B()

        Dim column_cnt As Int32
        Dim written_cnt As Int32 = 0
        Dim DB_column0 As DB_column
        Dim sql As String
        Dim d_type_A As DBd_type
        Dim d_type_B As DBd_type

        ' DoEvents lets the label repaint before the SQL blocks the thread.
        mainform.mainmsg_lab.Text = "Table = [" + m_tablename_A + "]作成中"
        Application.DoEvents()

        sql = "CREATE TABLE [" + m_tablename_A + "] ("
        For column_cnt = 0 To m_columnlist_A.Count - 1
            DB_column0 = m_columnlist_A(column_cnt)
            ' The column's type name is looked up for both databases. When B has no type of that
            ' name, serch_DBd_type picks B's match for A's type.
            d_type_A = get_DB_データ型(m_DB_A.database, DB_column0.C_TYPE_NAME)
            d_type_B = get_DB_データ型(m_DB_B.database, DB_column0.C_TYPE_NAME)
            If d_type_B.型 = "" Then
                d_type_B = serch_DBd_type(m_DB_B.database, d_type_A)
            End If

            ' Columns whose type is unknown on either side are left out. written_cnt, not
            ' column_cnt, decides the comma, so a skipped first column still gives no leading
            ' comma.
            If d_type_A.型 <> "" And d_type_B.型 <> "" Then
                If written_cnt <> 0 Then
                    sql = sql + ","
                End If
                written_cnt += 1
                sql = sql + "[" + DB_column0.C_COLUMN_NAME + "]"
                sql = sql + Space(1)
                sql = sql + d_type_B.型
                ' Example: a B type T with size_spec 1 and type_class 1, for a column named price
                ' of size 10 with 2 decimal digits, gives "[price] T(10,2)". With 0 digits it
                ' gives "T(10)".
                If d_type_B.size_spec = 1 Then
                    sql = sql + "("
                    sql = sql + DB_column0.C_COLUMN_SIZE.ToString()
                    If d_type_B.type_class = 1 And DB_column0.C_DECIMAL_DIGITS <> 0 Then
                        sql = sql + "," + DB_column0.C_DECIMAL_DIGITS.ToString()
                    End If
                    sql = sql + ")"
                End If
            End If
        Next

        If m_indexlist_A.Count > 0 Then
            Dim DB_index0 As DB_index
            Dim index_name As String
            Dim non_unique As Int32
            Dim column_cnt2 As Int32

            index_name = ""
            non_unique = 0
            column_cnt2 = 0
            ' Index rows must arrive grouped by index name. The CREATE TABLE text is still open
            ' when the first group starts; it is closed and run when that group, a key group
            ' (I_NON_UNIQUE = 0), ends, or before the first CREATE INDEX of a table without a key,
            ' so the key rows must come first. A further unique group becomes a CREATE UNIQUE
            ' INDEX.
            For column_cnt = 0 To m_indexlist_A.Count - 1
                DB_index0 = m_indexlist_A(column_cnt)
                ' Example for table t: index rows PK(a) with I_NON_UNIQUE 0, then IX(b) with 1.
                ' Row PK appends ",CONSTRAINT [t_PK] PRIMARY KEY ([a]". Row IX closes that with
                ' "))" and runs CREATE TABLE, then starts "CREATE INDEX [IX] ON [t] ([b]". The end
                ' of the loop closes that with ")" and runs it.
                If index_name <> DB_index0.I_INDEX_NAME Then
                    ' column_cnt2 > 0 means a group is open. The first row has none open, so
                    ' nothing runs yet.
                    If column_cnt2 > 0 Then
                        If non_unique = 0 Then
                            sql += ")"
                            sql += ")"
                            Call dbexcute_B(sql)
                        Else
                            sql = sql + ")"
                            Call dbexcute_B(sql)
                        End If
                    End If

                    ' Only a unique group starting on the very first row becomes the key
                    ' constraint, named from the table plus _PK.
                    If DB_index0.I_NON_UNIQUE = 0 And column_cnt = 0 Then
                        sql += ","
                        sql = sql + "CONSTRAINT [" + m_tablename_A + "_PK] PRIMARY KEY ("
                    Else
                        ' Each other index becomes its own CREATE INDEX statement, replacing the
                        ' text already run, and closes like a non-unique one.
                        If column_cnt = 0 Then Call dbexcute_B(sql + ")")
                        sql = "CREATE " + If(DB_index0.I_NON_UNIQUE = 0, "UNIQUE ", "") + "INDEX [" + DB_index0.I_INDEX_NAME + "] ON [" + m_tablename_A + "] ("
                    End If

                    index_name = DB_index0.I_INDEX_NAME
                    ' Later groups get 1 here even when unique, so their statement closes with one
                    ' parenthesis rather than the two a key constraint needs.
                    non_unique = If(column_cnt = 0, DB_index0.I_NON_UNIQUE, 1)
                    column_cnt2 = 0

                End If
                ' Columns within one group are separated by commas.
                If column_cnt2 > 0 Then
                    sql += ","
                End If
                sql = sql + "[" + DB_index0.I_COLUMN_NAME + "]"
                column_cnt2 += 1
            Next
            ' Closes and runs whichever statement the last group left open.
            If non_unique = 0 Then
                sql += ")"
                sql += ")"
                Call dbexcute_B(sql)
            Else
                sql = sql + ")"
                Call dbexcute_B(sql)
            End If
        Else
            ' Without index rows, the column list is closed and the table is created with no key.
            sql = sql + ")"
            Call dbexcute_B(sql)
        End If

        mainform.mainmsg_lab.Text = ""

    End Sub
    ''' <summary>
    ''' Opens B, runs one statement and closes the connection. The result is not examined, so a
    ''' failed statement does not stop the ones after it.
    ''' </summary>
    Private Sub dbexcute_B(sql As String)
        If DBopen(m_dbcn_B, m_DB_B.connectstr, False, "") Then
            If DBexcute(m_dbcn_B, sql, False) Then
            End If
        End If
        m_dbcn_B.Close()
    End Sub

    ''' <summary>
    ''' Loads both definitions for each checked table, because the copy maps B's columns to A's
    ''' fields by name.
    ''' </summary>
    Sub exec_データ移行()
        Dim table_cnt As Int32
        Dim DB_table0 As New DB_table
        For table_cnt = 0 To m_tablelist_A.Count - 1
            DB_table0 = m_tablelist_A(table_cnt)
            If DB_table0.T_checked Then
                m_tablename_A = DB_table0.T_TABLE_NAME
                m_tablename_B = m_tablename_A
                Call set_table_def_A()
                Call set_table_def_B()

                Call init_copy_table_A2B()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces all rows of the B table with the rows of the A table of the same name.
    ''' </summary>
    Private Sub init_copy_table_A2B()

        Dim column_cnt1 As Int32
        Dim column_cnt2 As Int32
        Dim column_check As Boolean
        Dim sql_insert As String
        Dim sql_placeholders As String
        Dim column_value As Object
        Dim dbcmd As OdbcCommand
        Dim sql_del As String
        Dim sql As String
        Dim DB_column0 As DB_column
        Dim d_type As DBd_type
        Dim dbreader As OdbcDataReader

        ' VB's And evaluates both opens even if the first fails. The copy runs only when both
        ' succeed, and both connections are closed at the end either way.
        If DBopen(m_dbcn_A, m_DB_A.connectstr, False, "") And _
            DBopen(m_dbcn_B, m_DB_B.connectstr, False, "") Then

            mainform.mainmsg_lab.Text = "Table = [" + m_tablename_A + "]コピー中"
            Application.DoEvents()

            ' Example: B columns id and name give "INSERT INTO [t] ([id],[name]) VALUES (?,?)".
            sql_insert = "INSERT INTO [" + m_tablename_B + "] ("
            sql_placeholders = ""
            For column_cnt2 = 0 To m_columnlist_B.Count - 1
                If column_cnt2 > 0 Then
                    sql_insert += ","
                    sql_placeholders += ","
                End If
                sql_insert = sql_insert + "[" + m_columnlist_B(column_cnt2).C_COLUMN_NAME + "]"
                sql_placeholders += "?"
            Next
            sql_insert += ") VALUES (" + sql_placeholders + ")"

            ' Every row in B's table is deleted before the copy. The result is not checked, so the
            ' inserts run even if the delete fails.
            sql_del = "DELETE FROM [" + m_tablename_B + "]"
            If DBexcute(m_dbcn_B, sql_del, False) Then
            End If
            sql = "SELECT * FROM [" + m_tablename_A + "]" + set_orderby_A(m_tablename_A)
            dbreader = DBread(m_dbcn_A, sql, False)
            If dbreader IsNot Nothing Then
                Do While dbreader.Read()
                    ' A new command is built for each row. ODBC parameters bind by position to the
                    ' ? marks, so they are added in B's column order and the names p0, p1 and so
                    ' on carry no meaning.
                    dbcmd = New OdbcCommand(sql_insert, m_dbcn_B)
                    For column_cnt2 = 0 To m_columnlist_B.Count - 1
                        DB_column0 = m_columnlist_B(column_cnt2)
                        d_type = get_DB_データ型(m_DB_B.database, DB_column0.C_TYPE_NAME)
                        column_value = Nothing
                        column_check = False
                        For column_cnt1 = 0 To dbreader.FieldCount - 1
                            ' B's column is matched to A's field by equal name, and the first
                            ' match wins.
                            If m_columnlist_B(column_cnt2).C_COLUMN_NAME = dbreader.GetName(column_cnt1) Then
                                ' Example: a class 1 null from A becomes 0, and class 3 or 4
                                ' values become text via ToString. A B column absent from A gets
                                ' its type's default value.
                                If dbreader.GetValue(column_cnt1) Is DBNull.Value Then
                                    column_value = get_default_value(d_type)
                                Else
                                    If d_type.type_class = 3 Or d_type.type_class = 4 Then
                                        column_value = dbreader.GetValue(column_cnt1).ToString()
                                    Else
                                        column_value = dbreader.GetValue(column_cnt1)
                                    End If
                                End If
                                column_check = True
                                Exit For
                            End If
                        Next
                        If Not column_check Then
                            column_value = get_default_value(d_type)
                        End If
                        dbcmd.Parameters.AddWithValue("p" + column_cnt2.ToString(), column_value)
                    Next

                    ' A failing row is written to the error log and skipped, and the copy goes on
                    ' with the next row.
                    Try
                        dbcmd.ExecuteNonQuery()
                    Catch ex As Exception
                        error_log(ex.GetBaseException.Message & ";SQL=" & sql_insert)
                    End Try
                    dbcmd.Dispose()

                Loop
                dbreader.Close()
                dbreader = Nothing
            End If

        End If

        m_dbcn_A.Close()
        m_dbcn_B.Close()
        mainform.mainmsg_lab.Text = ""

    End Sub
    ''' <summary>
    ''' Default by type class: 1 gives 0, 2 gives False, 3 or 4 give an empty string, and the binary
    ''' class gives one zero byte. Any other class gives DBNull, so the column is written as null.
    ''' </summary>
    Private Function get_default_value(d_type As DBd_type) As Object
        If d_type.type_class = 1 Then
            Return 0
        ElseIf d_type.type_class = 2 Then
            Return False
        ElseIf d_type.type_class = 3 Or d_type.type_class = 4 Then
            Return ""
        ElseIf d_type.type_class = typetype.バイナリデータ Then
            Return New Byte() {0}
        End If
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Holds item references, typed Object since no type is declared, plus a displaying flag. Init
    ''' empties all of them.
    ''' </summary>
    Public Structure Scrn_status

        Public firstitem, head_firstitem, head_lastitem
        Public line_firstitem, line_lastitem, tail_firstitem, tail_lastitem
        Public curitem, preitem, nxtitem
        Public displaying As Boolean

        Sub Init()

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
            displaying = False

        End Sub

    End Structure
    ''' <summary>
    ''' Connection settings for one side. database holds a one-letter code that Set_connectstr uses
    ''' to choose the driver.
    ''' </summary>
    Public Structure Scrn_DB

        Public database As String
        Public odbc_driver As String
        Public DBsource As String
        Public server_name As String
        Public database_name As String
        Public userID As String
        Public password As String
        Public chb_edit As Boolean
        Public connectstr As String
        Public data_counter As Integer
        Public rbtn_top100 As Boolean
        Public rbtn_selectall As Boolean

        ''' <summary>
        ''' Clears every setting. rbtn_top100 starts True and rbtn_selectall starts False.
        ''' </summary>
        Public Sub Init()
            database = ""
            DBsource = ""
            server_name = ""
            database_name = ""
            userID = ""
            password = ""
            chb_edit = False
            database = ""
            odbc_driver = ""
            connectstr = ""
            data_counter = 0
            rbtn_top100 = True
            rbtn_selectall = False
        End Sub

        ''' <summary>
        ''' Codes A and O use DBQ with DBsource and clear the server and database names. Codes M, P
        ''' and S use SERVER and DATABASE and clear DBsource. Each of these codes fixes odbc_driver.
        ''' Any other code keeps the current driver and adds only the parts that are nonempty.
        ''' </summary>
        Public Sub Set_connectstr()
            If database = "A" Then
                ' A file ending in .mdb picks the older driver name. Any other extension, .accdb
                ' included, picks the combined one.
                If System.IO.Path.GetExtension(DBsource) = ".mdb" Then
                    odbc_driver = "Microsoft Access Driver (*.mdb)"
                ElseIf System.IO.Path.GetExtension(DBsource) = ".accdb" Then
                    odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                Else
                    odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                End If
                connectstr = "Driver={" + odbc_driver + "};DBQ=" + DBsource + ";"
                server_name = ""
                database_name = ""

            ElseIf database = "M" Then
                odbc_driver = "MySQL ODBC 5.3 Unicode Driver"
                connectstr = "Driver={" + odbc_driver + "};SERVER=" + server_name + ";DATABASE=" + database_name + ";"
                DBsource = ""

            ElseIf database = "O" Then
                odbc_driver = "Oracle in instantclient_**_*"
                connectstr = "Driver={" + odbc_driver + "};DBQ=" + DBsource + ";"
                server_name = ""
                database_name = ""

            ElseIf database = "P" Then
                odbc_driver = "PostgreSQL Unicode"
                connectstr = "Driver={" + odbc_driver + "};SERVER=" + server_name + ";DATABASE=" + database_name + ";"
                DBsource = ""

            ElseIf database = "S" Then
                odbc_driver = "SQL Server"
                connectstr = "Driver={" + odbc_driver + "};SERVER=" + server_name + ";DATABASE=" + database_name + ";"
                DBsource = ""

            Else
                ' Example: driver D, no DBsource, server srv and database db, with login u and
                ' password p, give "Driver={D};SERVER=srv;DATABASE=db;UID=u;PWD=p;".
                connectstr = "Driver={" + odbc_driver + "};"
                If DBsource <> "" Then
                    connectstr += "DBQ=" + DBsource + ";"
                End If
                If server_name <> "" Then
                    connectstr += "SERVER=" + server_name + ";"
                End If
                If database_name <> "" Then
                    connectstr += "DATABASE=" + database_name + ";"
                End If
            End If
            ' Login and password are appended in every branch, even when empty, which yields
            ' "UID=;PWD=;".
            connectstr += "UID=" + userID + ";PWD=" + password + ";"
        End Sub
    End Structure

End Module
