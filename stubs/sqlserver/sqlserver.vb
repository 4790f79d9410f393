' Stand-in for a SQL Server, not part of the programs: no SQL Server can be had here. This is a
' TCP relay in front of a MariaDB server. It passes the MySQL protocol packets through unchanged,
' except the SQL text of COM_QUERY and COM_STMT_PREPARE packets, where the SQL Server dialect that
' the programs write is rewritten for MariaDB: [name] (with "]]" inside) becomes `name`, and a
' leading SELECT TOP n becomes a trailing LIMIT n. Quoted strings are left alone. The driver's own
' table list query (SQLTables with no catalog) is kept to the current database, as SQL Server's is.
' The MariaDB ODBC driver is registered under the name "SQL Server", so Driver={SQL Server};
' SERVER=<listen address> reaches this relay. Both addresses are settings in App.config.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

Public Module sqlserver
    Private Const COM_QUERY As Byte = &H3
    Private Const COM_STMT_PREPARE As Byte = &H16
    Private Const DRIVER_TABLES As String = "FROM INFORMATION_SCHEMA.TABLES WHERE 1=1 "

    Sub Main()
        Dim listener As New TcpListener(endpoint(System.Configuration.ConfigurationManager.AppSettings("listen")))
        Dim mariadb As IPEndPoint = endpoint(System.Configuration.ConfigurationManager.AppSettings("mariadb"))
        listener.Start()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Threading.Thread(Sub() relay(client, mariadb))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    Private Function endpoint(ByVal address As String) As IPEndPoint
        Dim parts As String() = address.Split(":"c)
        Return New IPEndPoint(IPAddress.Parse(parts(0)), CInt(parts(1)))
    End Function

    Private Sub relay(ByVal client As TcpClient, ByVal mariadb As IPEndPoint)
        Dim server As New TcpClient()
        Try
            server.Connect(mariadb)
            Dim fromserver As New Threading.Thread(Sub() pass(server, client))
            fromserver.IsBackground = True
            fromserver.Start()
            Dim cs As NetworkStream = client.GetStream()
            Dim ss As NetworkStream = server.GetStream()
            Do
                Dim header As Byte() = read_exact(cs, 4)
                If header Is Nothing Then Exit Do
                Dim length As Integer = header(0) Or (CInt(header(1)) << 8) Or (CInt(header(2)) << 16)
                Dim payload As Byte() = read_exact(cs, length)
                If payload Is Nothing Then Exit Do
                ' A command starts a new sequence (id 0); packets of the login exchange do not.
                If header(3) = 0 AndAlso length > 0 AndAlso length < &HFFFFFF AndAlso (payload(0) = COM_QUERY OrElse payload(0) = COM_STMT_PREPARE) Then
                    Dim sql As Byte() = Encoding.UTF8.GetBytes(rewrite(Encoding.UTF8.GetString(payload, 1, length - 1)))
                    length = sql.Length + 1
                    Dim command As Byte = payload(0)
                    payload = New Byte(length - 1) {}
                    payload(0) = command
                    Array.Copy(sql, 0, payload, 1, sql.Length)
                    header = New Byte() {CByte(length And &HFF), CByte((length >> 8) And &HFF), CByte((length >> 16) And &HFF), 0}
                End If
                ss.Write(header, 0, 4)
                ss.Write(payload, 0, length)
            Loop
        Catch ex As Exception
        Finally
            client.Close()
            server.Close()
        End Try
    End Sub

    Private Sub pass(ByVal source As TcpClient, ByVal target As TcpClient)
        Dim buffer(65535) As Byte
        Try
            Dim n As Integer = source.GetStream().Read(buffer, 0, buffer.Length)
            Do While n > 0
                target.GetStream().Write(buffer, 0, n)
                n = source.GetStream().Read(buffer, 0, buffer.Length)
            Loop
        Catch ex As Exception
        Finally
            source.Close()
            target.Close()
        End Try
    End Sub

    Private Function read_exact(ByVal stream As NetworkStream, ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim done As Integer = 0
        Do While done < count
            Dim n As Integer = stream.Read(data, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        Loop
        Return data
    End Function

    ''' <summary>
    ''' SQL Server dialect to MariaDB: [a]]b] to `a]b`, SELECT TOP n ... to SELECT ... LIMIT n.
    ''' </summary>
    Public Function rewrite(ByVal sql As String) As String
        Dim result As New StringBuilder()
        Dim i As Integer = 0
        Do While i < sql.Length
            Dim c As Char = sql(i)
            Dim j As Integer = i + 1
            If c = "'"c OrElse c = """"c Then
                Do While j < sql.Length
                    If sql(j) = "\"c Then
                        j += 1
                    ElseIf sql(j) = c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                            j += 1
                        Else
                            Exit Do
                        End If
                    End If
                    j += 1
                Loop
                result.Append(sql, i, Math.Min(j + 1, sql.Length) - i)
            ElseIf c = "["c Then
                Dim name As New StringBuilder()
                Do While j < sql.Length
                    If sql(j) = "]"c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = "]"c Then
                            j += 1
                        Else
                            Exit Do
                        End If
                    End If
                    name.Append(sql(j))
                    j += 1
                Loop
                result.Append("`").Append(name.ToString().Replace("`", "``")).Append("`")
            Else
                result.Append(c)
                j = i
            End If
            i = j + 1
        Loop
        Dim text As String = result.ToString()
        Dim top As Match = Regex.Match(text, "^\s*SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
        If top.Success Then
            text = "SELECT " & text.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
        End If
        If text.Contains(DRIVER_TABLES) AndAlso Not text.Contains(" AND TABLE_SCHEMA LIKE ") Then
            text = text.Replace(DRIVER_TABLES, DRIVER_TABLES & "AND TABLE_SCHEMA=DATABASE() ")
        End If
        Return text
    End Function
End Module
