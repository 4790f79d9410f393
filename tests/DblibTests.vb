' dblib.dbbase as the programs call it: the type catalogs and their lookups, ODBC access, the
' list helpers, the comparisons, the SQL texts and the CSV output.
Imports dblib.dbbase

Public Class DblibTests
    ''' <summary>
    ''' Builds a column record holding only a name, a type name, a size and a digit count; Init runs
    ''' first so every other field starts at its default.
    ''' </summary>
    Private Shared Function col(ByVal name As String, ByVal type_name As String, Optional ByVal size As Integer = 0, Optional ByVal digits As Integer = 0) As DB_column
        Dim c As New DB_column
        c.Init()
        c.C_COLUMN_NAME = name
        c.C_TYPE_NAME = type_name
        c.C_COLUMN_SIZE = size
        c.C_DECIMAL_DIGITS = digits
        Return c
    End Function

    ''' <summary>
    ''' non_unique 0 marks a unique index (a primary key or a unique index), and 1 marks a
    ''' non-unique one.
    ''' </summary>
    Private Shared Function idx(ByVal index_name As String, ByVal column As String, ByVal non_unique As Short) As DB_index
        Dim i As New DB_index
        i.Init()
        i.I_INDEX_NAME = index_name
        i.I_COLUMN_NAME = column
        i.I_NON_UNIQUE = non_unique
        Return i
    End Function

    <Fact>
    Public Sub 型名で引く_五種類()
        ' Each kind S, A, M, O and P has its own catalog, and a name may map to another entry
        ' within its kind. For example, varchar under S gives nvarchar, currency gives money, and
        ' char under A gives NVARCHAR.
        Assert.Equal("nvarchar", get_DB_データ型("S", "varchar").型)
        Assert.Equal("money", get_DB_データ型("S", "currency").型)
        Assert.Equal(1, get_DB_データ型("S", "tinyint").type_class)
        Assert.Equal("INTEGER", get_DB_データ型("A", "int").型)
        Assert.Equal("LONGCHAR", get_DB_データ型("A", "ntext").型)
        Assert.Equal("NVARCHAR", get_DB_データ型("A", "char").型)
        Assert.Equal(4, get_DB_データ型("M", "date").type_class)
        Assert.Equal("LONGBLOB", get_DB_データ型("M", "longblob").型)
        Assert.Equal("System.Decimal", get_DB_データ型("O", "number").Framework型)
        Assert.Equal(2, get_DB_データ型("P", "boolean").size_spec)
        ' A name with no entry gives an empty type of class 0.
        For Each kind As String In {"S", "A", "M", "O", "P"}
            Assert.Equal("", get_DB_データ型(kind, "no_such_type").型)
            Assert.Equal(0, get_DB_データ型(kind, "no_such_type").type_class)
        Next
    End Sub

    <Fact>
    Public Sub 同じ形の型_と_他の種類の型()
        ' get_DBd_type looks only in the given kind and matches the record's shape. Changing
        ' size_spec, or asking another kind for the same record, gives the empty type.
        Dim nvarchar As DBd_type = get_DB_データ型("S", "nvarchar")
        Assert.Equal("nvarchar", get_DBd_type("S", nvarchar).型)
        Dim other_shape As DBd_type = nvarchar
        other_shape.size_spec = 0
        Assert.Equal("", get_DBd_type("S", other_shape).型)
        Assert.Equal("", get_DBd_type("M", nvarchar).型)
        ' serch_DBd_type finds the matching type in another kind: S's nvarchar becomes VARCHAR
        ' under M and A, NVARCHAR2 under O and varchar under P.
        Assert.Equal("VARCHAR", serch_DBd_type("M", nvarchar).型)
        Assert.Equal("VARCHAR", serch_DBd_type("A", nvarchar).型)
        Assert.Equal("NVARCHAR2", serch_DBd_type("O", nvarchar).型)
        Assert.Equal("varchar", serch_DBd_type("P", nvarchar).型)
        Dim int As DBd_type = get_DB_データ型("S", "int")
        Assert.Equal("int", serch_DBd_type("S", int).型)
        Assert.Equal("INTEGER", serch_DBd_type("A", int).型)
        Assert.Equal("INT", serch_DBd_type("M", int).型)
        Assert.Equal("int", serch_DBd_type("P", int).型)
        ' int has no counterpart under O, so the lookup returns the empty type of class 0.
        Assert.Equal(0, serch_DBd_type("O", int).type_class)
        ' A .NET type name maps to its VB name, and the lower-case "system.int32" still gives
        ' Integer.
        Assert.Equal("Integer", get_data_type("system.int32").型)
        Assert.Equal(0, get_data_type("System.Nothing").type_class)
    End Sub

    <Fact>
    Public Sub ODBCの接続と読み書きと失敗の記録()
        use_folder("dblib")
        ' Failures are appended to dblib.log in cur_path. Deleting the log first means the later
        ' Contains checks only see what this test wrote.
        Dim log As String = IO.Path.Combine(gplib.gpbase.cur_path, "dblib.log")
        IO.File.Delete(log)
        exec(S1, "DROP TABLE IF EXISTS [lib_rw]", "CREATE TABLE [lib_rw] ([id] INT PRIMARY KEY, [name] VARCHAR(10))")
        Dim cn As New OdbcConnection
        Dim errmsg As String = ""
        ' With the logging flag and errmsg passed, a failed open returns False and puts the driver
        ' message in errmsg.
        Assert.False(DBopen(cn, S1.Replace("PWD=test1", "PWD=wrong"), True, errmsg))
        Assert.Contains("Access denied", errmsg)
        Assert.True(DBopen(cn, S1))
        Assert.True(DBexcute(cn, "INSERT INTO [lib_rw] VALUES (1, 'it''s')"))
        ' DBexcute returns False when a statement affects no rows, even without an error; the
        ' DELETE here matches nothing.
        Assert.False(DBexcute(cn, "DELETE FROM [lib_rw] WHERE [id] = 9"))
        Dim rd As OdbcDataReader = DBoneread(cn, "SELECT [name] FROM [lib_rw]")
        Assert.True(rd.Read())
        Assert.Equal("it's", rd.GetString(0))
        rd.Close()
        ' A failing query gives Nothing from DBread, and the statement is logged after "SQL=".
        Assert.Null(DBread(cn, "SELECT * FROM [no_such_table]"))
        cn.Close()
        Dim logged As String = IO.File.ReadAllText(log)
        Assert.Contains("Access denied", logged)
        Assert.Contains("SQL=SELECT * FROM [no_such_table]", logged)
        ' charconvert_SQL doubles single quotes for SQL literals; an empty string stays empty.
        Assert.Equal("it''s", charconvert_SQL("it's"))
        Assert.Equal("", charconvert_SQL(""))
    End Sub

    <Fact>
    Public Sub 表と列の一覧の操作()
        exec(S1, "DROP TABLE IF EXISTS [lib_list]", "CREATE TABLE [lib_list] ([k] INT PRIMARY KEY, [v] VARCHAR(10))", "INSERT INTO [lib_list] VALUES (1, 'a')")
        Dim cn As New OdbcConnection
        Dim tables As New List(Of DB_table)
        Dim indexes As New List(Of DB_index)
        Dim columns As New List(Of DB_column)
        DBopen(cn, S1)
        ' Set_tablelist records each table's row count in T_linecounts as a Decimal.
        Set_tablelist(cn, tables)
        Set_indexlist(cn, "lib_list", indexes)
        Set_columnlist(cn, "lib_list", columns)
        Dim i As Integer = get_table_index(tables, "lib_list")
        Assert.Equal(1D, tables(i).T_linecounts)
        ' Name lookups are case-sensitive, so "LIB_LIST" gives -1.
        Assert.Equal(-1, get_table_index(tables, "LIB_LIST"))
        Assert.False(table_exist_chk(tables, "nothing"))
        set_tablelist_checked_on(tables, "lib_list")
        Assert.True(tables(i).T_checked)
        setALL_tablelist_checked_off(tables)
        Assert.True(tables.All(Function(t) Not t.T_checked))
        setALL_tablelist_checked_on(tables)
        set_tablelist_checked_off(tables, "lib_list")
        Assert.False(tables(i).T_checked)
        exec(S1, "INSERT INTO [lib_list] VALUES (2, 'b')")
        ' The stored count stays at 1 after the insert until set_tablelist_linecount queries the
        ' table again.
        set_tablelist_linecount(cn, tables, "lib_list")
        Assert.Equal(2D, tables(i).T_linecounts)
        cn.Close()
        Assert.Equal({"k"}, indexes.Select(Function(x) x.I_COLUMN_NAME).ToArray())
        ' The primary key on k is the only index, with I_NON_UNIQUE 0.
        Assert.Equal(0S, indexes(0).I_NON_UNIQUE)
        ' Positions are zero-based: v is the second column and gives 1.
        Assert.Equal(1, get_column_index(columns, "v"))
        Assert.True(column_exist_chk(columns, "k"))
        Assert.False(column_exist_chk(columns, "x"))
    End Sub

    <Fact>
    Public Sub 列の比較_大きさと型と欠け()
        Dim r As New List(Of DB_column) From {col("id", "int"), col("name", "varchar", 20), col("note", "varchar", 60), col("qty", "int"), col("gone", "int")}
        Dim l As New List(Of DB_column) From {col("id", "int"), col("name", "varchar", 50), col("note", "varchar", 50), col("qty", "varchar", 5)}
        ' Any difference makes the result False, and columns of r are marked. name (20 against 50)
        ' is narrower and left unmarked; note (60 against 50) is wider and marked, qty is of
        ' another type and marked, and gone, absent from l, is marked.
        Assert.False(column_compare_chk("S", r, "S", l))
        Assert.Equal({False, False, True, True, True}, r.Select(Function(c) c.C_checked).ToArray())
        Dim same As New List(Of DB_column) From {col("id", "int"), col("price", "decimal", 10, 2)}
        Assert.True(column_compare_chk("S", same, "S", New List(Of DB_column) From {col("id", "int"), col("price", "decimal", 10, 2)}))
        ' A change in decimal digits alone (2 against 3) is a difference, and an empty l never
        ' matches.
        Assert.False(column_compare_chk("S", same, "S", New List(Of DB_column) From {col("id", "int"), col("price", "decimal", 10, 3)}))
        Assert.False(column_compare_chk("S", same, "S", New List(Of DB_column)))
    End Sub

    <Fact>
    Public Sub データ移行の可否_同じ大きさが多数なら可()
        Dim l As New List(Of DB_column) From {col("a", "int"), col("b", "varchar", 10), col("c", "datetime"), col("d", "varchar", 10)}
        Dim r As New List(Of DB_column) From {col("a", "int"), col("b", "varchar", 10), col("c", "datetime"), col("d", "varchar", 5), col("e", "int")}
        ' Here every differing column is marked, the narrower d included. Columns a, b and c
        ' match, 3 against the 2 marked, so data can move.
        Assert.True(data_movable_chk("S", r, "S", l))
        Assert.Equal({False, False, False, True, True}, r.Select(Function(c) c.C_checked).ToArray())
        Dim tie As New List(Of DB_column) From {col("a", "int"), col("d", "varchar", 5)}
        ' One matching column against one differing column is a tie, which gives False.
        Assert.False(data_movable_chk("S", tie, "S", l))
    End Sub

    <Fact>
    Public Sub 主キーの比較()
        Dim r As New List(Of DB_index) From {idx("PRIMARY", "id", 0), idx("PRIMARY", "seq", 0), idx("IDX_name", "name", 1)}
        ' r's key columns are id and seq. l has id in its key and seq in a non-unique index, and
        ' the result is True; with id alone the result is False.
        Assert.True(primarykey_copare_chk("S", r, "S", New List(Of DB_index) From {idx("PRIMARY", "id", 0), idx("IDX_seq", "seq", 1)}))
        Assert.False(primarykey_copare_chk("S", r, "S", New List(Of DB_index) From {idx("PRIMARY", "id", 0)}))
        ' A side with no unique index gives False, even against a side with a key.
        Assert.False(primarykey_copare_chk("S", New List(Of DB_index) From {idx("IDX_name", "name", 1)}, "S", r))
        Assert.False(primarykey_copare_chk("S", r, "S", New List(Of DB_index)))
    End Sub

    <Fact>
    Public Sub SQL_ALTERの文()
        ' Any size difference gives ALTER COLUMN, including a shrink: price goes from 12,2 to
        ' 10,2.
        Dim r As New List(Of DB_column) From {col("id", "int"), col("name", "nvarchar", 50), col("price", "decimal", 10, 2), col("note", "nvarchar", 100)}
        Dim l As New List(Of DB_column) From {col("id", "int"), col("name", "nvarchar", 20), col("price", "decimal", 12, 2)}
        ' Each altered column has a statement of its own.
        Assert.Equal("ALTER TABLE [t] ADD" & vbCrLf & " [note] nvarchar(100)" & vbCrLf & vbCrLf & vbCrLf &
                     "ALTER TABLE [t] ALTER COLUMN" & vbCrLf & " [name] nvarchar(50)" & vbCrLf &
                     "ALTER TABLE [t] ALTER COLUMN" & vbCrLf & " [price] decimal(10,2)" & vbCrLf,
                     get_SQLALter("S", "t", r, "S", "t", l))
        Dim m As New List(Of DB_column) From {col("id", "INT"), col("name", "VARCHAR", 50), col("price", "DECIMAL", 10, 2)}
        ' Toward kind M, name and price match and nothing is altered. Only note is added, in M's
        ' type name, as VARCHAR(100).
        Assert.Equal("ALTER TABLE [t] ADD" & vbCrLf & " [note] VARCHAR(100)" & vbCrLf, get_SQLALter("S", "t", r, "M", "t", m))
        ' A date or bit column of the same class on both sides is alike.
        Dim same As New List(Of DB_column)(r) From {col("stamp", "datetime"), col("flag", "bit")}
        ' Identical lists give an empty text.
        Assert.Equal("", get_SQLALter("S", "t", same, "S", "t", same))
    End Sub

    <Fact>
    Public Sub SQL_CREATEの文()
        ' A column of no type is left out; the comma stands before every written column but the first.
        Dim columns As New List(Of DB_column) From {col("shape", "no_such_type"), col("id", "int"), col("name", "nvarchar", 50), col("price", "decimal", 10, 2)}
        ' The unique PK becomes the constraint t_PK (table name plus index name). The non-unique
        ' index is renamed IDX_name after its column, and the table name stands unbracketed in
        ' CREATE INDEX.
        Dim indexes As New List(Of DB_index) From {idx("PK", "id", 0), idx("IDX", "name", 1)}
        Dim q As String = Chr(34)
        Assert.Equal("sql = " & q & "CREATE TABLE [t] (" & q & vbCrLf &
                     "sql = sql & " & q & "[id] int" & q & vbCrLf &
                     "sql = sql & " & q & ",[name] nvarchar(50)" & q & vbCrLf &
                     "sql = sql & " & q & ",[price] decimal(10,2)" & q & vbCrLf &
                     "sql = sql & " & q & ",CONSTRAINT [t_PK] PRIMARY KEY ([id]))" & q & vbCrLf & vbCrLf &
                     "sql = " & q & "CREATE INDEX [IDX_name] On t ([name])" & q & vbCrLf & vbCrLf,
                     get_SQLCREATE("S", "t", columns, indexes))
        ' A column of the key and of another unique index stands once in the key.
        Assert.Contains("PRIMARY KEY ([id],[name]))", get_SQLCREATE("S", "t", columns, New List(Of DB_index) From {idx("PK", "id", 0), idx("UQ", "id", 0), idx("UQ", "name", 0)}))
        ' Without a key the column list is closed by a line of its own, before any CREATE INDEX.
        Dim one As List(Of DB_column) = columns.Take(2).ToList()
        ' The first column has no type, so only id is written and the list is closed on a line of
        ' its own.
        Dim table As String = "sql = " & q & "CREATE TABLE [t] (" & q & vbCrLf & "sql = sql & " & q & "[id] int" & q & vbCrLf & "sql = sql & " & q & ")" & q & vbCrLf
        Assert.Equal(table, get_SQLCREATE("S", "t", one, New List(Of DB_index)))
        Assert.Equal(table & vbCrLf & "sql = " & q & "CREATE INDEX [IDX_id] On t ([id])" & q & vbCrLf & vbCrLf,
                     get_SQLCREATE("S", "t", one, New List(Of DB_index) From {idx("IDX", "id", 1)}))
    End Sub

    <Fact>
    Public Sub 問い合わせの行をCSVに出力()
        use_folder("dblib")
        ' Row 2's name is NULL, and row 3's holds a comma, double quotes and a line break written
        ' as the \n escape.
        exec(S1, "DROP TABLE IF EXISTS [lib_csv]", "CREATE TABLE [lib_csv] ([id] INT PRIMARY KEY, [name] VARCHAR(10))", "INSERT INTO [lib_csv] VALUES (1, 'a'), (2, NULL), (3, 'b,""c""\nd')")
        Dim path As String = IO.Path.Combine(gplib.gpbase.cur_path, "lib_csv.csv")
        Dim cn As New OdbcConnection
        DBopen(cn, S1)
        ' The first line holds the column names. Text fields are quoted with inner quotes doubled,
        ' numbers are left bare, and a NULL is written as an empty field.
        Assert.True(db_outtext(cn, "SELECT [id], [name] FROM [lib_csv] ORDER BY [id]", path))
        ' A failing query returns False and leaves no output file behind.
        Assert.False(db_outtext(cn, "SELECT * FROM [no_such_table]", path & "2"))
        cn.Close()
        ' Text is quoted, so a comma, a quote or a line break stays in its field.
        Assert.Equal({"id,name", "1,""a""", "2,", "3,""b,""""c""""", "d"""}, IO.File.ReadAllLines(path))
        Assert.False(IO.File.Exists(path & "2"))
    End Sub
End Class
