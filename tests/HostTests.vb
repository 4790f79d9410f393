' The database hosts, reached with the connection strings that the programs build: each kind
' connects through dblib, lists its tables and reads a table's columns.
Imports dblib.dbbase

Public Class HostTests
    ''' <summary>
    ''' Builds the connection string the same way the programs do: a fresh Scrn_DB is set up with
    ''' Init, given the kind, the server and fixed test credentials for testdb1, and then
    ''' Set_connectstr composes connectstr from those fields. Set_connectstr is called only after
    ''' every field is assigned, so the returned string reflects all of them.
    ''' </summary>
    Private Function connectstr(ByVal kind As String, ByVal server As String) As String
        Dim db As New dbtool.Modデータ構造参照.Scrn_DB
        db.Init()
        db.database = kind
        db.server_name = server
        db.database_name = "testdb1"
        db.userID = "test1"
        db.password = "test1"
        db.Set_connectstr()
        Return db.connectstr
    End Function

    ''' <summary>
    ''' Opens a connection with the given string, requires the table to appear exactly once in the
    ''' listed tables, then reads its columns in table order. A failed open or a table listed zero
    ''' or two times fails the test before any column is read.
    ''' </summary>
    Private Function columns_of(ByVal connectstr As String, ByVal table As String) As List(Of DB_column)
        Dim cn As New OdbcConnection
        Dim tables As New List(Of DB_table)
        Dim columns As New List(Of DB_column)
        Assert.True(DBopen(cn, connectstr))
        Set_tablelist(cn, tables)
        ' Exactly one match is required: zero means the table was not listed, and two would mean
        ' the name was listed twice.
        Assert.Equal(1, tables.Where(Function(t) t.T_TABLE_NAME = table).Count())
        Set_columnlist(cn, table, columns)
        cn.Close()
        Return columns
    End Function

    <Fact>
    Public Sub 種別S_SQLServerの代わり()
        use_folder("hosts")
        Dim cs As String = connectstr("S", "127.0.0.2")
        Assert.Equal(S1, cs)
        ' The table is dropped and rebuilt on every run, so the column checks and the row count of
        ' 2 never depend on earlier runs.
        exec(cs, "DROP TABLE IF EXISTS [host_s]", "CREATE TABLE [host_s] ([id] INT PRIMARY KEY, [name] VARCHAR(20))", "INSERT INTO [host_s] VALUES (1, 'a'), (2, 'b')")
        Dim columns As List(Of DB_column) = columns_of(cs, "host_s")
        Assert.Equal({"id", "name"}, columns.Select(Function(c) c.C_COLUMN_NAME).ToArray())
        ' For kind S the columns are checked by their framework types, while kinds M and P below
        ' are checked by the type names each database reports.
        Assert.Equal({"System.Int32", "System.String"}, columns.Select(Function(c) c.C_FRAMEWORK_TYPE).ToArray())
        Dim cn As New OdbcConnection
        DBopen(cn, cs)
        ' The row count is compared with the Decimal 2D, so only a value equal to that Decimal
        ' passes.
        Assert.Equal(2D, Get_table_line_counts(cn, "host_s"))
        cn.Close()
    End Sub

    <Fact>
    Public Sub 種別M_MariaDB()
        use_folder("hosts")
        Dim cs As String = connectstr("M", "localhost")
        exec(cs, "DROP TABLE IF EXISTS host_m", "CREATE TABLE host_m (id INT PRIMARY KEY, name VARCHAR(20))")
        Dim columns As List(Of DB_column) = columns_of(cs, "host_m")
        Assert.Equal({"id", "name"}, columns.Select(Function(c) c.C_COLUMN_NAME).ToArray())
        ' Kind M reports upper-case type names, INT and VARCHAR.
        Assert.Equal({"INT", "VARCHAR"}, columns.Select(Function(c) c.C_TYPE_NAME).ToArray())
    End Sub

    <Fact>
    Public Sub 種別P_PostgreSQL()
        use_folder("hosts")
        Dim cs As String = connectstr("P", "localhost")
        exec(cs, "DROP TABLE IF EXISTS host_p", "CREATE TABLE host_p (id INT PRIMARY KEY, name VARCHAR(20))")
        Dim columns As List(Of DB_column) = columns_of(cs, "host_p")
        Assert.Equal({"id", "name"}, columns.Select(Function(c) c.C_COLUMN_NAME).ToArray())
        ' Kind P reports its internal type names, so INT shows as int4 and VARCHAR(20) as varchar.
        Assert.Equal({"int4", "varchar"}, columns.Select(Function(c) c.C_TYPE_NAME).ToArray())
    End Sub
End Class
