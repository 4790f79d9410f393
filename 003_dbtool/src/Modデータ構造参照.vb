Imports System.Data.Odbc
Imports System.IO
Imports gplib.gpbase
Imports dblib.dbbase

''' <summary>
''' All state lives in these module fields and is shared between the form and the routines below.
''' DB_connect fills the table list, and set_table_def loads the index and column lists for
''' m_tablename and regenerates the text fields. The CSV routines build their SQL from whatever
''' these lists hold, so they act on the table last loaded.
''' </summary>
Module Modデータ構造参照
    ''' <summary>
    ''' The single form instance that Main passes to Application.Run; the message loop ends when it
    ''' closes.
    ''' </summary>
    Public mainform As New Frmデータ構造参照
    ''' <summary>
    ''' Reset through Scrn_status.Init by Init_data.
    ''' </summary>
    Public m_Scrn_status As Scrn_status
    ''' <summary>
    ''' Connection settings. Set_connectstr derives connectstr from the other fields, read_config
    ''' replaces them from the saved file, and write_config stores them back. Scrn_DB is a Structure
    ''' held in a module field, so calls such as m_DB.Init() change this field in place.
    ''' </summary>
    Public m_DB As Scrn_DB
    ''' <summary>
    ''' Name of the table being worked on; Init_table clears it and nulliteminit sets it. The
    ''' generators paste it into text both inside brackets ([T]) and bare (FROM T), so the same name
    ''' has to work in both forms.
    ''' </summary>
    Public m_tablename As String
    ''' <summary>
    ''' Filled by Set_tablelist in DB_connect. nulliteminit reads the row count (T_linecounts) of
    ''' the current table from it.
    ''' </summary>
    Public m_tablelist As New List(Of dblib.dbbase.DB_table)
    ''' <summary>
    ''' Index entries of m_tablename. Entries with I_NON_UNIQUE = 0 serve as the key columns for
    ''' WHERE, ORDER BY and the _PK structure; other entries only produce CREATE INDEX text.
    ''' </summary>
    Public m_indexlist As New List(Of dblib.dbbase.DB_index)
    ''' <summary>
    ''' Column metadata of m_tablename, searched by name through get_column. Its order sets the
    ''' column order of all generated SQL and class text.
    ''' </summary>
    Public m_columnlist As New List(Of dblib.dbbase.DB_column)
    ''' <summary>
    ''' One connection object shared by all routines. Each routine opens it with DBopen and closes
    ''' it again, so two routines must not use it at the same time.
    ''' </summary>
    Public m_dbcn As New OdbcConnection
    ''' <summary>
    ''' Generated VB class text built by Set_table_class.
    ''' </summary>
    Public m_structurestr As String
    ''' <summary>
    ''' VB statements (sql = ... / sql = sql &amp; ...) that assemble a CREATE TABLE string, built
    ''' by Set_SQLCREATE.
    ''' </summary>
    Public m_SQLCREATE As String
    ''' <summary>
    ''' VB statements that assemble an INSERT from a variable named oneline, built by Set_SQLINSERT.
    ''' </summary>
    Public m_SQLINSERT As String
    ''' <summary>
    ''' VB statements that assemble an UPDATE keyed on the key columns, built by Set_SQLUPDATE.
    ''' </summary>
    Public m_SQLUPDATE As String
    ''' <summary>
    ''' VB statements that assemble a SELECT keyed on the key columns, built by Set_SQLSELECT.
    ''' </summary>
    Public m_SQLSELECT As String
    ''' <summary>
    ''' Screen options. SQLWHERE is pasted after WHERE by csvtextoutput and tabledatadelete,
    ''' Filepath names the CSV file, and CSV_output records whether a data row was written.
    ''' </summary>
    Public m_data As Scrn_data
    ''' <summary>
    ''' Cleared by DB_connect and passed to DBopen there.
    ''' </summary>
    Public m_mainmsg As String

    ''' <summary>
    ''' Windows Forms expects its message loop on a single-threaded apartment thread.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        Call start_program()
        Call Init_data()
        Application.Run(mainform)
    End Sub

    ''' <summary>
    ''' Init_database gives defaults, and read_config then overwrites them when a config file
    ''' exists. Reversing these two calls would let the defaults replace the saved settings.
    ''' </summary>
    Sub Init_data()

        gr_message = ""
        Call m_Scrn_status.Init()
        Call Init_database()
        Call read_config()
        Call Init_table()

    End Sub

    ''' <summary>
    ''' Resets every setting, selects code "S" and builds its connect string. With all fields empty
    ''' this traces through Set_connectstr to Driver={...};SERVER=;DATABASE=;UID=;PWD=;.
    ''' </summary>
    Sub Init_database()
        Call m_DB.Init()
        m_DB.database = "S"
        Call m_DB.Set_connectstr()
        ' The table list is cleared because it belongs to the previous connection.
        m_tablelist.Clear()
    End Sub

    ''' <summary>
    ''' Forgets everything tied to the previously loaded table: name, index and column lists,
    ''' generated texts and screen data options.
    ''' </summary>
    Sub Init_table()

        m_tablename = ""
        m_indexlist.Clear()
        m_columnlist.Clear()
        m_structurestr = ""
        m_SQLCREATE = ""
        m_SQLINSERT = ""
        m_SQLUPDATE = ""
        Call m_data.Init()
        ' m_data.Init empties Filepath, so it is set afterwards, making cur_path the starting
        ' location for the CSV file.
        m_data.Filepath = cur_path

    End Sub

    ''' <summary>
    ''' Linear search comparing names with =; when a name repeats, the first match wins. When
    ''' nothing matches, the newly initialised column is returned instead of Nothing, so callers can
    ''' always read its fields, such as C_TYPE_NAME.
    ''' </summary>
    Function get_column(ByVal column_name As String) As dblib.dbbase.DB_column
        Dim ret As New dblib.dbbase.DB_column
        Call ret.Init()
        If m_columnlist.Count > 0 Then
            For i1 = 0 To m_columnlist.Count - 1
                If m_columnlist(i1).C_COLUMN_NAME = column_name Then
                    ret = m_columnlist(i1)
                    Exit For
                End If
            Next
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Drops the table list and per-table state, then opens with m_DB.connectstr. On success it
    ''' loads the table names and saves the settings. Returns True only when the open succeeded.
    ''' </summary>
    Function DB_connect() As Boolean

        Dim ret As Boolean

        Call m_tablelist.Clear()
        m_mainmsg = ""
        Call Init_table()
        If dblib.dbbase.DBopen(m_dbcn, m_DB.connectstr, False, m_mainmsg) = True Then
            Call dblib.dbbase.Set_tablelist(m_dbcn, m_tablelist)
            ' Settings are saved only after a successful open, so the config file holds settings
            ' that connected at least once.
            Call write_config()
            ret = True
        Else
            ret = False
        End If
        ' Close is called on both paths, including after a failed open.
        Call m_dbcn.Close()
        DB_connect = ret

    End Function

    ''' <summary>
    ''' Reads the settings file written by write_config. Row 0 is the header and is skipped, and row
    ''' 1 holds the nine values in write_config's order. Any later rows are read but ignored. A
    ''' value row with fewer than nine fields makes Line(n) throw.
    ''' </summary>
    Private sub read_config()

        Dim strpath As String
        Dim encoding As System.Text.Encoding
        ' For example, cur_path C:\app and prog_name tool give C:\app\tool.cnfg; write_config
        ' builds the same path.
        strpath = cur_path + "\" + prog_name + ".cnfg"

        ' Without the file, the defaults from Init_database stay in place.
        If File.Exists(strpath)=True Then
            encoding = get_textfile_encoding(strpath)
            ' The parser honours double quotes, so a driver name such as Driver (*.mdb, *.accdb),
            ' written quoted by write_config, comes back as one field despite its comma.
            Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(strpath, encoding)
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")
            Dim counter As Integer
            ' Starting at -1 makes the header row 0 and the value row 1.
            counter= -1
            While parser.EndOfData = False
                Dim Line As String()
                counter = counter + 1
                Line = parser.ReadFields()
                If counter = 1 Then
                    m_DB.database = Line(0)
                    m_DB.odbc_driver = Line(1)
                    m_DB.DBsource = Line(2)
                    m_DB.server_name = Line(3)
                    m_DB.database_name = Line(4)
                    ' userID, password and connectstr go through protect_text on writing and
                    ' through unprotect_text here, so the two sides must stay paired.
                    m_DB.userID = unprotect_text(Line(5))
                    m_DB.password = unprotect_text(Line(6))
                    ' Only the exact texts False and True change chb_edit; anything else leaves
                    ' the earlier value. These are the strings Boolean.ToString produces in
                    ' write_config.
                    If Line(7) = "False" Then
                        m_DB.chb_edit = False
                    ElseIf Line(7) = "True" Then
                        m_DB.chb_edit = True
                    End If
                    m_DB.connectstr = unprotect_text(Line(8))
                End If
            End While
            parser.Close()
        end if

    End Sub

    ''' <summary>
    ''' Overwrites the settings file (append False) using Encoding.Default. It writes a header line
    ''' and one value line, in the field order read_config expects.
    ''' </summary>
    Private Sub write_config()
        Dim strpath As String
        Dim strmsg As String
        Dim s_writer As StreamWriter
        Dim encoding As System.Text.Encoding = System.Text.Encoding.Default
        strpath = cur_path + "\" + prog_name + ".cnfg"
        s_writer = New StreamWriter(strpath, False, encoding)
        strmsg = ""

        strmsg = strmsg + "database,odbc_driver,DBsource,server_name,database_name,userID,password,chb_edit,connectstr"
        s_writer.WriteLine(strmsg)
        strmsg = ""
        strmsg = strmsg + m_DB.database
        strmsg = strmsg + ","
        ' The driver, source and connect string are wrapped in double quotes because driver names
        ' can contain commas; the other fields are written bare.
        strmsg = strmsg + ControlChars.Quote + m_DB.odbc_driver + ControlChars.Quote
        strmsg = strmsg + ","
        strmsg = strmsg + ControlChars.Quote + m_DB.DBsource + ControlChars.Quote
        strmsg = strmsg + ","
        strmsg = strmsg + m_DB.server_name
        strmsg = strmsg + ","
        strmsg = strmsg + m_DB.database_name
        strmsg = strmsg + ","
        strmsg = strmsg + protect_text(m_DB.userID)
        strmsg = strmsg + ","
        strmsg = strmsg + protect_text(m_DB.password)
        strmsg = strmsg + ","
        ' Boolean.ToString yields True or False, the exact texts read_config compares.
        strmsg = strmsg + m_DB.chb_edit.ToString
        strmsg = strmsg + ","
        ' The protected connect string is quoted as well and is read back as field 8.
        strmsg = strmsg + ControlChars.Quote + protect_text(m_DB.connectstr) + ControlChars.Quote
        s_writer.WriteLine(strmsg)
        s_writer.Close()

    End Sub

    ''' <summary>
    ''' Replaces NULL values in every row of tablename with fixed defaults. It loads the table
    ''' definition, gathers the key columns, and reads all rows ordered by those keys. For each row
    ''' with at least one NULL it builds one UPDATE. The UPDATEs run only after the reader is
    ''' closed, because they go through the same m_dbcn the reader uses.
    ''' </summary>
    Sub nulliteminit(ByVal tablename As String)

        Dim SQL As String
        Dim dbreader As OdbcDataReader
        Dim updateflg As Boolean
        Dim i1, i3 As Integer
        Dim column As dblib.dbbase.DB_column
        Dim DBd_type As dblib.dbbase.DBd_type
        Dim pk_cnt As Integer
        Dim linecnt As Integer
        Dim linecounts As Integer
        Dim updsqllist() As String

        ' m_tablename must be set before set_table_def, which reads it to load the lists.
        m_tablename = tablename
        Call set_table_def()
        ' Sized by the number of index entries, which is at least the number of key columns kept;
        ' with no entries, Dim x(-1) gives empty arrays. itemlist(k) later holds the value of
        ' pklist(k) for the current row.
        Dim pklist(m_indexlist.Count - 1) As String
        Dim itemlist(m_indexlist.Count - 1) As String
        ' ReDim updsqllist(n) gives n + 1 slots, with n taken from the row count in m_tablelist.
        ' That count therefore bounds how many UPDATEs one call can collect.
        linecounts = CInt(m_tablelist(dblib.dbbase.get_table_index(m_tablelist, tablename)).T_linecounts)
        ReDim updsqllist(linecounts)
        pk_cnt = 0
        '特定
        If m_indexlist.Count > 0 Then
            For i1 = 0 To m_indexlist.Count - 1
                ' A column of several unique entries is taken once, at its first entry.
                If first_unique_column(m_indexlist, i1) Then
                    pk_cnt = pk_cnt + 1
                    pklist(pk_cnt - 1) = m_indexlist(i1).I_COLUMN_NAME
                End If
            Next
        End If
        If DBopen(m_dbcn, m_DB.connectstr, False, "") = True Then
            ' With no key columns (pk_cnt = 0), nothing is read or updated, but the connection is
            ' still opened and closed.
            If pk_cnt > 0 Then
                linecnt = 0
                ' Example: keys A and B on table T give SELECT * FROM [T] ORDER BY A,B. Key names
                ' are not bracketed here.
                SQL = "SELECT * FROM [" + m_tablename + "] ORDER BY"
                For i3 = 0 To pk_cnt - 1
                    If i3 = 0 Then
                        SQL = SQL + " "
                    Else
                        SQL = SQL + ","
                    End If
                    SQL = SQL + pklist(i3)
                Next

                dbreader = DBread(m_dbcn, SQL, False)
                If (dbreader Is Nothing) = False Then
                    Do While dbreader.Read
                        updateflg = False
                        ' Each field is checked twice. Key fields copy their text into itemlist
                        ' for the WHERE clause, and NULL fields add a SET item. All fields are
                        ' visited before the WHERE is built, so every key value is known by then.
                        For i1 = 0 To dbreader.FieldCount - 1
                            '取得値がNull設定時にはレコード自体のUPDATE
                            For i3 = 0 To pk_cnt - 1
                                If dbreader.GetName(i1) = pklist(i3) Then
                                    ' Single quotes are doubled so the value can sit inside '...':
                                    ' x'y becomes x''y.
                                    itemlist(i3) = dbreader.GetValue(i1).ToString.Replace("'", "''")
                                End If
                            Next
                            If IsDBNull(dbreader.GetValue(i1)) = True Then
                                column = get_column(dbreader.GetName(i1))
                                DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                                ' The first NULL of a row starts a new UPDATE text in SQL, reusing
                                ' the variable that held the SELECT, which was already sent. Later
                                ' NULLs add a comma.
                                If updateflg = False Then
                                    SQL = "UPDATE [" + m_tablename + "] SET "
                                Else
                                    SQL = SQL + ","
                                End If
                                SQL = SQL + "[" + dbreader.GetName(i1) + "] = "
                                ' Defaults by class: 1 and 2 get 0, 3 and 4 get '', and the binary
                                ' class gets 0x00; any other class adds nothing after "= ".
                                ' Example: NULLs in Qty (class 1) and Name (class 4) give UPDATE
                                ' [T] SET [Qty] = 0,[Name] = ''.
                                If DBd_type.type_class = 1 Then     '数値
                                    SQL = SQL + "0"
                                ElseIf DBd_type.type_class = 2 Then     '論理
                                    SQL = SQL + "0"
                                ElseIf DBd_type.type_class = 3 Then     '日付
                                    SQL = SQL + "''"
                                ElseIf DBd_type.type_class = 4 Then     '文字
                                    SQL = SQL + "''"
                                ElseIf DBd_type.type_class = typetype.バイナリデータ Then     'バイナリ
                                    SQL = SQL + "0x00"
                                End If
                                updateflg = True
                            End If
                        Next
                        ' Continuing the example, keys A (class 4, value x''y) and B (class 1,
                        ' value 5) append WHERE A = 'x''y' AND B = 5.
                        If updateflg = True Then
                            For i3 = 0 To pk_cnt - 1
                                If i3 = 0 Then
                                    SQL = SQL + " WHERE "
                                Else
                                    SQL = SQL + " AND "
                                End If
                                column = get_column(pklist(i3))
                                DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                                SQL = SQL + pklist(i3)
                                ' Only classes 3 and 4 are quoted in the WHERE; all other key
                                ' values are pasted bare.
                                If DBd_type.type_class = 3 Or DBd_type.type_class = 4 Then
                                    SQL = SQL + " = '" + itemlist(i3) + "'"
                                Else
                                    SQL = SQL + " = " + itemlist(i3)
                                End If
                            Next
                            ' The statement is collected rather than run now, since the reader is
                            ' still open on m_dbcn.
                            updsqllist(linecnt) = SQL
                            linecnt = linecnt + 1
                        End If
                    Loop
                    dbreader.Close()
                    dbreader = Nothing
                End If
                ' The results of DBexcute are not checked, so a failing UPDATE does not stop the
                ' rest.
                If linecnt > 0 Then
                    For i1 = 0 To linecnt - 1
                        DBexcute(m_dbcn, updsqllist(i1), False)
                    Next
                End If
            End If
        End If
        m_dbcn.Close()

    End Sub


    ''' <summary>
    ''' Loads the index and column lists for m_tablename, then regenerates the class text and the
    ''' four SQL texts. The lists must be loaded first because every generator reads them. If the
    ''' open fails, the lists and texts keep their earlier contents.
    ''' </summary>
    Sub set_table_def()

        If DBopen(m_dbcn, m_DB.connectstr, False, "") = True Then
            Call dblib.dbbase.Set_indexlist(m_dbcn, m_tablename, m_indexlist)
            Call dblib.dbbase.Set_columnlist(m_dbcn, m_tablename, m_columnlist)
            Call Set_table_class()
            Call Set_SQLCREATE()
            Call Set_SQLINSERT()
            Call Set_SQLUPDATE()
            Call Set_SQLSELECT()
        End If
        m_dbcn.Close()
    End Sub

    ''' <summary>
    ''' Builds VB source for a class C_T. It holds a structure T with one field per mapped column
    ''' and an Init sub, a structure T_PK with one field per key index entry, and the Shared
    ''' data-access methods from the set_VB_ functions. The text is stored in m_structurestr. pkstr
    ''' first collects the Init body of T and is later reused for the Init of T_PK.
    ''' </summary>
    Private Sub Set_table_class()

        Dim updstr As String
        Dim pkstr As String
        Dim column As dblib.dbbase.DB_column
        Dim DTYPE As dblib.dbbase.d_type
        Dim i1 As Integer
        Dim pkcolumnindex As Integer
        Dim index As dblib.dbbase.DB_index

        updstr = "Public Class C_" + m_tablename
        updstr = updstr + vbCrLf
        ' Example: for T with a column Id mapped to type X and initial value 0, the text reads
        ' Public Class C_T, Public Structure T, dim Id As X, Public Sub Init, Id = 0, End Sub, End
        ' Structure, indented by 4, 8 and 12 spaces. With no columns, this structure is left out
        ' entirely.
        If m_columnlist.Count > 0 Then
            pkstr = ""
            updstr = updstr + Space(4)
            updstr = updstr + "Public Structure " + m_tablename
            pkstr = pkstr + vbCrLf
            pkstr = pkstr + Space(8)
            pkstr = pkstr + "Public Sub Init"
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                ' Columns whose framework type maps to an empty type name get neither a field nor
                ' an Init line.
                If DTYPE.型 <> "" Then
                    updstr = updstr + vbCrLf
                    updstr = updstr + Space(8)

                    updstr = updstr + "dim "
                    updstr = updstr + column.C_COLUMN_NAME
                    updstr = updstr + " As " + DTYPE.型

                    pkstr = pkstr + vbCrLf
                    pkstr = pkstr + Space(12)
                    pkstr = pkstr + column.C_COLUMN_NAME
                    pkstr = pkstr + " = "
                    ' For class 4 the initial value is wrapped in double quotes, so 初期値 X becomes
                    ' Name = "X" in the generated code; other classes use it bare.
                    If DTYPE.type_class = 4 Then
                        pkstr = pkstr + ControlChars.Quote
                    End If
                    pkstr = pkstr + DTYPE.初期値
                    If DTYPE.type_class = 4 Then
                        pkstr = pkstr + ControlChars.Quote
                    End If
                End If
            Next
            pkstr = pkstr + vbCrLf
            pkstr = pkstr + Space(8)
            pkstr = pkstr + "End Sub"
            updstr = updstr + pkstr
            updstr = updstr + vbCrLf
            updstr = updstr + Space(4)
            updstr = updstr + "End Structure"
            updstr = updstr + vbCrLf
        End If

        ' The _PK structure takes one field per entry with I_NON_UNIQUE = 0, in index-list order.
        ' Its header is written at the first such entry, so a table with none gets no T_PK
        ' structure.
        If m_indexlist.Count > 0 Then
            pkcolumnindex = 0
            pkstr = ""
            For i1 = 0 To m_indexlist.Count - 1
                index = m_indexlist(i1)
                If index.I_NON_UNIQUE = 0 Then
                    If pkcolumnindex = 0 Then
                        updstr = updstr + vbCrLf
                        updstr = updstr + Space(4)
                        updstr = updstr + "Public Structure " + m_tablename + "_PK"
                        pkstr = pkstr + vbCrLf
                        pkstr = pkstr + Space(8)
                        pkstr = pkstr + "Public Sub Init"
                    End If
                    ' The field type comes from the column of the same name, found through
                    ' get_column.
                    column = get_column(index.I_COLUMN_NAME)
                    DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                    updstr = updstr + vbCrLf
                    updstr = updstr + Space(8)

                    updstr = updstr + "dim "
                    updstr = updstr + index.I_COLUMN_NAME
                    updstr = updstr + " As " + DTYPE.型

                    pkstr = pkstr + vbCrLf
                    pkstr = pkstr + Space(12)
                    pkstr = pkstr + index.I_COLUMN_NAME
                    pkstr = pkstr + " = "
                    If DTYPE.type_class = 4 Then
                        pkstr = pkstr + ControlChars.Quote
                    End If
                    pkstr = pkstr + DTYPE.初期値
                    If DTYPE.type_class = 4 Then
                        pkstr = pkstr + ControlChars.Quote
                    End If
                    pkcolumnindex = pkcolumnindex + 1
                End If
            Next
            ' The closing lines are written only when at least one key field was, matching the
            ' header.
            If pkcolumnindex > 0 Then
                pkstr = pkstr + vbCrLf
                pkstr = pkstr + Space(8)
                pkstr = pkstr + "End Sub"
                updstr = updstr + pkstr
                updstr = updstr + vbCrLf
                updstr = updstr + Space(4)
                updstr = updstr + "End Structure"
                updstr = updstr + vbCrLf
            End If
        End If
        ' The method texts follow the structures in a fixed order. Each non-empty one starts with
        ' a line break, so they join without separators.
        updstr = updstr + set_VB_read_oneline()
        updstr = updstr + set_VB_read_list()
        updstr = updstr + set_VB_reader2oneline()
        updstr = updstr + set_VB_reader2primarykey()
        updstr = updstr + set_VB_dbadd_oneline()
        updstr = updstr + set_VB_dbupdate_oneline()
        updstr = updstr + set_VB_dbdelete_oneline()

        updstr = updstr + "End Class"
        updstr = updstr + vbCrLf
        m_structurestr = updstr

    End Sub
    ''' <summary>
    ''' The connection string that the generated class opens, with the password left out (PWD=), so
    ''' that no password is written into the generated source.
    ''' </summary>
    Private Function source_connectstr() As String
        ' Example: Driver={X};SERVER=s;UID=u;PWD=p; becomes Driver={X};SERVER=s;UID=u;PWD=;. The
        ' match is case-insensitive and stops at the first semicolon after PWD=.
        Return System.Text.RegularExpressions.Regex.Replace(m_DB.connectstr, "PWD=[^;]*", "PWD=", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function
    ''' <summary>
    ''' Generates read_oneline. The generated function opens its own connection and runs SELECT TOP
    ''' 1 * FROM T followed by the caller's where_sql. It fills both oneline and primary_key from
    ''' the first row and returns True only when a row was read. The generated code calls
    ''' DBbase.DBopen and DBbase.DBoneread.
    ''' </summary>
    Private Function set_VB_read_oneline() As String
        Dim updstr As String

        updstr = vbCrLf

        updstr = updstr + Space(4)
        updstr = updstr + "Public Shared function read_oneline(ByVal where_sql as string, ByRef oneline As " + m_tablename + ", ByRef primary_key As " + m_tablename + "_PK) As Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim ret as Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim dbcn As OdbcConnection"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim connectstring As String"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim reader As OdbcDataReader"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim sql as String"
        updstr = updstr + vbCrLf
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "ret = False"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        ' The connect string is embedded as a string literal, with PWD emptied by
        ' source_connectstr.
        updstr = updstr + "connectstring = " + ControlChars.Quote + source_connectstr() + ControlChars.Quote
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "If DBbase.DBopen(dbcn, connectstring) = true Then"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        ' Generated line: sql = "SELECT TOP 1 * FROM T " & where_sql. So where_sql must carry its
        ' own WHERE keyword, for example WHERE Id = 5. The table name is not bracketed here.
        updstr = updstr + "sql = " + ControlChars.Quote + "SELECT TOP 1 * FROM " + m_tablename + " " + ControlChars.Quote + " & where_sql"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "reader = DBbase.DBoneread(dbcn, sql)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        ' AndAlso keeps Read from being called on Nothing. Both structures are filled from the
        ' same row.
        updstr = updstr + "If (reader is Nothing) = False AndAlso reader.Read Then"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "call set_reader2oneline(reader, oneline)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "call set_reader2primarykey(reader, primary_key)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "ret = True"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "End If"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "call dbcn.Close"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "End If"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Return ret"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(4)
        updstr = updstr + "End Function"
        updstr = updstr + vbCrLf

        Return updstr
    End Function

    ''' <summary>
    ''' Generates read_list. It works like read_oneline but reads every row, appending one structure
    ''' to datalist and one key structure to pklist per row. Entries at the same position in the two
    ''' lists therefore belong together.
    ''' </summary>
    Private Function set_VB_read_list() As String
        Dim updstr As String

        updstr = vbCrLf

        updstr = updstr + Space(4)
        updstr = updstr + "Public Shared function read_list(ByVal where_sql as string, ByRef datalist As Generic.List(Of " + m_tablename + "), ByRef pklist As Generic.List(Of " + m_tablename + "_PK)) As Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim ret as Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim dbcn As OdbcConnection"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim connectstring As String"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim reader As OdbcDataReader"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim sql as String"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim oneline as " + m_tablename
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim primary_key as " + m_tablename + "_PK"
        updstr = updstr + vbCrLf
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "ret = False"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "connectstring = " + ControlChars.Quote + source_connectstr() + ControlChars.Quote
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "If DBbase.DBopen(dbcn, connectstring) = true Then"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "sql = " + ControlChars.Quote + "SELECT * FROM " + m_tablename + " " + ControlChars.Quote + " & where_sql"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "reader = DBbase.DBread(dbcn, sql)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        ' Both lists are cleared only after the open succeeds. A failed open leaves the caller's
        ' lists untouched, while a reader of Nothing leaves them empty with ret False.
        updstr = updstr + "datalist.Clear"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "pklist.Clear"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "If (reader is Nothing) = False then"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "Do While reader.Read"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(20)
        ' The local structure is reset before each row and then added; because it is a Structure,
        ' Add stores a copy, so reusing the variable does not change earlier entries.
        updstr = updstr + "oneline.Init"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(20)
        updstr = updstr + "call set_reader2oneline(reader, oneline)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(20)
        updstr = updstr + "datalist.add(oneline)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(20)
        updstr = updstr + "primary_key.Init"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(20)
        updstr = updstr + "call set_reader2primarykey(reader, primary_key)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(20)
        updstr = updstr + "pklist.add(primary_key)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "Loop"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "reader.Close()"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "reader = Nothing"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(16)
        updstr = updstr + "ret = True"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "End If"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "call dbcn.Close"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "End If"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Return ret"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(4)
        updstr = updstr + "End Function"
        updstr = updstr + vbCrLf

        Return updstr
    End Function

    ''' <summary>
    ''' Generates set_reader2oneline, which copies each column of the current reader row into
    ''' oneline by column name. Conversion depends on class: 1 uses Cdec, 2 Cbool, 3 Cdate and 4
    ''' Cstr, while the binary and any other class are assigned as read. Example: oneline.Qty =
    ''' Cdec(reader("Qty")).
    ''' </summary>
    Private Function set_VB_reader2oneline() As String
        Dim updstr As String
        Dim column As dblib.dbbase.DB_column
        Dim DTYPE As dblib.dbbase.d_type
        Dim i1 As Integer


        updstr = vbCrLf

        updstr = updstr + Space(4)
        updstr = updstr + "Public Shared Sub set_reader2oneline(ByVal reader as OdbcDataReader, ByRef oneline As " + m_tablename + ")"
        updstr = updstr + vbCrLf
        ' With no columns, the generated Sub has an empty body.
        If m_columnlist.Count > 0 Then
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                updstr = updstr + Space(8)
                updstr = updstr + "oneline." + column.C_COLUMN_NAME
                updstr = updstr + " = "
                If DTYPE.type_class = 1 Then
                    updstr = updstr + "Cdec(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                ElseIf DTYPE.type_class = 2 Then
                    updstr = updstr + "Cbool(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                ElseIf DTYPE.type_class = 3 Then
                    updstr = updstr + "Cdate(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                ElseIf DTYPE.type_class = 4 Then
                    updstr = updstr + "Cstr(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                ElseIf DTYPE.type_class = typetype.バイナリデータ Then
                    updstr = updstr + "reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + ")"
                Else
                    updstr = updstr + "reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + ")"
                End If
                updstr = updstr + vbCrLf
            Next
        End If
        updstr = updstr + Space(4)
        updstr = updstr + "End Sub"
        updstr = updstr + vbCrLf

        Return updstr

    End Function

    ''' <summary>
    ''' Generates set_reader2primarykey with the same per-class conversions as
    ''' set_VB_reader2oneline, but only for index entries with I_NON_UNIQUE = 0. The header is
    ''' written at the first such entry. With an empty index list the result is empty and no Sub is
    ''' generated.
    ''' </summary>
    Private Function set_VB_reader2primarykey() As String
        Dim updstr As String
        Dim column As dblib.dbbase.DB_column
        Dim DTYPE As dblib.dbbase.d_type
        Dim i1 As Integer
        Dim pkcolumnindex As Integer
        Dim index As dblib.dbbase.DB_index

        updstr = ""

        If m_indexlist.Count > 0 Then
            pkcolumnindex = 0
            For i1 = 0 To m_indexlist.Count - 1
                index = m_indexlist(i1)
                If index.I_NON_UNIQUE = 0 Then
                    If pkcolumnindex = 0 Then
                        updstr = updstr + vbCrLf
                        updstr = updstr + Space(4)
                        updstr = updstr + "Public Shared Sub set_reader2primarykey(ByVal reader as OdbcDataReader, ByRef primary_key As " + m_tablename + "_PK)"
                    End If
                    ' The member name comes from the index entry, and the reader key from the
                    ' matching column found by get_column.
                    column = get_column(index.I_COLUMN_NAME)
                    DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                    updstr = updstr + vbCrLf
                    updstr = updstr + Space(8)
                    updstr = updstr + "primary_key."
                    updstr = updstr + index.I_COLUMN_NAME
                    updstr = updstr + " = "
                    If DTYPE.type_class = 1 Then
                        updstr = updstr + "Cdec(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                    ElseIf DTYPE.type_class = 2 Then
                        updstr = updstr + "Cbool(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                    ElseIf DTYPE.type_class = 3 Then
                        updstr = updstr + "Cdate(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                    ElseIf DTYPE.type_class = 4 Then
                        updstr = updstr + "Cstr(reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + "))"
                    ElseIf DTYPE.type_class = typetype.バイナリデータ Then
                        updstr = updstr + "reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + ")"
                    Else
                        updstr = updstr + "reader(" + ControlChars.Quote + column.C_COLUMN_NAME + ControlChars.Quote + ")"
                    End If
                    pkcolumnindex = pkcolumnindex + 1
                End If
            Next
            updstr = updstr + vbCrLf
            updstr = updstr + Space(4)
            updstr = updstr + "End Sub"
            updstr = updstr + vbCrLf
        End If

        Return updstr

    End Function
    ''' <summary>
    ''' Generates dbadd_oneline. The generated function opens a connection, builds an INSERT from
    ''' all fields of oneline via set_VB_insertsql and executes it. It returns the DBexcute result,
    ''' or False when the open fails.
    ''' </summary>
    Private Function set_VB_dbadd_oneline() As String
        Dim updstr As String

        updstr = vbCrLf

        updstr = updstr + Space(4)
        updstr = updstr + "Public Shared function dbadd_oneline(ByRef oneline As " + m_tablename + ") As Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim ret as Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim dbcn As OdbcConnection"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim connectstring As String"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim sql as String"
        updstr = updstr + vbCrLf
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "ret = False"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "connectstring = " + ControlChars.Quote + source_connectstr() + ControlChars.Quote
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "If DBbase.DBopen(dbcn, connectstring) = true Then"
        updstr = updstr + vbCrLf
        ' The INSERT text carries its own leading break and 12-space indent, matching the If block
        ' it sits in.
        updstr = updstr + set_VB_insertsql()
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "ret = DBbase.DBexcute(dbcn, sql)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "call dbcn.Close"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "End If"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Return ret"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(4)
        updstr = updstr + "End Function"
        updstr = updstr + vbCrLf
        Return updstr
    End Function
    ''' <summary>
    ''' Emits statements that build an INSERT for every column in m_columnlist. For T with Id (class
    ''' 1) and Name (class 4) the generated code is: sql = "INSERT INTO [T] ", sql &amp;= "([Id]",
    ''' sql &amp;= ",[Name]", sql &amp;= ") VALUES ", sql &amp;= "(" &amp; oneline.Id.ToString, sql
    ''' &amp;= ",'" &amp; oneline.Name &amp; "'", sql &amp;= ")". For Id 5 and Name abc this yields
    ''' INSERT INTO [T] ([Id],[Name]) VALUES (5,'abc').
    ''' </summary>
    Private Function set_VB_insertsql() As String
        Dim updstr As String
        Dim column As dblib.dbbase.DB_column
        Dim DTYPE As dblib.dbbase.d_type
        Dim i1 As Integer

        updstr = ""

        ' With no columns the result is empty.
        If m_columnlist.Count > 0 Then
            updstr = vbCrLf
            updstr = updstr + Space(12)
            updstr = updstr + "sql = " + ControlChars.Quote + "INSERT INTO [" + m_tablename + "] " + ControlChars.Quote
            updstr = updstr + vbCrLf
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                If i1 = 0 Then
                    updstr = updstr + Space(12)
                    updstr = updstr + "sql &= " + ControlChars.Quote + "(["
                Else
                    updstr = updstr + Space(12)
                    updstr = updstr + "sql &= " + ControlChars.Quote + ",["
                End If
                updstr = updstr + column.C_COLUMN_NAME + "]" + ControlChars.Quote
                updstr = updstr + vbCrLf
            Next
            updstr = updstr + Space(12)
            updstr = updstr + "sql &= " + ControlChars.Quote + ") VALUES " + ControlChars.Quote
            updstr = updstr + vbCrLf
            For i1 = 0 To m_columnlist.Count - 1
                If i1 = 0 Then
                    updstr = updstr + Space(12)
                    updstr = updstr + "sql &= " + ControlChars.Quote + "("
                Else
                    updstr = updstr + Space(12)
                    updstr = updstr + "sql &= " + ControlChars.Quote + ","
                End If
                column = m_columnlist(i1)
                ' Classes come from the framework type here (get_data_type on C_FRAMEWORK_TYPE),
                ' not from the database type mapping used by Set_SQLINSERT.
                DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                ' Classes 1 and 2 go in bare through ToString. Every other class, binary included,
                ' is wrapped in single quotes.
                If DTYPE.type_class = 1 Then
                    updstr = updstr + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                ElseIf DTYPE.type_class = 2 Then
                    updstr = updstr + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                ElseIf DTYPE.type_class = 3 Then
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                ElseIf DTYPE.type_class = 4 Then
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                ElseIf DTYPE.type_class = typetype.バイナリデータ Then
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                Else
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                End If
                updstr = updstr + vbCrLf
            Next
            updstr = updstr + Space(12)
            updstr = updstr + "sql &= " + ControlChars.Quote + ")" + ControlChars.Quote
            updstr = updstr + vbCrLf
        End If

        Return updstr
    End Function
    ''' <summary>
    ''' Generates dbupdate_oneline. SET takes every field of oneline and WHERE takes the key fields
    ''' of primarykey. Passing the old key in primarykey and new values in oneline therefore also
    ''' changes a row's key.
    ''' </summary>
    Private Function set_VB_dbupdate_oneline() As String
        Dim updstr As String

        updstr = vbCrLf

        updstr = updstr + Space(4)
        updstr = updstr + "Public Shared function dbupdate_oneline(ByRef oneline As " + m_tablename + ",ByRef primarykey As " + m_tablename + "_PK) As Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim ret as Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim dbcn As OdbcConnection"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim connectstring As String"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim sql as String"
        updstr = updstr + vbCrLf
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "ret = False"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "connectstring = " + ControlChars.Quote + source_connectstr() + ControlChars.Quote
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "If DBbase.DBopen(dbcn, connectstring) = true Then"
        updstr = updstr + vbCrLf
        updstr = updstr + set_VB_updatesql()
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "ret = DBbase.DBexcute(dbcn, sql)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "call dbcn.Close"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "End If"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Return ret"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(4)
        updstr = updstr + "End Function"
        updstr = updstr + vbCrLf

        Return updstr

    End Function
    ''' <summary>
    ''' Example for T with key Id (class 1) and column Name (class 4): sql = "UPDATE [T] SET", sql
    ''' &amp;= " [Id] = " &amp; oneline.Id.ToString, sql &amp;= ",[Name] = '" &amp; oneline.Name
    ''' &amp; "'", sql &amp;= " WHERE [Id] = " &amp; primarykey.Id.ToString. This gives UPDATE [T]
    ''' SET [Id] = 5,[Name] = 'abc' WHERE [Id] = 5.
    ''' </summary>
    Private Function set_VB_updatesql() As String
        Dim updstr As String
        Dim column As dblib.dbbase.DB_column
        Dim DTYPE As dblib.dbbase.d_type
        Dim i1 As Integer

        updstr = ""

        If m_columnlist.Count > 0 Then
            updstr = vbCrLf
            updstr = updstr + Space(12)
            updstr = updstr + "sql = " + ControlChars.Quote + "UPDATE [" + m_tablename + "] SET" + ControlChars.Quote
            updstr = updstr + vbCrLf
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                ' The first item is preceded by a space and later ones by a comma, since the SET
                ' keyword has no trailing space.
                If i1 = 0 Then
                    updstr = updstr + Space(12)
                    updstr = updstr + "sql &= " + ControlChars.Quote + " ["
                Else
                    updstr = updstr + Space(12)
                    updstr = updstr + "sql &= " + ControlChars.Quote + ",["
                End If
                updstr = updstr + column.C_COLUMN_NAME + "] = "

                If DTYPE.type_class = 1 Then
                    updstr = updstr + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                ElseIf DTYPE.type_class = 2 Then
                    updstr = updstr + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                ElseIf DTYPE.type_class = 3 Then
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                ElseIf DTYPE.type_class = 4 Then
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                ElseIf DTYPE.type_class = typetype.バイナリデータ Then
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                Else
                    updstr = updstr + "'" + ControlChars.Quote + " & oneline."
                    updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                End If
                updstr = updstr + vbCrLf
            Next
            ' WHERE parts come only from entries with I_NON_UNIQUE = 0; with none, no WHERE is
            ' emitted and the generated statement changes every row. The first part opens with
            ' WHERE, later ones with AND.
            If m_indexlist.Count > 0 Then
                Dim index As dblib.dbbase.DB_index
                Dim setwhere As Integer
                setwhere = 0
                For i1 = 0 To m_indexlist.Count - 1
                    index = m_indexlist(i1)
                    If index.I_NON_UNIQUE = 0 Then
                        If setwhere = 0 Then
                            updstr = updstr + Space(12)
                            updstr = updstr + "sql &= " + ControlChars.Quote + " WHERE ["
                        Else
                            updstr = updstr + Space(12)
                            updstr = updstr + "sql &= " + ControlChars.Quote + " AND ["
                        End If
                        ' Key values are quoted by the same class rules as the SET list.
                        column = get_column(index.I_COLUMN_NAME)
                        updstr = updstr + column.C_COLUMN_NAME + "] = "
                        DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                        If DTYPE.type_class = 1 Then
                            updstr = updstr + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                        ElseIf DTYPE.type_class = 2 Then
                            updstr = updstr + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                        ElseIf DTYPE.type_class = 3 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DTYPE.type_class = 4 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DTYPE.type_class = typetype.バイナリデータ Then
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        Else
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        End If

                        updstr = updstr + vbCrLf
                        setwhere = setwhere + 1
                    End If
                Next
            End If
        End If


        Return updstr

    End Function

    ''' <summary>
    ''' Generates dbdelete_oneline. Its DELETE is built from the primarykey fields alone by
    ''' set_VB_deletesql.
    ''' </summary>
    Private Function set_VB_dbdelete_oneline() As String
        Dim updstr As String

        updstr = vbCrLf

        updstr = updstr + Space(4)
        updstr = updstr + "Public Shared function dbdelete_oneline(ByRef oneline As " + m_tablename + ",ByRef primarykey As " + m_tablename + "_PK) As Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim ret as Boolean"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim dbcn As OdbcConnection"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim connectstring As String"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Dim sql as String"
        updstr = updstr + vbCrLf
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "ret = False"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "connectstring = " + ControlChars.Quote + source_connectstr() + ControlChars.Quote
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "If DBbase.DBopen(dbcn, connectstring) = true Then"
        updstr = updstr + vbCrLf
        updstr = updstr + set_VB_deletesql()
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "ret = DBbase.DBexcute(dbcn, sql)"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(12)
        updstr = updstr + "call dbcn.Close"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "End If"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(8)
        updstr = updstr + "Return ret"
        updstr = updstr + vbCrLf
        updstr = updstr + Space(4)
        updstr = updstr + "End Function"
        updstr = updstr + vbCrLf

        Return updstr
    End Function
    ''' <summary>
    ''' Example for key Id (class 1): sql = "DELETE FROM [T]" then sql &amp;= " WHERE [Id] = " &amp;
    ''' primarykey.Id.ToString. Without entries having I_NON_UNIQUE = 0, no WHERE is emitted and the
    ''' generated DELETE removes every row. With no columns, nothing is emitted.
    ''' </summary>
    Private Function set_VB_deletesql() As String
        Dim updstr As String
        Dim index As dblib.dbbase.DB_index
        Dim column As dblib.dbbase.DB_column
        Dim DTYPE As dblib.dbbase.d_type
        Dim i1 As Integer

        updstr = ""

        If m_columnlist.Count > 0 Then
            updstr = vbCrLf
            updstr = updstr + Space(12)
            updstr = updstr + "sql = " + ControlChars.Quote + "DELETE FROM [" + m_tablename + "]" + ControlChars.Quote
            updstr = updstr + vbCrLf
            If m_indexlist.Count > 0 Then
                Dim setwhere As Integer
                setwhere = 0
                For i1 = 0 To m_indexlist.Count - 1
                    index = m_indexlist(i1)
                    If index.I_NON_UNIQUE = 0 Then
                        If setwhere = 0 Then
                            updstr = updstr + Space(12)
                            updstr = updstr + "sql &= " + ControlChars.Quote + " WHERE ["
                        Else
                            updstr = updstr + Space(12)
                            updstr = updstr + "sql &= " + ControlChars.Quote + " AND ["
                        End If
                        column = get_column(index.I_COLUMN_NAME)
                        updstr = updstr + column.C_COLUMN_NAME + "] = "
                        DTYPE = dblib.dbbase.get_data_type(column.C_FRAMEWORK_TYPE)
                        If DTYPE.type_class = 1 Then
                            updstr = updstr + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                        ElseIf DTYPE.type_class = 2 Then
                            updstr = updstr + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + ".ToString"
                        ElseIf DTYPE.type_class = 3 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DTYPE.type_class = 4 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DTYPE.type_class = typetype.バイナリデータ Then
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        Else
                            updstr = updstr + "'" + ControlChars.Quote + " & primarykey."
                            updstr = updstr + column.C_COLUMN_NAME + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        End If

                        updstr = updstr + vbCrLf
                        setwhere = setwhere + 1
                    End If
                Next
            End If
        End If


        Return updstr

    End Function

    ''' <summary>
    ''' Builds VB statements that assemble a CREATE TABLE for m_tablename, using the type mapping
    ''' for m_DB.database; columns of class 0 are left out. The key index entries become one PRIMARY
    ''' KEY constraint, and each other index entry becomes a separate CREATE INDEX assignment.
    ''' </summary>
    Private Sub Set_SQLCREATE()

        Dim updstr As String
        Dim column As dblib.dbbase.DB_column
        Dim DBd_type As dblib.dbbase.DBd_type
        Dim i1 As Integer
        Dim written_cnt As Integer = 0

        updstr = "sql = " + ControlChars.Quote
        If m_columnlist.Count > 0 Then

            updstr = updstr + "CREATE TABLE [" + m_tablename + "] (" + ControlChars.Quote

            ' Example: Id int, Price decimal (class 1, size_spec 1, size 10, digits 2), Name
            ' varchar (size_spec 1, size 20) and key Id give: sql = "CREATE TABLE [T] (", sql =
            ' sql & "[Id] int", sql = sql & ",[Price] decimal(10,2)", sql = sql & ",[Name]
            ' varchar(20)", sql = sql & ",CONSTRAINT [T_PK] PRIMARY KEY ([Id]))".
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                If DBd_type.type_class <> 0 Then
                    updstr = updstr + vbCrLf
                    updstr = updstr + "sql = sql & " + ControlChars.Quote
                    ' Commas follow written_cnt, not the loop index, so skipped class-0 columns
                    ' never leave a leading comma.
                    If written_cnt <> 0 Then
                        updstr = updstr + ","
                    End If
                    written_cnt += 1
                    updstr = updstr + "[" + column.C_COLUMN_NAME + "]"
                    updstr = updstr + Space(1)
                    updstr = updstr + (column.C_TYPE_NAME)
                    ' A size is added only when size_spec is 1, and decimal digits only for class
                    ' 1 with a nonzero digit count.
                    If DBd_type.size_spec = 1 Then
                        updstr = updstr + "("
                        updstr = updstr + (column.C_COLUMN_SIZE).ToString
                        If DBd_type.type_class = 1 And column.C_DECIMAL_DIGITS <> 0 Then
                            updstr = updstr + "," + column.C_DECIMAL_DIGITS.ToString
                        End If
                        updstr = updstr + ")"
                    End If
                    updstr = updstr + ControlChars.Quote
                End If
            Next
        End If
        If m_indexlist.Count > 0 Then
            Dim index As dblib.dbbase.DB_index
            Dim pk_columncnt As Integer
            Dim pk_constraints_flag As Boolean
            Dim pk_constraints_end_flag As Boolean
            pk_columncnt = 0
            pk_constraints_flag = False
            pk_constraints_end_flag = False
            For i1 = 0 To m_indexlist.Count - 1
                index = m_indexlist(i1)
                If index.I_NON_UNIQUE = 0 Then
                    pk_constraints_flag = True
                    ' The constraint opens at the first key entry. Its two closing parentheses,
                    ' for the constraint and the column list, are added at the first non-key entry
                    ' or after the loop. This closing step assumes the key entries come first in
                    ' m_indexlist.
                    If pk_columncnt = 0 Then
                        updstr = updstr + vbCrLf
                        updstr = updstr + "sql = sql & " + ControlChars.Quote
                        updstr = updstr + ","
                        updstr = updstr + "CONSTRAINT [" + m_tablename + "_PK] PRIMARY KEY ("
                    End If
                    ' A column of several unique entries stands once in the key.
                    If first_unique_column(m_indexlist, i1) Then
                        If pk_columncnt > 0 Then
                            updstr = updstr + ","
                        End If
                        updstr = updstr + "[" + index.I_COLUMN_NAME + "]"
                        pk_columncnt = pk_columncnt + 1
                    End If
                Else
                    ' Runs once, at the first non-key entry. With a key, the two parentheses close
                    ' the constraint and the table; without one, a separate line closes only the
                    ' column list.
                    If pk_constraints_end_flag = False Then
                        If pk_constraints_flag = True Then
                            updstr = updstr + ")"
                            updstr = updstr + ")" + ControlChars.Quote
                        Else
                            updstr = updstr + vbCrLf + "sql = sql & " + ControlChars.Quote + ")" + ControlChars.Quote
                        End If
                        updstr = updstr + vbCrLf
                        pk_constraints_end_flag = True
                    End If
                    updstr = updstr + vbCrLf
                    ' Each index is a fresh sql = assignment, so the text holds several statements
                    ' to run in turn, e.g. sql = "CREATE INDEX [IDX_Name] On T ([Name])". The
                    ' table name is bare here.
                    updstr = updstr + "sql = " + ControlChars.Quote
                    updstr = updstr + "CREATE INDEX [IDX_" + index.I_COLUMN_NAME + "] On " + m_tablename + " ([" + index.I_COLUMN_NAME + "])"
                    updstr = updstr + ControlChars.Quote
                    updstr = updstr + vbCrLf
                End If
            Next
            ' Closes the constraint when every index entry was a key entry.
            If pk_constraints_flag = True And pk_constraints_end_flag = False Then
                updstr = updstr + ")"
                updstr = updstr + ")" + ControlChars.Quote
                updstr = updstr + vbCrLf
                pk_constraints_end_flag = True
            End If
        Else
            ' With no index entries, only the column list is closed.
            updstr = updstr + vbCrLf + "sql = sql & " + ControlChars.Quote + ")" + ControlChars.Quote
        End If

        updstr = updstr + vbCrLf
        m_SQLCREATE = updstr

    End Sub

    ''' <summary>
    ''' Builds VB statements that assemble an INSERT of all class-nonzero columns from a variable
    ''' named oneline, using the same type mapping as Set_SQLCREATE. Example for Id (class 1) and
    ''' Name (class 4): sql = sql &amp; "([Id]", sql = sql &amp; ",[Name])", sql = sql &amp; "
    ''' VALUES ", sql = sql &amp; "(" &amp; oneline.Id.ToString, sql = sql &amp; ",'" &amp;
    ''' oneline.Name &amp; "')".
    ''' </summary>
    Private Sub Set_SQLINSERT()

        Dim updstr As String
        Dim DBd_type As dblib.dbbase.DBd_type
        Dim column As dblib.dbbase.DB_column
        Dim i1 As Integer

        updstr = "sql = " + ControlChars.Quote

        If m_columnlist.Count > 0 Then
            updstr = updstr + "INSERT INTO [" + m_tablename + "] " + ControlChars.Quote
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                If DBd_type.type_class <> 0 Then
                    updstr = updstr + vbCrLf
                    updstr = updstr + "sql = sql & " + ControlChars.Quote
                    ' The opening parenthesis is tied to index 0 and the closing one to the last
                    ' index. The brackets therefore balance when the first and last columns have a
                    ' nonzero class.
                    If i1 = 0 Then
                        updstr = updstr + "("
                    ElseIf i1 <> 0 Then
                        updstr = updstr + ","
                    End If
                    updstr = updstr + "[" + column.C_COLUMN_NAME + "]"
                    If i1 = (m_columnlist.Count - 1) Then
                        updstr = updstr + ")" + ControlChars.Quote
                    Else
                        updstr = updstr + ControlChars.Quote
                    End If
                End If
            Next
            updstr = updstr + vbCrLf
            updstr = updstr + "sql = sql & " + ControlChars.Quote
            updstr = updstr + " VALUES "
            updstr = updstr + ControlChars.Quote
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                If DBd_type.type_class <> 0 Then
                    updstr = updstr + vbCrLf
                    updstr = updstr + "sql = sql & " + ControlChars.Quote
                    If i1 = 0 Then
                        updstr = updstr + "("
                    ElseIf i1 <> 0 Then
                        updstr = updstr + ","
                    End If
                    If DBd_type.type_class = 1 Then
                        updstr = updstr + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + ".ToString"
                        If i1 = (m_columnlist.Count - 1) Then
                            updstr = updstr + " & " + ControlChars.Quote + ")" + ControlChars.Quote
                        End If
                    ElseIf DBd_type.type_class = 2 Then
                        updstr = updstr + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + ".ToString"
                        If i1 = (m_columnlist.Count - 1) Then
                            updstr = updstr + " & " + ControlChars.Quote + ")" + ControlChars.Quote
                        End If
                    ElseIf DBd_type.type_class = 3 Then
                        ' Class 3 goes through ToString before being quoted; class 4 is
                        ' concatenated directly.
                        updstr = updstr + "'" + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        If i1 = (m_columnlist.Count - 1) Then
                            updstr = updstr + ".ToString & " + ControlChars.Quote + "')" + ControlChars.Quote
                        Else
                            updstr = updstr + ".ToString & " + ControlChars.Quote + "'" + ControlChars.Quote
                        End If
                    ElseIf DBd_type.type_class = 4 Then
                        updstr = updstr + "'" + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        If i1 = (m_columnlist.Count - 1) Then
                            updstr = updstr + " & " + ControlChars.Quote + "')" + ControlChars.Quote
                        Else
                            updstr = updstr + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        End If
                    ElseIf DBd_type.type_class = typetype.バイナリデータ Then
                        ' The binary class is written bare through ToString.
                        updstr = updstr + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + ".ToString"
                        If i1 = (m_columnlist.Count - 1) Then
                            updstr = updstr + " & " + ControlChars.Quote + ")" + ControlChars.Quote
                        End If
                    End If
                End If
            Next
        End If
        updstr = updstr + vbCrLf
        m_SQLINSERT = updstr

    End Sub

    ''' <summary>
    ''' Builds VB statements that assemble an UPDATE setting every class-nonzero column from
    ''' oneline. Its WHERE covers the key columns, also compared against oneline and qualified with
    ''' the table name. Example: sql = "UPDATE [T] SET", sql = sql &amp; " [Id] = " &amp;
    ''' oneline.Id.ToString, sql = sql &amp; ",[Name] = '" &amp; oneline.Name &amp; "'", sql = sql
    ''' &amp; " WHERE [T].[Id] = " &amp; oneline.Id.ToString.
    ''' </summary>
    Private Sub Set_SQLUPDATE()

        Dim updstr As String
        Dim DBd_type As dblib.dbbase.DBd_type
        Dim column As dblib.dbbase.DB_column
        Dim i1 As Integer

        updstr = "sql = " + ControlChars.Quote

        If m_columnlist.Count > 0 Then
            updstr = updstr + "UPDATE [" + m_tablename + "] SET" + ControlChars.Quote
            For i1 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i1)
                DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                If DBd_type.type_class <> 0 Then
                    updstr = updstr + vbCrLf
                    updstr = updstr + "sql = sql & " + ControlChars.Quote
                    ' Comma placement follows the loop index, so it presumes the first column has
                    ' a nonzero class.
                    If i1 <> 0 Then
                        updstr = updstr + ","
                    Else
                        updstr = updstr + " "
                    End If
                    updstr = updstr + "["
                    updstr = updstr + column.C_COLUMN_NAME
                    updstr = updstr + "]"
                    updstr = updstr + " = "
                    If DBd_type.type_class = 1 Then
                        updstr = updstr + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + ".ToString"
                    ElseIf DBd_type.type_class = 2 Then
                        updstr = updstr + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + ".ToString"
                    ElseIf DBd_type.type_class = 3 Then
                        updstr = updstr + "'" + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + ".ToString & " + ControlChars.Quote + "'" + ControlChars.Quote
                    ElseIf DBd_type.type_class = 4 Then
                        updstr = updstr + "'" + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                    ElseIf DBd_type.type_class = typetype.バイナリデータ Then
                        updstr = updstr + ControlChars.Quote + " & "
                        updstr = updstr + ControlChars.Quote + ControlChars.Quote + " & "
                        updstr = updstr + "oneline." + column.C_COLUMN_NAME
                        updstr = updstr + ".ToString(x) & " + ControlChars.Quote
                    End If
                End If
            Next
        End If

        If m_indexlist.Count > 0 Then
            Dim index As dblib.dbbase.DB_index
            Dim i2, i3 As Integer

            i2 = 0
            i3 = 0
            For i2 = 0 To m_indexlist.Count - 1
                index = m_indexlist(i2)
                If index.I_NON_UNIQUE = 0 Then
                    column = get_column(index.I_COLUMN_NAME)
                    DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                    ' Key columns of class 0 are left out. i3 counts only the written parts, so
                    ' the first written one gets WHERE.
                    If DBd_type.type_class <> 0 Then
                        updstr = updstr + vbCrLf
                        updstr = updstr + "sql = sql & " + ControlChars.Quote

                        If i3 = 0 Then
                            updstr = updstr + " WHERE "
                        Else
                            updstr = updstr + " AND "
                        End If
                        updstr = updstr + "[" + m_tablename + "].[" + index.I_COLUMN_NAME + "]"
                        updstr = updstr + " = "
                        If DBd_type.type_class = 1 Then
                            updstr = updstr + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString"
                        ElseIf DBd_type.type_class = 2 Then
                            updstr = updstr + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString"
                        ElseIf DBd_type.type_class = 3 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DBd_type.type_class = 4 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DBd_type.type_class = typetype.バイナリデータ Then
                            updstr = updstr + ControlChars.Quote + " & "
                            updstr = updstr + ControlChars.Quote + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString(x) & " + ControlChars.Quote
                        End If
                        i3 = i3 + 1
                    End If
                End If
            Next
        End If

        updstr = updstr + vbCrLf
        m_SQLUPDATE = updstr

    End Sub

    ''' <summary>
    ''' Builds VB statements for a SELECT of every class-nonzero column, qualified as [T].[col],
    ''' FROM [T], with a WHERE over the key columns compared against oneline. Example: sql =
    ''' "SELECT", sql = sql &amp; " [T].[Id]", sql = sql &amp; ",[T].[Name]", sql = sql &amp; " FROM
    ''' [T]", sql = sql &amp; " WHERE [T].[Id] = " &amp; oneline.Id.ToString.
    ''' </summary>
    Private Sub Set_SQLSELECT()

        Dim updstr As String
        Dim column As dblib.dbbase.DB_column
        Dim DBd_type As dblib.dbbase.DBd_type
        Dim i4, cnt As Integer

        updstr = "sql = " + ControlChars.Quote
        If m_columnlist.Count > 0 Then
            updstr = updstr + "SELECT" + ControlChars.Quote
            cnt = 0
            For i4 = 0 To m_columnlist.Count - 1
                column = m_columnlist(i4)
                DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                If DBd_type.type_class <> 0 Then
                    updstr = updstr + vbCrLf
                    ' cnt counts written columns, so only the first gets the leading space.
                    If cnt = 0 Then
                        updstr = updstr + "sql = sql & " + ControlChars.Quote + " "
                    Else
                        updstr = updstr + "sql = sql & " + ControlChars.Quote + ","
                    End If
                    updstr = updstr + "[" + m_tablename + "]" + ".["
                    updstr = updstr + column.C_COLUMN_NAME
                    updstr = updstr + "]" + ControlChars.Quote
                    cnt = cnt + 1
                End If
            Next
        End If
        ' The FROM line is written even when the column list is empty.
        updstr = updstr + vbCrLf
        updstr = updstr + "sql = sql & " + ControlChars.Quote
        updstr = updstr + " FROM [" + m_tablename + "]" + ControlChars.Quote

        If m_indexlist.Count > 0 Then
            Dim index As dblib.dbbase.DB_index

            cnt = 0
            For i4 = 0 To m_indexlist.Count - 1
                index = m_indexlist(i4)
                If index.I_NON_UNIQUE = 0 Then
                    column = get_column(index.I_COLUMN_NAME)
                    DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                    If DBd_type.type_class <> 0 Then
                        updstr = updstr + vbCrLf
                        updstr = updstr + "sql = sql & " + ControlChars.Quote

                        If cnt = 0 Then
                            updstr = updstr + " WHERE "
                        Else
                            updstr = updstr + " AND "
                        End If
                        updstr = updstr + "[" + m_tablename + "].[" + index.I_COLUMN_NAME + "]"
                        updstr = updstr + " = "
                        If DBd_type.type_class = 1 Then
                            updstr = updstr + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString"
                        ElseIf DBd_type.type_class = 2 Then
                            updstr = updstr + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString"
                        ElseIf DBd_type.type_class = 3 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DBd_type.type_class = 4 Then
                            updstr = updstr + "'" + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + " & " + ControlChars.Quote + "'" + ControlChars.Quote
                        ElseIf DBd_type.type_class = typetype.バイナリデータ Then
                            updstr = updstr + ControlChars.Quote + " & "
                            updstr = updstr + ControlChars.Quote + ControlChars.Quote + " & "
                            updstr = updstr + "oneline." + column.C_COLUMN_NAME
                            updstr = updstr + ".ToString(x) & " + ControlChars.Quote
                        End If
                        cnt = cnt + 1
                    End If
                End If
            Next
        End If

        updstr = updstr + vbCrLf

        m_SQLSELECT = updstr
    End Sub

    ''' <summary>
    ''' Exports the rows of m_tablename to the CSV file at m_data.Filepath. It selects all
    ''' class-nonzero columns, applies m_data.SQLWHERE and orders by the key columns. It then writes
    ''' a header of field names followed by one line per row.
    ''' </summary>
    Sub csvtextoutput()

        Dim SQL As String
        Dim index As dblib.dbbase.DB_index
        Dim column As dblib.dbbase.DB_column
        Dim DBd_type As dblib.dbbase.DBd_type
        Dim dbreader As OdbcDataReader
        Dim i1 As Integer
        Dim cnt As Integer
        Dim sepchar As Boolean
        Dim s_enc As System.Text.Encoding
        Dim s_writer As StreamWriter
        Dim outstr As String

        cnt = 0
        SQL = "SELECT"
        For i1 = 0 To m_columnlist.Count - 1
            column = m_columnlist(i1)
            DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
            If DBd_type.type_class <> 0 Then
                If cnt = 0 Then
                    SQL = SQL + " "
                Else
                    SQL = SQL + ","
                End If
                SQL = SQL + "[" + m_tablename + "]" + ".["
                SQL = SQL + column.C_COLUMN_NAME
                SQL = SQL + "]"
                cnt = cnt + 1
            End If
        Next

        ' Example: columns Id and Name, SQLWHERE Qty > 0 and key Id give SELECT
        ' [T].[Id],[T].[Name] FROM [T] WHERE Qty > 0 ORDER BY [Id]. SQLWHERE is pasted as typed.
        SQL = SQL + " FROM [" + m_tablename + "]"
        If m_data.SQLWHERE <> "" Then
            SQL = SQL + " WHERE " + m_data.SQLWHERE
        End If

        sepchar = False
        cnt = 0
        For i1 = 0 To m_indexlist.Count - 1
            index = m_indexlist(i1)
            ' A column of several unique entries is written once, at its first entry.
            If first_unique_column(m_indexlist, i1) Then
                ' sepchar makes ORDER BY appear once, and cnt puts commas between later keys.
                If sepchar = False Then
                    SQL = SQL + " ORDER BY "
                End If
                If cnt > 0 Then
                    SQL = SQL + ","
                End If
                SQL = SQL + "[" + index.I_COLUMN_NAME + "]"
                cnt = cnt + 1
                sepchar = True
            End If
        Next

        s_enc = System.Text.Encoding.Default
        ' The file is created, replacing any old content, before the connection is opened, so a
        ' failed open leaves it truncated.
        s_writer = New StreamWriter(m_data.Filepath, False, s_enc)

        If dblib.dbbase.DBopen(m_dbcn, m_DB.connectstr, False, "") = True Then
            dbreader = dblib.dbbase.DBread(m_dbcn, SQL, False)
            If (dbreader Is Nothing) = False Then
                outstr = ""
                ' The header uses the reader's field names, unquoted.
                If dbreader.FieldCount > 0 Then
                    For i1 = 0 To dbreader.FieldCount - 1
                        If i1 <> 0 Then
                            outstr = outstr + ","
                        End If
                        outstr = outstr + dbreader.GetName(i1)
                    Next
                    s_writer.WriteLine(outstr)
                End If
                Do While dbreader.Read
                    outstr = ""
                    For i1 = 0 To dbreader.FieldCount - 1
                        If i1 <> 0 Then
                            outstr = outstr + ","
                        End If
                        column = get_column((dbreader.GetName(i1)))
                        DBd_type = dblib.dbbase.get_DB_データ型(m_DB.database, column.C_TYPE_NAME)
                        ' Non-NULL values are written by class. Class 3 is quoted as ToString, and
                        ' class 4 is quoted after cnvcsvtext. A binary-class byte array becomes 0x
                        ' plus hex digits: bytes 1A and FF give 0x1AFF, because BitConverter
                        ' writes 1A-FF and the dashes are removed. Anything else is written bare
                        ' through ToString.
                        If (dbreader.GetValue(i1) Is DBNull.Value) = False Then
                            If DBd_type.type_class = 3 Then       '日付
                                outstr = outstr + ControlChars.Quote + dbreader.GetValue(i1).ToString + ControlChars.Quote
                            ElseIf DBd_type.type_class = 4 Then   '文字
                                outstr = outstr + ControlChars.Quote + cnvcsvtext(dbreader.GetValue(i1).ToString) + ControlChars.Quote
                            ElseIf DBd_type.type_class = typetype.バイナリデータ AndAlso TypeOf dbreader.GetValue(i1) Is Byte() Then   '16進法
                                outstr = outstr + "0x" + BitConverter.ToString(CType(dbreader.GetValue(i1), Byte())).Replace("-", "")
                            Else
                                outstr = outstr + dbreader.GetValue(i1).ToString
                            End If
                        Else
                            ' NULLs get 0 (class 1), FALSE (class 2), two double quotes (classes 3
                            ' and 4) or 0x00 (binary). Other classes leave the field empty.
                            If DBd_type.type_class = 1 Then     '数値
                                outstr = outstr + "0"
                            ElseIf DBd_type.type_class = 2 Then     '論理値
                                outstr = outstr + "FALSE"
                            ElseIf DBd_type.type_class = 3 Or DBd_type.type_class = 4 Then    '日付と文字列
                                outstr = outstr + ControlChars.Quote + ControlChars.Quote
                            ElseIf DBd_type.type_class = typetype.バイナリデータ Then '16進法
                                outstr = outstr + "0x00"
                            End If
                        End If

                    Next
                    s_writer.WriteLine(outstr)
                    ' Set for each row written, so it stays False when the query returned no rows.
                    m_data.CSV_output = True
                Loop
                dbreader.Close()
                dbreader = Nothing
            End If
            m_dbcn.Close()
        End If
        ' The file is closed on every path through the method.
        s_writer.Close()

    End Sub

    ''' <summary>
    ''' Loads the CSV at m_data.Filepath into m_tablename. The first row names the fields; fields
    ''' matching a known column are written and others are ignored. For each data row the table is
    ''' probed by the key values, then an UPDATE runs when the row exists or an INSERT when it does
    ''' not. The connection is opened and closed once per data row.
    ''' </summary>
    Sub csvtextinput()
        Dim index As dblib.dbbase.DB_index
        Dim pklist(m_indexlist.Count - 1) As String
        Dim cnt, i3, i4 As Integer
        ' There is room for column count + 1001 fields per row; a wider CSV row overflows these
        ' arrays.
        Dim itemname(m_columnlist.Count + 1000) As String
        Dim itemvalue(m_columnlist.Count + 1000) As String
        Dim updatetarget(m_columnlist.Count + 1000) As Integer
        Dim oneline_counter As Integer
        Dim written_cnt As Integer

        Dim s_enc As System.Text.Encoding
        Dim ftp As Microsoft.VisualBasic.FileIO.TextFieldParser

        s_enc = get_textfile_encoding(m_data.Filepath)
        ftp = New Microsoft.VisualBasic.FileIO.TextFieldParser(m_data.Filepath, s_enc)

        cnt = 0
        If m_indexlist.Count > 0 Then
            For i3 = 0 To m_indexlist.Count - 1
                index = m_indexlist(i3)
                If index.I_NON_UNIQUE = 0 Then
                    cnt = cnt + 1
                    pklist(cnt - 1) = index.I_COLUMN_NAME
                End If
            Next
        End If

        ' Without any key entry, the file is closed and nothing is read.
        If cnt = 0 Then
            MsgBox("テーブルのプライマリキーが未定義のため処理できません")
            ftp.Close()
            Exit Sub
        End If

        oneline_counter = 0

        ftp.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
        ftp.SetDelimiters(",")
        Do Until ftp.EndOfData
            oneline_counter = oneline_counter + 1
            Dim currentRow As String()
            Dim colcounter As Integer
            Dim pkcounter As Boolean
            currentRow = ftp.ReadFields()
            ' The header sets itemname and updatetarget per position; updatetarget 1 marks a name
            ' found in m_columnlist.
            If oneline_counter = 1 Then
                For i3 = 0 To currentRow.Length - 1
                    itemname(i3) = currentRow(i3)
                    updatetarget(i3) = 0
                    If dblib.dbbase.get_column_index(m_columnlist, itemname(i3)) > -1 Then
                        updatetarget(i3) = 1
                    End If
                Next

                pkcounter = True
                ' Every key column must occur in the header. For example, keys A and B with header
                ' A,Name stop the import before any row is written.
                For i3 = 0 To cnt - 1
                    colcounter = 0
                    For i4 = 0 To currentRow.Length - 1
                        If pklist(i3) = itemname(i4) Then
                            colcounter = colcounter + 1
                        End If
                    Next
                    If colcounter = 0 Then
                        pkcounter = False
                        Exit For
                    End If
                Next
                If pkcounter = False Then
                    MsgBox("テキストデータにプライマリキーが無いため処理できません")
                    ftp.Close()
                    Exit Sub
                End If
            End If

            If oneline_counter > 1 Then
                Dim SQL_where As String
                For i4 = 0 To currentRow.Length - 1
                    ' Single quotes are doubled in every value for use inside '...': O'Brien
                    ' becomes O''Brien.
                    itemvalue(i4) = currentRow(i4).Replace("'", "''")
                Next
                Dim dbcolumn As dblib.dbbase.DB_column
                Dim framework_type As dblib.dbbase.d_type
                Dim DB_type As dblib.dbbase.DBd_type
                Dim updsql As String
                Dim dbreader As OdbcDataReader

                ' Probe example: keys Id (class 1) and Code (class 4) with row values 5 and x give
                ' SELECT TOP 1 * FROM [T] WHERE [Id] = 5 AND [Code] = 'x'.
                SQL_where = "SELECT TOP 1 * FROM [" + m_tablename + "] WHERE "
                For i3 = 0 To cnt - 1
                    If i3 > 0 Then
                        SQL_where = SQL_where + " AND "
                    End If
                    SQL_where = SQL_where + "[" + pklist(i3) + "] = "
                    dbcolumn = get_column(pklist(i3))
                    DB_type = dblib.dbbase.get_DB_データ型(m_DB.database, dbcolumn.C_TYPE_NAME)
                    ' The class is found in two steps, from database type to framework type name
                    ' to framework class. nulliteminit, by contrast, uses the database class
                    ' directly.
                    framework_type = dblib.dbbase.get_data_type(DB_type.Framework型)
                    ' Classes 3 and 4 are quoted here, since csv_sqlvalue returns them unchanged.
                    If framework_type.type_class = 3 Or framework_type.type_class = 4 Then
                        SQL_where = SQL_where + "'"
                    End If
                    '文字列は配列値を
                    For i4 = 0 To currentRow.Length - 1
                        ' If a key column appears twice in the header, the first occurrence
                        ' supplies the value.
                        If itemname(i4) = pklist(i3) Then
                            If framework_type.type_class = typetype.バイナリデータ Then
                                SQL_where = SQL_where + ""
                            End If
                            SQL_where = SQL_where + csv_sqlvalue(itemvalue(i4), framework_type.type_class)
                            Exit For
                        End If
                    Next
                    If framework_type.type_class = 3 Or framework_type.type_class = 4 Then
                        SQL_where = SQL_where + "'"
                    End If
                Next
                ' A failed open ends the import; rows already processed stay written.
                If dblib.dbbase.DBopen(m_dbcn, m_DB.connectstr, False, "") = False Then
                    MsgBox("データベースに接続出来ないため処理できません")
                    ftp.Close()
                    Exit Sub
                End If
                ' When DBoneread returns Nothing, nothing is executed for this row.
                dbreader = dblib.dbbase.DBoneread(m_dbcn, SQL_where, False)
                If (dbreader Is Nothing) = False Then
                    If dbreader.Read = True Then
                        ' For an existing row, every marked field is set, key fields included, and
                        ' the WHERE repeats the same key values. Example: header Id,Name,Memo,
                        ' where Memo is not a column, and row 5,Bob,x give UPDATE [T] SET [Id] =
                        ' 5,[Name] = 'Bob' WHERE [Id] = 5.
                        SQL_where = "UPDATE [" + m_tablename + "] SET"
                        written_cnt = 0
                        For i4 = 0 To currentRow.Length - 1
                            If updatetarget(i4) = 1 Then
                                If written_cnt = 0 Then
                                    SQL_where = SQL_where + " "
                                Else
                                    SQL_where = SQL_where + ","
                                End If
                                written_cnt += 1
                                SQL_where = SQL_where + "[" + itemname(i4) + "] = "
                                dbcolumn = get_column(itemname(i4))
                                DB_type = dblib.dbbase.get_DB_データ型(m_DB.database, dbcolumn.C_TYPE_NAME)
                                framework_type = dblib.dbbase.get_data_type(DB_type.Framework型)
                                If framework_type.type_class = 3 Or framework_type.type_class = 4 Then
                                    SQL_where = SQL_where + "'"
                                End If
                                SQL_where = SQL_where + csv_sqlvalue(itemvalue(i4), framework_type.type_class)
                                If framework_type.type_class = 3 Or framework_type.type_class = 4 Then
                                    SQL_where = SQL_where + "'"
                                End If
                            End If
                        Next
                        SQL_where = SQL_where + " WHERE "
                        For i3 = 0 To cnt - 1
                            If i3 > 0 Then
                                SQL_where = SQL_where + " AND "
                            End If
                            SQL_where = SQL_where + "[" + pklist(i3) + "] = "
                            dbcolumn = get_column(pklist(i3))
                            DB_type = dblib.dbbase.get_DB_データ型(m_DB.database, dbcolumn.C_TYPE_NAME)
                            framework_type = dblib.dbbase.get_data_type(DB_type.Framework型)
                            If framework_type.type_class = 3 Or framework_type.type_class = 4 Then
                                SQL_where = SQL_where + "'"
                            End If
                            For i4 = 0 To currentRow.Length - 1
                                If itemname(i4) = pklist(i3) Then
                                    SQL_where = SQL_where + csv_sqlvalue(itemvalue(i4), framework_type.type_class)
                                    Exit For
                                End If
                            Next
                            If framework_type.type_class = 3 Or framework_type.type_class = 4 Then
                                SQL_where = SQL_where + "'"
                            End If
                        Next
                    Else
                        ' For a missing row, columns and values are built in parallel, columns
                        ' into SQL_where and values into updsql, then joined. The same example
                        ' gives INSERT INTO [T] ([Id],[Name]) VALUES (5,'Bob').
                        SQL_where = "INSERT INTO [" + m_tablename + "] ("
                        updsql = ") VALUES ("
                        written_cnt = 0
                        For i4 = 0 To currentRow.Length - 1
                            If updatetarget(i4) = 1 Then
                                If written_cnt = 0 Then
                                    SQL_where = SQL_where + "["
                                Else
                                    SQL_where = SQL_where + ",["
                                End If
                                SQL_where = SQL_where + itemname(i4) + "]"
                                If written_cnt > 0 Then
                                    updsql = updsql + ","
                                End If
                                written_cnt += 1
                                dbcolumn = get_column(itemname(i4))
                                DB_type = dblib.dbbase.get_DB_データ型(m_DB.database, dbcolumn.C_TYPE_NAME)
                                framework_type = dblib.dbbase.get_data_type(DB_type.Framework型)
                                If Not (framework_type.type_class = 3 Or framework_type.type_class = 4) Then
                                    If framework_type.type_class = typetype.バイナリデータ Then
                                        updsql = updsql + ""
                                    End If
                                Else
                                    updsql = updsql + "'"
                                End If
                                updsql = updsql + csv_sqlvalue(itemvalue(i4), framework_type.type_class)
                                If framework_type.type_class = 3 Or framework_type.type_class = 4 Then
                                    updsql = updsql + "'"
                                End If
                            End If
                        Next
                        SQL_where = SQL_where + updsql + ")"
                    End If
                    ' The reader is closed before executing because the statement runs on the same
                    ' connection.
                    dbreader.Close()
                    dbreader = Nothing
                    ' The result is not checked, and the import continues with the next row.
                    dblib.dbbase.DBexcute(m_dbcn, SQL_where, False)
                End If
                m_dbcn.Close()
            End If
        Loop
        ftp.Close()

    End Sub

    ''' <summary>
    ''' Turns a CSV text into an SQL literal for a column of the given class. Classes 3 and 4 are
    ''' returned as they are, since the caller adds the quotes. Otherwise the text stays bare when
    ''' it parses as a decimal under invariant culture with Float style (5, -2.5, 1.5E3), as a
    ''' Boolean (True, false), or as 0x followed only by hex digits (0x1AFF). Anything else is
    ''' wrapped in single quotes: 1,000 becomes '1,000' and 0xZ1 becomes '0xZ1'.
    ''' </summary>
    Private Function csv_sqlvalue(ByVal value As String, ByVal type_class As Integer) As String
        Dim d As Decimal
        Dim b As Boolean
        Dim i1 As Integer
        If type_class = 3 Or type_class = 4 Then
            Return value
        End If
        If Decimal.TryParse(value, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, d) Then
            Return value
        End If
        If Boolean.TryParse(value, b) Then
            Return value
        End If
        ' Requiring a length over 2 rules out a bare 0x, which then falls through and is quoted.
        If value.Length > 2 AndAlso value.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
            For i1 = 2 To value.Length - 1
                If Uri.IsHexDigit(value(i1)) = False Then
                    Return "'" + value + "'"
                End If
            Next
            Return value
        End If
        Return "'" + value + "'"
    End Function

    ''' <summary>
    ''' Deletes the rows of m_tablename matching m_data.SQLWHERE, or every row when no filter is
    ''' set. For example, SQLWHERE Qty = 0 gives DELETE FROM [T] WHERE Qty = 0; the filter is pasted
    ''' as typed.
    ''' </summary>
    Sub tabledatadelete()

        Dim SQL_where As String

        SQL_where = "DELETE FROM [" + m_tablename + "]"
        If m_data.SQLWHERE <> "" Then
            SQL_where = SQL_where + " WHERE " + m_data.SQLWHERE
        End If
        If dblib.dbbase.DBopen(m_dbcn, m_DB.connectstr, False, "") = False Then
            MsgBox("データベースに接続出来ないため処理できません")
        Else
            dblib.dbbase.DBexcute(m_dbcn, SQL_where, False)
            ' The connection is closed only on the path where it was opened.
            m_dbcn.Close()
        End If

    End Sub

    ''' <summary>
    ''' Ten object slots and a display flag, all reset by Init.
    ''' </summary>
    Public Structure Scrn_status
        Public firstitem As Object          '開始オブジェクト
        Public head_firstitem As Object     '開始オブジェクト
        Public head_lastitem As Object      '終了オブジェクト
        Public line_firstitem As Object     '開始オブジェクト
        Public line_lastitem As Object      '終了オブジェクト
        Public tail_firstitem As Object     '開始オブジェクト
        Public tail_lastitem As Object      '終了オブジェクト
        Public curitem As Object
        Public preitem As Object            '前行オブジェクト
        Public nxtitem As Object            '次行オブジェクト
        Public displaying As Boolean        '表示中

        Public Sub Init()
            firstitem = Nothing           '開始オブジェクト
            head_firstitem = Nothing      '開始オブジェクト
            head_lastitem = Nothing       '終了オブジェクト
            line_firstitem = Nothing      '開始オブジェクト
            line_lastitem = Nothing       '終了オブジェクト
            tail_firstitem = Nothing      '開始オブジェクト
            tail_lastitem = Nothing       '終了オブジェクト
            curitem = Nothing
            preitem = Nothing            '前行オブジェクト
            nxtitem = Nothing            '次行オブジェクト
            displaying = False            '表示中
        End Sub
    End Structure

    ''' <summary>
    ''' Connection settings. database holds a one-letter code that Set_connectstr turns into a
    ''' driver and connect string.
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

        Public Sub Init()
            Me.database = ""
            Me.DBsource = ""
            Me.server_name = ""
            Me.database_name = ""
            Me.userID = ""
            Me.password = ""
            Me.chb_edit = False
            Me.database = ""
            Me.odbc_driver = ""
            Me.connectstr = ""
        End Sub

        ''' <summary>
        ''' Picks the driver for the letter code in database and builds that driver's part of the
        ''' string. It clears the fields that form does not use, so write_config later saves them
        ''' empty, then appends UID and PWD. Example for M with server srv, database db1, user u and
        ''' password p: Driver={...};SERVER=srv;DATABASE=db1;UID=u;PWD=p;.
        ''' </summary>
        Public Sub Set_connectstr()
            If Me.database = "A" Then
                ' The extension comparison is case-sensitive, so .MDB falls to the last branch;
                ' the last two branches set the same driver.
                If IO.Path.GetExtension(Me.DBsource) = ".mdb" Then
                    Me.odbc_driver = "Microsoft Access Driver (*.mdb)"
                ElseIf IO.Path.GetExtension(Me.DBsource) = ".accdb" Then
                    Me.odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                Else
                    Me.odbc_driver = "Microsoft Access Driver (*.mdb, *.accdb)"
                End If
                Me.connectstr = "Driver={" + Me.odbc_driver + "};DBQ=" + Me.DBsource + ";"
                Me.server_name = ""
                Me.database_name = ""
            ElseIf Me.database = "M" Then
                Me.odbc_driver = "MySQL ODBC 5.3 Unicode Driver"
                Me.connectstr = "Driver={" + Me.odbc_driver + "};SERVER=" + Me.server_name + ";DATABASE=" + Me.database_name + ";"
                Me.DBsource = ""
            ElseIf Me.database = "O" Then
                Me.odbc_driver = "Oracle in instantclient_**_*"
                Me.connectstr = "Driver={" + Me.odbc_driver + "};DBQ=" + Me.DBsource + ";"
                Me.server_name = ""
                Me.database_name = ""
            ElseIf Me.database = "P" Then
                Me.odbc_driver = "PostgreSQL Unicode"
                Me.connectstr = "Driver={" + Me.odbc_driver + "};SERVER=" + Me.server_name + ";DATABASE=" + Me.database_name + ";"
                Me.DBsource = ""
            ElseIf Me.database = "S" Then
                Me.odbc_driver = "SQL Server"
                Me.connectstr = "Driver={" + Me.odbc_driver + "};SERVER=" + Me.server_name + ";DATABASE=" + Me.database_name + ";"
                Me.DBsource = ""
            Else
                Me.connectstr = "Driver={" + Me.odbc_driver + "};"
                If Me.DBsource <> "" Then
                    Me.connectstr = Me.connectstr + "DBQ=" + Me.DBsource + ";"
                End If
                If Me.server_name <> "" Then
                    Me.connectstr = Me.connectstr + "SERVER=" + Me.server_name + ";"
                End If
                If Me.database_name <> "" Then
                    Me.connectstr = Me.connectstr + "DATABASE=" + Me.database_name + ";"
                End If
            End If
            ' UID and PWD are appended for every code, even when empty; source_connectstr later
            ' blanks PWD for generated code.
            Me.connectstr = Me.connectstr + "UID=" + Me.userID + ";PWD=" + Me.password + ";"

        End Sub

    End Structure

    ''' <summary>
    ''' Data-handling options; Init makes rbtn_top100 the default choice.
    ''' </summary>
    Public Structure Scrn_data
        Public rbtn_top100 As Boolean
        Public rbtn_selectall As Boolean
        Public SQLWHERE As String
        Public Filepath As String
        Public data_counter As Integer
        Public CSV_output As Boolean

        Public Sub Init()
            rbtn_top100 = True
            rbtn_selectall = False
            SQLWHERE = ""
            Filepath = ""
            data_counter = 0
            CSV_output = False
        End Sub
    End Structure


End Module
