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
End Module
