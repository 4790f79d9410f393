' Test helpers: the programs' settings folder, and tables set up on the test databases through
' the SQL Server stand-in (scripts/setup-hosts.sh starts it and creates testdb1/testdb2).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestHost
    Public Const S1 As String = "Driver={SQL Server};SERVER=127.0.0.2;DATABASE=testdb1;UID=test1;PWD=test1;"
    Public Const S2 As String = "Driver={SQL Server};SERVER=127.0.0.2;DATABASE=testdb2;UID=test2;PWD=test2;"

    ''' <summary>
    ''' Points gplib at a fresh folder, as start_program does for the program itself.
    ''' </summary>
    Public Sub use_folder(ByVal prog_name As String)
        gplib.gpbase.cur_path = IO.Path.Combine(IO.Path.GetTempPath(), "dbtools-tests", prog_name)
        IO.Directory.CreateDirectory(gplib.gpbase.cur_path)
        gplib.gpbase.prog_name = prog_name
        gplib.gpbase.man_path = gplib.gpbase.cur_path
    End Sub

    ''' <summary>
    ''' Runs MariaDB statements on a test database (through the stand-in, so [name] works).
    ''' </summary>
    Public Sub exec(ByVal connectstr As String, ByVal ParamArray sqls As String())
        Using cn As New OdbcConnection(connectstr)
            cn.Open()
            For Each sql As String In sqls
                Using cmd As New OdbcCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function scalar(ByVal connectstr As String, ByVal sql As String) As Object
        Using cn As New OdbcConnection(connectstr)
            cn.Open()
            Using cmd As New OdbcCommand(sql, cn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Drops every table of the database behind connectstr.
    ''' </summary>
    Public Sub empty_database(ByVal connectstr As String)
        Dim names As New List(Of String)
        Using cn As New OdbcConnection(connectstr)
            cn.Open()
            Using cmd As New OdbcCommand("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA = DATABASE()", cn)
                Using rd As OdbcDataReader = cmd.ExecuteReader()
                    Do While rd.Read()
                        names.Add(rd.GetString(0))
                    Loop
                End Using
            End Using
        End Using
        For Each name As String In names
            exec(connectstr, "DROP TABLE [" & name & "]")
        Next
    End Sub

    ''' <summary>
    ''' The focused control inside nested containers.
    ''' </summary>
    Public Function focused(ByVal form As ContainerControl) As Control
        Dim active As Control = form.ActiveControl
        Do While TypeOf active Is ContainerControl
            active = DirectCast(active, ContainerControl).ActiveControl
        Loop
        Return active
    End Function

    ''' <summary>
    ''' Raises a protected event method of a control, as the user's key or click would.
    ''' </summary>
    Public Sub raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, New Object() {args})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs action while answering each modal dialog it opens (message boxes, file dialogs) with
    ''' the dialog's default button, as a person pressing Enter would. Returns the dialogs' count.
    ''' </summary>
    Public Function answer_dialogs(ByVal action As Action) As Integer
        Dim answered As Integer = 0
        Dim ticker As New Timer With {.Interval = 200}
        AddHandler ticker.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(d) d.Modal AndAlso d.AcceptButton IsNot Nothing)
                                    If dialog IsNot Nothing Then
                                        answered += 1
                                        dialog.BeginInvoke(New Action(AddressOf DirectCast(dialog.AcceptButton, Button).PerformClick))
                                    End If
                                End Sub
        ticker.Start()
        Try
            action()
        Finally
            ticker.Stop()
            ticker.Dispose()
        End Try
        Return answered
    End Function

    ''' <summary>
    ''' Types text into a field and leaves it, so that its Validating handler runs.
    ''' </summary>
    Public Sub enter_text(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        raise(box, "OnValidating", New ComponentModel.CancelEventArgs())
    End Sub

    ''' <summary>
    ''' Selects the row of a table list whose TABLE_NAME column (SubItems(3)) holds name.
    ''' </summary>
    Public Sub select_table(ByVal list As ListView, ByVal name As String)
        list.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = name).Selected = True
        Application.DoEvents()
    End Sub

    Public Function column_texts(ByVal list As ListView, ByVal column As Integer) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(column).Text).ToArray()
    End Function

    ''' <summary>
    ''' Clicks a button or radio button as a person would: its tab page is brought to the front first.
    ''' </summary>
    Public Sub click(ByVal target As ButtonBase)
        Dim parent As Control = target.Parent
        Do While parent IsNot Nothing
            If TypeOf parent Is TabPage Then
                DirectCast(parent.Parent, TabControl).SelectedTab = DirectCast(parent, TabPage)
                Application.DoEvents()
            End If
            parent = parent.Parent
        Loop
        If TypeOf target Is Button Then
            DirectCast(target, Button).PerformClick()
        Else
            DirectCast(target, RadioButton).PerformClick()
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The rows of a two-column query as "a,b;a,b;".
    ''' </summary>
    Public Function query_text(ByVal connectstr As String, ByVal sql As String) As String
        Dim text As New System.Text.StringBuilder()
        Using cn As New OdbcConnection(connectstr)
            cn.Open()
            Using rd As OdbcDataReader = New OdbcCommand(sql, cn).ExecuteReader()
                Do While rd.Read()
                    text.Append(rd.GetValue(0)).Append(",").Append(rd.GetValue(1)).Append(";")
                Loop
            End Using
        End Using
        Return text.ToString()
    End Function

    ''' <summary>
    ''' A table's index columns as "column,index;" and its columns as "name type;", in name order.
    ''' </summary>
    Public Function key_columns(ByVal connectstr As String, ByVal table As String) As String
        Return query_text(connectstr, "SELECT COLUMN_NAME, INDEX_NAME FROM INFORMATION_SCHEMA.STATISTICS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = '" & table & "' ORDER BY COLUMN_NAME")
    End Function

    Public Function column_types(ByVal connectstr As String, ByVal table As String) As String
        Return query_text(connectstr, "SELECT CONCAT(COLUMN_NAME, ' ', COLUMN_TYPE), '' FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = '" & table & "' ORDER BY COLUMN_NAME").Replace(",;", ";")
    End Function

    ''' <summary>
    ''' Types one side's definition for the stand-in: server, database, login and password.
    ''' </summary>
    Public Sub define(ByVal server As TextBox, ByVal database As TextBox, ByVal user As TextBox, ByVal password As TextBox, ByVal name As String, ByVal login As String)
        enter_text(server, "127.0.0.2")
        enter_text(database, name)
        enter_text(user, login)
        enter_text(password, login)
    End Sub

    ''' <summary>
    ''' The SQL statements of a generated VB text: each sql = "..." line starts one, each
    ''' sql = sql & "..." line adds to it.
    ''' </summary>
    Public Function vb_sql(ByVal text As String) As String()
        Dim sqls As New List(Of String)
        For Each line As String In text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim part As String = line.Substring(line.IndexOf(Chr(34)) + 1).TrimEnd(Chr(34))
            If line.StartsWith("sql = sql & ") Then sqls(sqls.Count - 1) &= part Else sqls.Add(part)
        Next
        Return sqls.ToArray()
    End Function

    ''' <summary>
    ''' The text of the program's settings file (<prog_name>.cnfg).
    ''' </summary>
    Public Function saved_settings() As String
        Return IO.File.ReadAllText(IO.Path.Combine(gplib.gpbase.cur_path, gplib.gpbase.prog_name & ".cnfg"))
    End Function

    ''' <summary>
    ''' The TABLE_NAME of the checked rows of a table list, in name order.
    ''' </summary>
    Public Function checked_names(ByVal list As ListView) As String()
        Return list.CheckedItems.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text).OrderBy(Function(n) n).ToArray()
    End Function
End Module
