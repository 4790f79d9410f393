' Keeps in-memory type tables that tie database type names of five engines and .NET type names to
' a type_class and a size_spec, and uses them to read, compare and script table definitions over
' ODBC. The builder subs fill shared lists; lookups either rebuild their list first or go through
' d_type_init, which builds all of them once. Catalog readers fill lists of DB_table, DB_index and
' DB_column structures from OdbcConnection.GetSchema. The compare and script functions then
' resolve each column's type through get_DB_データ型 with a one-letter engine code, to decide whether
' two column lists match and to emit ALTER or CREATE text. Every routine that changes an element
' already in a list writes a modified copy back, because the elements are structures. Thin
' wrappers around OdbcCommand run queries, log an OdbcException through gplib.gpbase.error_log and
' then return Nothing or False.
Imports System.Data.Odbc

Public Class dbbase
    ''' <summary>
    ''' Describes one .NET type for the data_type list. 型 holds the VB keyword as written in
    ''' data_type_init (e.g. "Integer") and Framework型 the full .NET type name that get_data_type
    ''' matches on. type_class uses the same grouping numbers as the database tables. The four
    ''' remaining strings carry description only and are not compared anywhere in this class.
    ''' </summary>
    Public Structure d_type
        Dim 型 As String
        Dim Framework型 As String
        Dim type_class As Integer
        Dim 説明 As String
        Dim サイズ As String
        Dim 範囲 As String
        Dim 初期値 As String
        ''' <summary>
        ''' Resets every field to an empty string or zero. The builders call it before each entry
        ''' because one variable is reused and List.Add stores a copy of the structure, so only a
        ''' reset keeps one entry's values out of the next.
        ''' </summary>
        Public Sub init()
            型 = ""
            Framework型 = ""
            type_class = 0
            説明 = ""
            サイズ = ""
            範囲 = ""
            初期値 = ""
        End Sub
    End Structure
    ''' <summary>
    ''' One row of the table catalog as Set_tablelist builds it. The T_TABLE_* and T_REMARKS strings
    ''' copy the same-named columns of GetSchema("Tables"), and T_NO is a 1-based position among the
    ''' kept tables. T_linecounts is a COUNT(*) result, and T_checked is a selection flag that the
    ''' set_tablelist_checked_* subs toggle.
    ''' </summary>
    Public Structure DB_table
        Dim T_NO As Integer
        Dim T_TABLE_CAT As String
        Dim T_TABLE_SCHEM As String
        Dim T_TABLE_NAME As String
        Dim T_TABLE_TYPE As String
        Dim T_REMARKS As String
        Dim T_linecounts As Decimal
        Dim T_checked As Boolean
        ''' <summary>
        ''' Clears the row so that Set_tablelist can reuse one variable across loop passes;
        ''' T_linecounts goes back to 0 and T_checked to False.
        ''' </summary>
        Public Sub Init()
            T_NO = 0
            T_TABLE_CAT = ""
            T_TABLE_SCHEM = ""
            T_TABLE_NAME = ""
            T_TABLE_TYPE = ""
            T_REMARKS = ""
            T_linecounts = 0
            T_checked = False
        End Sub
    End Structure

    ''' <summary>
    ''' One row of GetSchema("indexes") as Set_indexlist reads it. A multi-column index appears as
    ''' one row per column, all sharing I_INDEX_NAME and told apart by I_ORDINAL_POSITION.
    ''' </summary>
    Public Structure DB_index
        Dim I_NO As Integer
        Dim I_TABLE_CAT As String
        Dim I_TABLE_SCHEM As String
        Dim I_TABLE_NAME As String
        ''' <summary>
        ''' Compared with 0 throughout this class. A 0 marks a unique index row, which get_SQLCREATE
        ''' turns into a PRIMARY KEY column and which primarykey_copare_chk looks for on the other
        ''' side; any other value is treated as non-unique.
        ''' </summary>
        Dim I_NON_UNIQUE As Short
        Dim I_INDEX_QUALIFIER As String
        Dim I_INDEX_NAME As String
        Dim I_TYPE As Short
        Dim I_ORDINAL_POSITION As Short
        Dim I_COLUMN_NAME As String
        Dim I_ASC_OR_DESC As String
        Dim I_FILTER_CONDITION As String
        Public Sub Init()
            I_NO = 0
            I_TABLE_CAT = ""
            I_TABLE_SCHEM = ""
            I_TABLE_NAME = ""
            I_NON_UNIQUE = 0
            I_INDEX_QUALIFIER = ""
            I_INDEX_NAME = ""
            I_TYPE = 0
            I_ORDINAL_POSITION = 0
            I_COLUMN_NAME = ""
            I_ASC_OR_DESC = ""
            I_FILTER_CONDITION = ""
        End Sub
    End Structure
    ''' <summary>
    ''' One column of GetSchema("Columns") for a table, plus two fields filled elsewhere:
    ''' C_FRAMEWORK_TYPE from a data reader and C_checked by the comparison functions. C_TYPE_NAME
    ''' is the engine's own type name, which every comparison passes to get_DB_データ型 to find the
    ''' column's type_class and size_spec.
    ''' </summary>
    Public Structure DB_column
        Dim C_NO As Integer
        Dim C_TABLE_CAT As String
        Dim C_TABLE_SCHEM As String
        Dim C_TABLE_NAME As String
        Dim C_COLUMN_NAME As String
        Dim C_DATA_TYPE As Short
        Dim C_TYPE_NAME As String
        Dim C_COLUMN_SIZE As Integer
        Dim C_BUFFER_LENGTH As Integer
        ''' <summary>
        ''' Stays 0 when the catalog reports DBNull. The ALTER and CREATE builders append a ,digits
        ''' part only when this is nonzero, so a decimal of size 10 with 0 digits is written as
        ''' decimal(10).
        ''' </summary>
        Dim C_DECIMAL_DIGITS As Integer
        Dim C_NUM_PREC_RADIX As Integer
        ''' <summary>
        ''' Set by Set_columnlist to the string form of the reader's field type, e.g.
        ''' "System.Int32". The comparisons do not use it; they work from C_TYPE_NAME.
        ''' </summary>
        Dim C_FRAMEWORK_TYPE As String
        Dim C_NULLABLE As Short
        Dim C_REMARKS As String
        Dim C_COLUMN_DEF As String
        Dim C_SQL_DATA_TYPE As Short
        Dim C_ORDINAL_POSITION As Integer
        Dim C_IS_NULLABLE As String
        Dim C_PRIMARYKEY As Boolean
        Dim C_INDEX As Integer
        Dim C_VALUE As String
        ''' <summary>
        ''' Set to True by column_compare_chk and data_movable_chk for each R column that is missing
        ''' or differs. Neither function sets it back to False, so a reused list keeps earlier marks
        ''' unless the caller clears them.
        ''' </summary>
        Dim C_checked As Boolean
        Public Sub Init()
            C_NO = 0
            C_TABLE_CAT = ""
            C_TABLE_SCHEM = ""
            C_TABLE_NAME = ""
            C_COLUMN_NAME = ""
            C_DATA_TYPE = 0
            C_TYPE_NAME = ""
            C_COLUMN_SIZE = 0
            C_BUFFER_LENGTH = 0
            C_DECIMAL_DIGITS = 0
            C_NUM_PREC_RADIX = 0
            C_FRAMEWORK_TYPE = ""
            C_NULLABLE = 0
            C_REMARKS = ""
            C_COLUMN_DEF = ""
            C_SQL_DATA_TYPE = 0
            C_ORDINAL_POSITION = 0
            C_IS_NULLABLE = ""
            C_PRIMARYKEY = False
            ' C_INDEX is the only field reset to something other than zero, an empty string or
            ' False.
            C_INDEX = -1
            C_VALUE = ""
            C_checked = False
        End Sub
    End Structure
    ''' <summary>
    ''' Its single member equals 5, the type_class value that the comparison routines test next to 4
    ''' to treat a column as sized data whose length alone is compared.
    ''' </summary>
    Public Enum typetype
        バイナリデータ = 5
    End Enum
    ''' <summary>
    ''' One entry of an engine's type table. 型 is the engine's type name as matched by the
    ''' get_*_データ型 lookups, and Framework型 is the .NET type name the serch_* lookups match on. The
    ''' comparison and script functions act on type_class and size_spec. A lookup that finds nothing
    ''' returns an init() entry, so to callers type_class 0 means an unknown type.
    ''' </summary>
    Public Structure DBd_type
        Dim 型 As String
        Dim Framework型 As String
        ''' <summary>
        ''' Grouping number. In the tables below, 1 goes mostly to numeric types, 2 to boolean, 3 to
        ''' date and time, 4 to text and 5 to binary or object types. There are exceptions, such as
        ''' the postg "boolean" entry under 1 and the mysql "DATE" entry under 4.
        ''' </summary>
        Dim type_class As Integer
        ''' <summary>
        ''' A value of 1 means the type takes a (size) or (size,digits) suffix and that its size is
        ''' compared; 0 means no suffix. The postg table also uses 2 for its boolean and bit
        ''' entries. get_SQLCREATE tests only for 1, while get_SQLALter adds a suffix for any
        ''' nonzero value; the comparisons treat 2 like 0.
        ''' </summary>
        Dim size_spec As Integer
        Dim 説明 As String
        Dim サイズ As String
        Dim 範囲 As String
        Dim 初期値 As String
        Public Sub init()
            型 = ""
            Framework型 = ""
            type_class = 0
            size_spec = 0
            説明 = ""
            サイズ = ""
            範囲 = ""
            初期値 = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Set by d_type_init after all six lists are built, so later calls skip rebuilding.
    ''' get_data_type and the get_*_データ型 functions ignore it and rebuild their own list every time.
    ''' </summary>
    Public Shared initial_sw As Boolean = False
    ''' <summary>
    ''' Filled by data_type_init with one d_type per .NET type and searched by get_data_type.
    ''' </summary>
    Public Shared data_type As New List(Of d_type)

    ''' <summary>
    ''' One type table per engine, each filled by the matching *_DBd_type_init sub. Entry order
    ''' matters: every lookup returns the first match, so when two entries share Framework型,
    ''' type_class and size_spec, serch_* yields the earlier one.
    ''' </summary>
    Public Shared mssql_d_type As New List(Of DBd_type)
    Public Shared msacc_d_type As New List(Of DBd_type)
    Public Shared mysql_d_type As New List(Of DBd_type)
    Public Shared oracl_d_type As New List(Of DBd_type)
    Public Shared postg_d_type As New List(Of DBd_type)

    ''' <summary>
    ''' Builds all six tables on the first call and does nothing afterwards. get_*_DBd_type and
    ''' serch_* call it before searching, so the caller needs no setup before using them.
    ''' </summary>
    Public Shared Sub d_type_init()
        If initial_sw = False Then
            data_type_init()
            mssql_DBd_type_init()
            msacc_DBd_type_init()
            mysql_DBd_type_init()
            oracl_DBd_type_init()
            postg_DBd_type_init()
            initial_sw = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds data_type from scratch. Clear comes first so that repeated calls, which
    ''' get_data_type makes on every lookup, replace the list instead of appending a second copy.
    ''' </summary>
    Public Shared Sub data_type_init()
        Dim a As New d_type
        data_type.Clear()
        a.init()
        ' 初期値 here is the VB literal """""", a string of two double-quote characters, whereas the
        ' database tables below use '' for text types.
        a.型 = "String" : a.Framework型 = "System.String" : a.type_class = 4 : a.説明 = "文字列型" : a.サイズ = "環境依存" : a.範囲 = "" : a.初期値 = """"""
        data_type.Add(a)
        a.init()
        a.型 = "Char" : a.Framework型 = "System.Char" : a.type_class = 4 : a.説明 = "文字型" : a.サイズ = "16bit" : a.範囲 = "U+0000～U+ffff" : a.初期値 = ""
        data_type.Add(a)
        a.init()
        a.型 = "Decimal" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.説明 = "10進数型" : a.サイズ = "128bit" : a.範囲 = "-79,228,162,514,264,337,593,543,950,335～79,228,162,514,264,337,593,543,950,335" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "SByte" : a.Framework型 = "System.SByte" : a.type_class = 1 : a.説明 = "符号あり整数" : a.サイズ = "8bit" : a.範囲 = "-128 ～ 127" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "Byte" : a.Framework型 = "System.Byte" : a.type_class = 1 : a.説明 = "符号なし整数" : a.サイズ = "8bit" : a.範囲 = "0～255" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "Short" : a.Framework型 = "System.Int16" : a.type_class = 1 : a.説明 = "符号あり整数" : a.サイズ = "16bit" : a.範囲 = "-32,768～32,767" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "UShort" : a.Framework型 = "System.UInt16" : a.type_class = 1 : a.説明 = "符号なし整数" : a.サイズ = "16bit" : a.範囲 = "0 ～ 65,535" : a.初期値 = "0"
        data_type.Add(a)
        a.init()

        a.型 = "Integer" : a.Framework型 = "System.Int32" : a.type_class = 1 : a.説明 = "符号あり整数" : a.サイズ = "32bit" : a.範囲 = "-2,147,483,648 ～ 2,147,483,647" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "UInteger" : a.Framework型 = "System.UInt32" : a.type_class = 1 : a.説明 = "符号なし整数" : a.サイズ = "32bit" : a.範囲 = "0 ～ 4,294,967,295" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "Long" : a.Framework型 = "System.Int64" : a.type_class = 1 : a.説明 = "符号あり整数" : a.サイズ = "64bit" : a.範囲 = "-9,223,372,036,854,775,808 ～9,223,372,036,854,775,807" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "ULong" : a.Framework型 = "System.Uint64" : a.type_class = 1 : a.説明 = "符号なし整数" : a.サイズ = "64bit" : a.範囲 = "0 ～ 18,446,744,073,709,551,615" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "Single" : a.Framework型 = "System.Single" : a.type_class = 1 : a.説明 = "単精度浮動小数点型" : a.サイズ = "32bit" : a.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "Double" : a.Framework型 = "System.Double" : a.type_class = 1 : a.説明 = "倍精度浮動小数点型" : a.サイズ = "64bit" : a.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324 から 1.79769313486231570E+308" : a.初期値 = "0"
        data_type.Add(a)
        a.init()
        a.型 = "Guid" : a.Framework型 = "System.Guid" : a.type_class = 1 : a.説明 = "整数値" : a.サイズ = "128bit" : a.範囲 = "0 から 2の128乗のランダムな数値" : a.初期値 = ""
        data_type.Add(a)
        a.init()
        a.型 = "Boolean" : a.Framework型 = "System.Boolean" : a.type_class = 2 : a.説明 = "論理型" : a.サイズ = "環境依存" : a.範囲 = "False or True" : a.初期値 = "False"
        data_type.Add(a)
        a.init()
        a.型 = "Date" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.説明 = "日付型" : a.サイズ = "64bit" : a.範囲 = "西暦1年1月1日午前00：00：00～西暦9999年12月31日午後11：59：59.9999999" : a.初期値 = "Nothing"
        data_type.Add(a)
        a.init()
        ' The only entry with Framework型 System.Byte[], so get_data_type("System.Byte[]") returns
        ' this entry, whose 型 is "Object" and type_class 5.
        a.型 = "Object" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.説明 = "Byte配列" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "Nothing"
        data_type.Add(a)
    End Sub
    ''' <summary>
    ''' Finds the data_type entry whose Framework型 equals the argument, ignoring case. For example,
    ''' "system.uint64" matches the ULong entry even though that entry spells "System.Uint64". With
    ''' no match the result is an init() entry with type_class 0, and a Nothing argument throws on
    ''' ToLower.
    ''' </summary>
    Public Shared Function get_data_type(ByVal Framework型 As String) As d_type
        Dim ret_d_type As New d_type
        Dim wk_d_type As New d_type
        Dim i As Integer
        ' Rebuilds data_type on every call, so a lookup works even before d_type_init has run.
        data_type_init()
        ret_d_type.init()
        If data_type.Count > 0 Then
            For i = 0 To data_type.Count - 1
                wk_d_type = data_type(i)
                If wk_d_type.Framework型.ToLower = Framework型.ToLower Then
                    ret_d_type = wk_d_type
                    Exit For
                End If
                wk_d_type.init()
            Next
        End If
        Return ret_d_type
    End Function

    ''' <summary>
    ''' Rebuilds mssql_d_type. Clear comes first so that repeated calls do not duplicate entries,
    ''' which matters because get_mssql_データ型 calls this on every lookup.
    ''' </summary>
    Public Shared Sub mssql_DBd_type_init()
        Dim a As New DBd_type
        mssql_d_type.Clear()
        a.init()
        a.型 = "int" : a.Framework型 = "System.Int32" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "4byte固定　桁数指定なし" : a.範囲 = "-2,147,483,648 ～ 2,147,483,647" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "money" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "10進数型" : a.サイズ = "8byte固定　少数以下２桁固定" : a.範囲 = "-922,337,203,685,477.5808～922,337,203,685,477.5807" : a.初期値 = "0"
        mssql_d_type.Add(a)
        ' No init() precedes this entry, but all eight fields are set on the line, so nothing
        ' carries over from the money entry.
        a.型 = "bigint" : a.Framework型 = "System.Int64" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "64bit固定" : a.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "tinyint" : a.Framework型 = "System.Byte" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号なし整数" : a.サイズ = "1Byte固定　桁数指定なし" : a.範囲 = "0 ～ 255" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "decimal" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 1 : a.説明 = "10進数型" : a.サイズ = "既定18桁　桁数指定あり" : a.範囲 = "-79,228,162,514,264,337,593,543,950,335～79,228,162,514,264,337,593,543,950,335" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "float" : a.Framework型 = "System.Double" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "倍精度浮動小数点型" : a.サイズ = "8byte固定　桁数指定なし" : a.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324～1.79769313486231570E+308" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "smallint" : a.Framework型 = "System.Int16" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "2Byte固定　桁数指定なし" : a.範囲 = "-32,768 ～ 32,767" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "smallmoney" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "10進数型" : a.サイズ = "4byte固定　少数以下２桁固定" : a.範囲 = "-214,748.3648～214,748.3648" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "real" : a.Framework型 = "System.Single" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "単精度浮動小数点型" : a.サイズ = "4byte固定　桁数指定なし" : a.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "numeric" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 1 : a.説明 = "10進数型 有効桁数指定と少数以下保持桁数指定" : a.サイズ = "最大17byte" : a.範囲 = "79,228,162,514,264,337,593,543,950,335～79,228,162,514,264,337,593,543,950,335" : a.初期値 = "0"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "bit" : a.Framework型 = "System.Boolean" : a.type_class = 2 : a.size_spec = 0 : a.説明 = "論理型" : a.サイズ = "環境依存　桁数指定なし" : a.範囲 = "False or True" : a.初期値 = "False"
        mssql_d_type.Add(a)

        a.init()
        a.型 = "datetime" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD hh:mm:ss" : a.サイズ = "8Byte固定" : a.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        ' datetime2 and datetimeoffset keep type_class 3 but use Framework型 System.String. A
        ' serch_mssql_DBd_type for a System.DateTime, class 3, size_spec 0 entry therefore finds
        ' "datetime", which comes first, and never these two.
        a.型 = "datetime2" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD hh:mm:ss[fractional seconds precision]" : a.サイズ = "8Byte固定" : a.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59.9999999" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "datetimeoffset" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD hh:mm:ss[fractional seconds precision][{+|-}hh:mm]" : a.サイズ = "10Byte固定" : a.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59.9999999" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "smalldatetime" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD hh:mm:ss" : a.サイズ = "4Byte固定" : a.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "date" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD" : a.サイズ = "10byte" : a.範囲 = "0001-01-01～9999-12-31" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "time" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "hh:mm:ss[fractional seconds precision]" : a.サイズ = "8Byte固定" : a.範囲 = "00:00:00～23:59:59.9999999" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        ' timestamp is filed under type_class 5 although its Framework型 is System.DateTime, so it
        ' takes part in neither date comparisons nor a DateTime search of class 3.
        a.型 = "timestamp" : a.Framework型 = "System.DateTime" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "" : a.サイズ = "8byte固定　桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)

        a.init()
        ' nvarchar is the first System.String entry with type_class 4 and size_spec 1.
        ' serch_mssql_DBd_type therefore maps any such entry from another engine, for example
        ' msacc VARCHAR, to nvarchar.
        a.型 = "nvarchar" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "Unicode文字列型" : a.サイズ = "文字数指定あり" : a.範囲 = "" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "varchar" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列" : a.サイズ = "Byte数指定" : a.範囲 = "" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "nchar" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "Unicode文字列型" : a.サイズ = "文字数指定あり" : a.範囲 = "" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "char" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列" : a.サイズ = "Byte数指定" : a.範囲 = "" : a.初期値 = "''"
        mssql_d_type.Add(a)

        a.init()
        a.型 = "ntext" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "Unicode文字列型" : a.サイズ = "MAX 2TBYTE　文字数指定なし" : a.範囲 = "" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "text" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "MAX 2TBYTE　桁数指定なし" : a.範囲 = "" : a.初期値 = "''"
        mssql_d_type.Add(a)
        a.init()
        a.型 = "xml" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "MAX 2TBYTE　桁数指定なし" : a.範囲 = "" : a.初期値 = "''"
        mssql_d_type.Add(a)

        a.init()
        a.型 = "binary" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 1 : a.説明 = "Binary" : a.サイズ = "Byte数指定" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
        a.init()
        a.型 = "sql_variant" : a.Framework型 = "System.Object" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "8000Byte　桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
        a.init()
        a.型 = "geography" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "空間データ型" : a.サイズ = "MAX 2TBYTE  桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
        a.init()
        a.型 = "geometry" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "空間データ型" : a.サイズ = "MAX 2TBYTE  桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
        a.init()
        a.型 = "hierarchyid" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "ツリー階層内の位置" : a.サイズ = "892byte固定　桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
        a.init()
        a.型 = "image" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "MAX 2TBYTE" : a.サイズ = "桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
        a.init()
        a.型 = "uniqueidentifier" : a.Framework型 = "System.Guid" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "" : a.サイズ = "16byte" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
        a.init()
        a.型 = "varbinary" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 1 : a.説明 = "" : a.サイズ = "桁数指定あり" : a.範囲 = "" : a.初期値 = ""
        mssql_d_type.Add(a)
    End Sub
    ''' <summary>
    ''' Looks up a type name in mssql_d_type, ignoring case. Names that other engines use are first
    ''' renamed to an mssql spelling, and char, varchar and text are widened to nchar, nvarchar and
    ''' ntext, so a "varchar" column resolves to the nvarchar entry. An unknown name returns an
    ''' init() entry with type_class 0.
    ''' </summary>
    Public Shared Function get_mssql_データ型(ByVal データ型 As String) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        Dim wk_dd_type As String = データ型
        ' Example: the msacc name "LONGCHAR" becomes "ntext" (class 4, size_spec 0) and "CURRENCY"
        ' becomes "money" (class 1, size_spec 0). A name not listed here, such as "decimal", is
        ' searched as given.
        Select Case wk_dd_type.ToLower
            Case "char"
                wk_dd_type = "nchar"
            Case "integer"
                wk_dd_type = "int"
            Case "text"
                wk_dd_type = "ntext"
            Case "longchar"
                wk_dd_type = "ntext"
            Case "varchar"
                wk_dd_type = "nvarchar"
            Case "longbinary"
                wk_dd_type = "image"
            Case "currency"
                wk_dd_type = "money"
        End Select
        ' Rebuilds the table on every call, whatever initial_sw says.
        mssql_DBd_type_init()
        ret_DBd_type.init()
        If mssql_d_type.Count > 0 Then
            For i = 0 To mssql_d_type.Count - 1
                If mssql_d_type(i).型.ToLower = wk_dd_type.ToLower Then
                    ret_DBd_type = mssql_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function

    ''' <summary>
    ''' Returns the mssql entry whose 型 equals the argument's 型, ignoring case, and whose type_class
    ''' and size_spec are also equal. All three must agree, so a same-named entry with a different
    ''' size_spec is not returned. Without a match the result is an init() entry.
    ''' </summary>
    Public Shared Function get_mssql_DBd_type(ByVal other_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If mssql_d_type.Count > 0 Then
            For i = 0 To mssql_d_type.Count - 1
                ' And, not AndAlso, so all three comparisons run for every entry; Exit For keeps
                ' only the first match.
                If mssql_d_type(i).型.ToLower = other_DBd_type.型.ToLower And mssql_d_type(i).type_class = other_DBd_type.type_class And mssql_d_type(i).size_spec = other_DBd_type.size_spec Then
                    ret_DBd_type = mssql_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Maps a type description from another engine to the first mssql entry with the same
    ''' Framework型, type_class and size_spec; the source entry's 型 plays no part. Example: the msacc
    ''' DATETIME entry (System.DateTime, 3, 0) gives "datetime".
    ''' </summary>
    Public Shared Function serch_mssql_DBd_type(ByVal serch_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If mssql_d_type.Count > 0 Then
            For i = 0 To mssql_d_type.Count - 1
                ' Framework型 is compared with plain = instead of the ToLower form used by the get_
                ' lookups, so whether case matters follows the project's Option Compare setting.
                If mssql_d_type(i).Framework型 = serch_DBd_type.Framework型 And mssql_d_type(i).type_class = serch_DBd_type.type_class And mssql_d_type(i).size_spec = serch_DBd_type.size_spec Then
                    ret_DBd_type = mssql_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function

    ''' <summary>
    ''' Rebuilds msacc_d_type. It has only eight entries, so many types of other engines have no
    ''' msacc counterpart, and serch_msacc_DBd_type returns an init() entry for them.
    ''' </summary>
    Public Shared Sub msacc_DBd_type_init()
        Dim a As New DBd_type
        msacc_d_type.Clear()
        a.init()
        a.型 = "CURRENCY" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "10進数型" : a.サイズ = "21byte" : a.範囲 = "" : a.初期値 = "0"
        msacc_d_type.Add(a)
        a.init()
        a.型 = "INTEGER" : a.Framework型 = "System.Int32" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "32bit" : a.範囲 = "-2,147,483,648 ～ 2,147,483,647" : a.初期値 = "0"
        msacc_d_type.Add(a)
        ' As with the mssql bigint entry, no init() is needed here because every field is set on
        ' the line.
        a.型 = "BIT" : a.Framework型 = "System.Boolean" : a.type_class = 2 : a.size_spec = 0 : a.説明 = "論理型" : a.サイズ = "環境依存" : a.範囲 = "False or True" : a.初期値 = "False"
        msacc_d_type.Add(a)

        a.init()
        a.型 = "DATETIME" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "日付型" : a.サイズ = "16byte" : a.範囲 = "西暦1年1月1日午前00：00：00から西暦9999年12月31日午後11：59：59" : a.初期値 = "''"
        msacc_d_type.Add(a)

        a.init()
        a.型 = "VARCHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列型（最大文字数255）" : a.サイズ = "桁数指定あり" : a.範囲 = "" : a.初期値 = "''"
        msacc_d_type.Add(a)
        a.init()
        a.型 = "NVARCHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "Unicode文字列型（最大文字数255）" : a.サイズ = "桁数指定あり" : a.範囲 = "" : a.初期値 = "''"
        msacc_d_type.Add(a)
        a.init()
        a.型 = "LONGCHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "2147483646byte" : a.範囲 = "桁数指定なし" : a.初期値 = "''"
        msacc_d_type.Add(a)

        a.init()
        ' The comparisons read size_spec from the R side only. An msacc LONGBINARY column on the R
        ' side has its size compared, while an mssql image column there, with size_spec 0, does
        ' not.
        a.型 = "LONGBINARY" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 1 : a.説明 = "符号なし整数配列" : a.サイズ = "0～1073741823byte" : a.範囲 = "" : a.初期値 = ""
        msacc_d_type.Add(a)

    End Sub
    ''' <summary>
    ''' Same scheme as get_mssql_データ型, but renaming toward msacc spellings: int to integer, text and
    ''' ntext to longchar, image to longbinary, money to currency and char to nvarchar. Example:
    ''' "NTEXT" resolves to the LONGCHAR entry (class 4, size_spec 0). "nvarchar" needs no rename
    ''' and matches NVARCHAR through the case-insensitive compare.
    ''' </summary>
    Public Shared Function get_msacc_データ型(ByVal データ型 As String) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        Dim wk_dd_type As String = データ型
        Select Case wk_dd_type.ToLower
            Case "char"
                wk_dd_type = "nvarchar"
            Case "int"
                wk_dd_type = "integer"
            Case "text"
                wk_dd_type = "longchar"
            Case "ntext"
                wk_dd_type = "longchar"
            Case "image"
                wk_dd_type = "longbinary"
            Case "money"
                wk_dd_type = "currency"
        End Select
        ' Rebuilds the msacc table on every call, whatever initial_sw says.
        msacc_DBd_type_init()
        ret_DBd_type.init()
        If msacc_d_type.Count > 0 Then
            For i = 0 To msacc_d_type.Count - 1
                If msacc_d_type(i).型.ToLower = wk_dd_type.ToLower Then
                    ret_DBd_type = msacc_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Three-way match on 型 ignoring case, type_class and size_spec, against msacc_d_type.
    ''' </summary>
    Public Shared Function get_msacc_DBd_type(ByVal other_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If msacc_d_type.Count > 0 Then
            For i = 0 To msacc_d_type.Count - 1
                If msacc_d_type(i).型.ToLower = other_DBd_type.型.ToLower And msacc_d_type(i).type_class = other_DBd_type.type_class And msacc_d_type(i).size_spec = other_DBd_type.size_spec Then
                    ret_DBd_type = msacc_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Translates by Framework型, type_class and size_spec into the first matching msacc entry.
    ''' </summary>
    Public Shared Function serch_msacc_DBd_type(ByVal serch_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If msacc_d_type.Count > 0 Then
            For i = 0 To msacc_d_type.Count - 1
                ' Example: the mssql nvarchar entry (System.String, 4, 1) finds VARCHAR, the first
                ' msacc entry with those values. The mssql bigint entry finds nothing, because no
                ' msacc entry has System.Int64.
                If msacc_d_type(i).Framework型 = serch_DBd_type.Framework型 And msacc_d_type(i).type_class = serch_DBd_type.type_class And msacc_d_type(i).size_spec = serch_DBd_type.size_spec Then
                    ret_DBd_type = msacc_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function

    ''' <summary>
    ''' Rebuilds mysql_d_type. get_mysql_データ型 does no renaming, so a name from another engine
    ''' resolves only when the same spelling exists here; e.g. "int" matches INT, but "integer" does
    ''' not.
    ''' </summary>
    Public Shared Sub mysql_DBd_type_init()
        Dim a As New DBd_type
        mysql_d_type.Clear()
        a.init()
        a.型 = "TINYINT" : a.Framework型 = "System.Byte" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号なし整数" : a.サイズ = "1Byte固定　桁数指定なし" : a.範囲 = "0 ～ 255" : a.初期値 = "0"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "SMALLINT" : a.Framework型 = "System.Int16" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "2Byte固定　桁数指定なし" : a.範囲 = "-32,768 ～ 32,767" : a.初期値 = "0"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "INT" : a.Framework型 = "System.Int32" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "4byte固定　桁数指定なし" : a.範囲 = "-2,147,483,648 ～ 2,147,483,647" : a.初期値 = "0"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "MEDIUMINT" : a.Framework型 = "System.Int32" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "3byte固定　桁数指定なし" : a.範囲 = "-8,388,608 ～ 8,388,607" : a.初期値 = "0"
        mysql_d_type.Add(a)
        ' BIGINT follows MEDIUMINT without init(), which leaves nothing behind because every field
        ' is set.
        a.型 = "BIGINT" : a.Framework型 = "System.Int64" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "符号あり整数" : a.サイズ = "64bit固定" : a.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807" : a.初期値 = "0"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "DECIMAL" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 1 : a.説明 = "10進数型" : a.サイズ = "既定18桁　桁数指定あり" : a.範囲 = "-79,228,162,514,264,337,593,543,950,335～79,228,162,514,264,337,593,543,950,335" : a.初期値 = "0"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "FLOAT" : a.Framework型 = "System.Double" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "倍精度浮動小数点型" : a.サイズ = "8byte固定　桁数指定なし" : a.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324～1.79769313486231570E+308" : a.初期値 = "0"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "REAL" : a.Framework型 = "System.Single" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "単精度浮動小数点型" : a.サイズ = "4byte固定　桁数指定なし" : a.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38" : a.初期値 = "0"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "BOOL" : a.Framework型 = "System.Boolean" : a.type_class = 2 : a.size_spec = 0 : a.説明 = "論理型" : a.サイズ = "環境依存　桁数指定なし" : a.範囲 = "False or True" : a.初期値 = "False"
        mysql_d_type.Add(a)
        ' BIT follows BOOL without init(), with every field set. It is filed as a class 1 Int64
        ' value rather than as boolean.
        a.型 = "BIT" : a.Framework型 = "System.Int64" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "ビット列（最大64桁）" : a.サイズ = "64bit固定" : a.範囲 = "0(64)～1(64)" : a.初期値 = "0"
        mysql_d_type.Add(a)

        a.init()
        ' DATE is filed under type_class 4 as System.String. When compared with a class 3 date
        ' column of another engine, the classes differ and the columns count as mismatched.
        a.型 = "DATE" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD" : a.サイズ = "10byte" : a.範囲 = "0001-01-01～9999-12-31" : a.初期値 = "''"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "DATETIME" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD hh:mm:ss" : a.サイズ = "8Byte固定" : a.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59" : a.初期値 = "''"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "TIMESTAMP" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "" : a.サイズ = "8byte固定　桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mysql_d_type.Add(a)
        a.init()
        ' TIME keeps type_class 3 but has Framework型 System.Byte[], so a search for
        ' System.DateTime class 3 finds DATETIME instead.
        a.型 = "TIME" : a.Framework型 = "System.Byte[]" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "hh:mm:ss[fractional seconds precision]" : a.サイズ = "8Byte固定" : a.範囲 = "00:00:00～23:59:59.9999999" : a.初期値 = "''"
        mysql_d_type.Add(a)

        a.init()
        a.型 = "VARCHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列" : a.サイズ = "Byte数指定" : a.範囲 = "" : a.初期値 = "''"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "NCHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "Unicode文字列型" : a.サイズ = "文字数指定あり" : a.範囲 = "" : a.初期値 = "''"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "CHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列" : a.サイズ = "Byte数指定" : a.範囲 = "" : a.初期値 = "''"
        mysql_d_type.Add(a)

        a.init()
        a.型 = "TEXT" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "MAX 65,535BYTE　桁数指定なし" : a.範囲 = "" : a.初期値 = "''"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "TINYTEXT" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "MAX 255BYTE　桁数指定なし" : a.範囲 = "" : a.初期値 = "''"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "MEDIUMTEXT" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "MAX 16,777,215BYTE　桁数指定なし" : a.範囲 = "" : a.初期値 = "''"
        mysql_d_type.Add(a)
        a.init()
        a.型 = "LONGTEXT" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列型" : a.サイズ = "MAX 4GBYTE　桁数指定なし" : a.範囲 = "" : a.初期値 = "''"
        mysql_d_type.Add(a)

        a.init()
        a.型 = "BLOB" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "MAX 65,535BYTE" : a.サイズ = "桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mysql_d_type.Add(a)
        a.init()
        a.型 = "TINYBLOB" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "MAX 255BYTE" : a.サイズ = "桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mysql_d_type.Add(a)
        a.init()
        a.型 = "MEDIUMBLOB" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "MAX 16,777,215BYTE" : a.サイズ = "桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mysql_d_type.Add(a)
        a.init()
        a.型 = "LONGBLOB" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "MAX 4GBYTE" : a.サイズ = "桁数指定なし" : a.範囲 = "" : a.初期値 = ""
        mysql_d_type.Add(a)
    End Sub
    ''' <summary>
    ''' Case-insensitive match on 型 with no renaming; an unknown name returns an init() entry with
    ''' type_class 0.
    ''' </summary>
    Public Shared Function get_mysql_データ型(ByVal データ型 As String) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        mysql_DBd_type_init()
        ret_DBd_type.init()
        If mysql_d_type.Count > 0 Then
            For i = 0 To mysql_d_type.Count - 1
                If mysql_d_type(i).型.ToLower = データ型.ToLower Then
                    ret_DBd_type = mysql_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function

    ''' <summary>
    ''' Three-way match on 型 ignoring case, type_class and size_spec, against mysql_d_type.
    ''' </summary>
    Public Shared Function get_mysql_DBd_type(ByVal other_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If mysql_d_type.Count > 0 Then
            For i = 0 To mysql_d_type.Count - 1
                If mysql_d_type(i).型.ToLower = other_DBd_type.型.ToLower And mysql_d_type(i).type_class = other_DBd_type.type_class And mysql_d_type(i).size_spec = other_DBd_type.size_spec Then
                    ret_DBd_type = mysql_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Translates by Framework型, type_class and size_spec into the first matching mysql entry; e.g.
    ''' a System.Int32, class 1, size_spec 0 entry gives INT, which comes before MEDIUMINT.
    ''' </summary>
    Public Shared Function serch_mysql_DBd_type(ByVal serch_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If mysql_d_type.Count > 0 Then
            For i = 0 To mysql_d_type.Count - 1
                If mysql_d_type(i).Framework型 = serch_DBd_type.Framework型 And mysql_d_type(i).type_class = serch_DBd_type.type_class And mysql_d_type(i).size_spec = serch_DBd_type.size_spec Then
                    ret_DBd_type = mysql_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function

    ''' <summary>
    ''' Rebuilds oracl_d_type. For serch_oracl_DBd_type, the mssql decimal entry (System.Decimal, 1,
    ''' 1) maps to NUMBER. mssql money (System.Decimal, 1, 0) finds nothing, because NUMBER is the
    ''' only Decimal entry here.
    ''' </summary>
    Public Shared Sub oracl_DBd_type_init()
        Dim a As New DBd_type
        oracl_d_type.Clear()
        a.init()
        a.型 = "NUMBER" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 1 : a.説明 = "行程数または浮動小数点型 有効桁数指定と少数以下保持桁数指定" : a.サイズ = "最大精度は38" : a.範囲 = "1.0E-129～9.99E125" : a.初期値 = "0"
        oracl_d_type.Add(a)
        a.init()
        ' size_spec is not set on this line and stays 0 from init(), whereas BINARY_FLOAT below
        ' has 1.
        a.型 = "BINARY_DOUBLE" : a.Framework型 = "System.Double" : a.type_class = 1 : a.説明 = "倍精度浮動小数点型" : a.サイズ = "64bit" : a.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324 から 1.79769313486231570E+308" : a.初期値 = "0"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "BINARY_FLOAT" : a.Framework型 = "System.Single" : a.type_class = 1 : a.size_spec = 1 : a.説明 = "単精度浮動小数点" : a.サイズ = "32bit" : a.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38" : a.初期値 = "0"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "DATE" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD" : a.サイズ = "10byte" : a.範囲 = "0001-01-01～9999-12-31" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "TIMESTAMP" : a.Framework型 = "System.DateTime" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "YYYY-MM-DD" : a.サイズ = "10byte" : a.範囲 = "0001-01-01～9999-12-31" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "NVARCHAR2" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "UNICODE文字列" : a.サイズ = "文字数指定" : a.範囲 = "" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "VARCHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列" : a.サイズ = "Bite数" : a.範囲 = "最大65535Byte" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "VARCHAR2" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列" : a.サイズ = "Bite数" : a.範囲 = "最大65535Byte" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "CHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "文字列" : a.サイズ = "Byte指定" : a.範囲 = "最大255Byte" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "NCHAR" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "UNICODE文字列" : a.サイズ = "文字数指定" : a.範囲 = "" : a.初期値 = "''"
        oracl_d_type.Add(a)

        a.init()
        a.型 = "CLOB" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列" : a.サイズ = "最大4GByte" : a.範囲 = "" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "LONG" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "文字列" : a.サイズ = "" : a.範囲 = "最大2GByte" : a.初期値 = "''"
        oracl_d_type.Add(a)
        a.init()
        a.型 = "NCLOB" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "UNICODE文字列" : a.サイズ = "" : a.範囲 = "最大4GByte" : a.初期値 = "''"
        oracl_d_type.Add(a)

        a.init()
        a.型 = "BFILE" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "バイナリオブジェクト" : a.サイズ = "最大4GByte" : a.範囲 = "" : a.初期値 = ""
        oracl_d_type.Add(a)
        a.init()
        a.型 = "BLOB" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "バイナリオブジェクト" : a.サイズ = "最大4GByte" : a.範囲 = "" : a.初期値 = ""
        oracl_d_type.Add(a)
        a.init()
        a.型 = "RAW" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 1 : a.説明 = "バイナリデータ" : a.サイズ = "最大255Byte" : a.範囲 = "" : a.初期値 = ""
        oracl_d_type.Add(a)
        a.init()
        ' The 型 "LONG RAW" contains a space, so get_oracl_データ型 finds it only when the name arrives
        ' with that space.
        a.型 = "LONG RAW" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "バイナリデータ" : a.サイズ = "" : a.範囲 = "最大2GByte" : a.初期値 = ""
        oracl_d_type.Add(a)
        a.init()
        ' ROWID is filed under type_class 4 with Framework型 System.Byte[], so a search for
        ' System.String class 4 never returns it.
        a.型 = "ROWID" : a.Framework型 = "System.Byte[]" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "" : a.サイズ = "" : a.範囲 = "" : a.初期値 = ""
        oracl_d_type.Add(a)
    End Sub
    ''' <summary>
    ''' Case-insensitive match on 型 with no renaming; an unknown name returns an init() entry with
    ''' type_class 0.
    ''' </summary>
    Public Shared Function get_oracl_データ型(ByVal データ型 As String) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        oracl_DBd_type_init()
        ret_DBd_type.init()
        If oracl_d_type.Count > 0 Then
            For i = 0 To oracl_d_type.Count - 1
                If oracl_d_type(i).型.ToLower = データ型.ToLower Then
                    ret_DBd_type = oracl_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Three-way match on 型 ignoring case, type_class and size_spec, against oracl_d_type.
    ''' </summary>
    Public Shared Function get_oracl_DBd_type(ByVal other_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If oracl_d_type.Count > 0 Then
            For i = 0 To oracl_d_type.Count - 1
                If oracl_d_type(i).型.ToLower = other_DBd_type.型.ToLower And oracl_d_type(i).type_class = other_DBd_type.type_class And oracl_d_type(i).size_spec = other_DBd_type.size_spec Then
                    ret_DBd_type = oracl_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Translates by Framework型, type_class and size_spec into the first matching oracl entry; e.g.
    ''' an mssql nvarchar entry gives NVARCHAR2, which precedes VARCHAR.
    ''' </summary>
    Public Shared Function serch_oracl_DBd_type(ByVal serch_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If oracl_d_type.Count > 0 Then
            For i = 0 To oracl_d_type.Count - 1
                If oracl_d_type(i).Framework型 = serch_DBd_type.Framework型 And oracl_d_type(i).type_class = serch_DBd_type.type_class And oracl_d_type(i).size_spec = serch_DBd_type.size_spec Then
                    ret_DBd_type = oracl_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function

    ''' <summary>
    ''' Rebuilds postg_d_type. Its date and time entries all use Framework型 System.String. A
    ''' serch_postg_DBd_type with a System.DateTime entry from another engine therefore finds no
    ''' match and returns an init() entry.
    ''' </summary>
    Public Shared Sub postg_DBd_type_init()
        Dim a As New DBd_type
        postg_d_type.Clear()
        a.init()
        a.型 = "smallint" : a.Framework型 = "System.Int16" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "2バイト符号付き整数" : a.サイズ = "16bite固定" : a.範囲 = "-32,768 ～ 32,767" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        ' For a System.Int32, class 1, size_spec 0 search, int comes before serial, so the search
        ' yields int.
        a.型 = "int" : a.Framework型 = "System.Int32" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "8バイト符号付き整数" : a.サイズ = "32bit固定" : a.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "bigint" : a.Framework型 = "System.Int64" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "8バイト符号付き整数" : a.サイズ = "64bit固定" : a.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "numeric" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 1 : a.説明 = "固定小数点指定" : a.サイズ = "可変長指定" : a.範囲 = "小数点前までは131072桁、小数点以降は16383桁" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "decimal" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 1 : a.説明 = "固定小数点指定" : a.サイズ = "可変長指定" : a.範囲 = "小数点前までは131072桁、小数点以降は16383桁" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "money" : a.Framework型 = "System.Decimal" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "固定小数点指定" : a.サイズ = "8Byte固定" : a.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "real" : a.Framework型 = "System.Single" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "単精度浮動小数点（4バイト）" : a.サイズ = "4Byte" : a.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "double precision" : a.Framework型 = "System.Double" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "倍精度浮動小数点（8バイト）" : a.サイズ = "8byte固定　桁数指定なし" : a.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324～1.79769313486231570E+308" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "smallserial" : a.Framework型 = "System.Int16" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "自動増分2バイト整数" : a.サイズ = "2Byte" : a.範囲 = "" : a.初期値 = "0"
        postg_d_type.Add(a)
        a.init()
        a.型 = "serial" : a.Framework型 = "System.Int32" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "自動増分4バイト整数" : a.サイズ = "4Byte" : a.範囲 = "" : a.初期値 = "0"
        postg_d_type.Add(a)
        ' bigserial follows serial without init(); every field is set, so nothing carries over.
        a.型 = "bigserial" : a.Framework型 = "System.Int64" : a.type_class = 1 : a.size_spec = 0 : a.説明 = "自動増分8バイト整数" : a.サイズ = "64bit固定" : a.範囲 = "0～9,223,372,036,854,775,807" : a.初期値 = "0"
        postg_d_type.Add(a)


        a.init()
        ' boolean, bit and varbit are class 1 with size_spec 2. get_SQLCREATE adds no size for
        ' them, while get_SQLALter, which tests for a nonzero size_spec, does.
        a.型 = "boolean" : a.Framework型 = "System.Boolean" : a.type_class = 1 : a.size_spec = 2 : a.説明 = "論理値（真/偽）(別名)" : a.サイズ = "1byte" : a.範囲 = "" : a.初期値 = "False"
        postg_d_type.Add(a)
        a.init()
        a.型 = "bit" : a.Framework型 = "System.Byte[]" : a.type_class = 1 : a.size_spec = 2 : a.説明 = "固定長ビット列" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "B'0'"
        postg_d_type.Add(a)
        a.init()
        a.型 = "varbit" : a.Framework型 = "System.Byte[]" : a.type_class = 1 : a.size_spec = 2 : a.説明 = "可変長ビット列" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "B'0'"
        postg_d_type.Add(a)

        a.init()
        a.型 = "date" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "暦の日付（年月日）" : a.サイズ = "" : a.範囲 = "0001-01-01～9999-12-31" : a.初期値 = "''"
        postg_d_type.Add(a)
        a.init()
        a.型 = "timestamp" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "日付と時刻（時間帯なし）" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)
        a.init()
        a.型 = "timestampz" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "時間帯付き時刻" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)
        a.init()
        a.型 = "time" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "時刻（時間帯なし）" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)
        a.init()
        a.型 = "timetz" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "時間帯付き時刻" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)
        a.init()
        a.型 = "interval" : a.Framework型 = "System.String" : a.type_class = 3 : a.size_spec = 0 : a.説明 = "時間間隔" : a.サイズ = "" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)

        a.init()
        a.型 = "varchar" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "可変長文字列" : a.サイズ = "文字数指定" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)
        a.init()
        a.型 = "char" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 1 : a.説明 = "固定長文字列" : a.サイズ = "文字数指定" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)

        a.init()
        a.型 = "text" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "可変長文字列" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)

        a.init()
        a.型 = "bytea" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "バイナリデータ（「バイトの配列（byte array）」）" : a.サイズ = "" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "point" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "平面上の幾何学的点" : a.サイズ = "16Byte固定" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "line" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "平面上の無限線" : a.サイズ = "16Byte固定" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "lseg" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "平面上の線分" : a.サイズ = "32Byte固定" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "box" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "平面上の矩形" : a.サイズ = "32Byte固定" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "path" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 1 : a.説明 = "平面上の幾何学的経路" : a.サイズ = "16+16nByte" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "polygon" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 1 : a.説明 = "平面上の閉じた幾何学的経路" : a.サイズ = "40+16n" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "circle" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "平面上の円" : a.サイズ = "24Byte固定" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)

        a.init()
        a.型 = "cidr" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "IPv4もしくはIPv6ネットワークアドレス" : a.サイズ = "7または19Byte" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "inet" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "Pv4もしくはIPv6ホストアドレス" : a.サイズ = "7または19Byte" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "macaddr" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "MAC（Media Access Control）アドレス" : a.サイズ = "6Byte" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)
        a.init()
        a.型 = "uuid" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "汎用一意識別子" : a.サイズ = "128bit" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)

        a.init()
        a.型 = "json" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "テキストのJSONデータ" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)
        a.init()
        a.型 = "jsonb" : a.Framework型 = "System.Byte[]" : a.type_class = 5 : a.size_spec = 0 : a.説明 = "バイナリのJSONデータ" : a.サイズ = "" : a.範囲 = "" : a.初期値 = ""
        postg_d_type.Add(a)

        a.init()
        a.型 = "xml" : a.Framework型 = "System.String" : a.type_class = 4 : a.size_spec = 0 : a.説明 = "XMLデータ" : a.サイズ = "" : a.範囲 = "" : a.初期値 = "''"
        postg_d_type.Add(a)
    End Sub
    ''' <summary>
    ''' Case-insensitive match on 型 with no renaming, so a name like "double precision" must arrive
    ''' with its space.
    ''' </summary>
    Public Shared Function get_postg_データ型(ByVal データ型 As String) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        postg_DBd_type_init()
        ret_DBd_type.init()
        If postg_d_type.Count > 0 Then
            For i = 0 To postg_d_type.Count - 1
                If postg_d_type(i).型.ToLower = データ型.ToLower Then
                    ret_DBd_type = postg_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function

    ''' <summary>
    ''' Same three-way match as the other get_*_DBd_type functions, here against postg_d_type.
    ''' </summary>
    Public Shared Function get_postg_DBd_type(ByVal origin_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If postg_d_type.Count > 0 Then
            For i = 0 To postg_d_type.Count - 1
                If postg_d_type(i).型.ToLower = origin_DBd_type.型.ToLower And postg_d_type(i).type_class = origin_DBd_type.type_class And postg_d_type(i).size_spec = origin_DBd_type.size_spec Then
                    ret_DBd_type = postg_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Translates by Framework型, type_class and size_spec into the first matching postg entry.
    ''' </summary>
    Public Shared Function serch_postg_DBd_type(ByVal serch_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        Dim i As Integer
        d_type_init()
        ret_DBd_type.init()
        If postg_d_type.Count > 0 Then
            For i = 0 To postg_d_type.Count - 1
                If postg_d_type(i).Framework型 = serch_DBd_type.Framework型 And postg_d_type(i).type_class = serch_DBd_type.type_class And postg_d_type(i).size_spec = serch_DBd_type.size_spec Then
                    ret_DBd_type = postg_d_type(i)
                    Exit For
                End If
            Next
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Dispatches on a one-letter engine code: S to mssql, A to msacc, O to oracl, M to mysql and P
    ''' to postg. Any other code returns a default structure that was never init()'d, so its strings
    ''' are Nothing and its type_class is 0.
    ''' </summary>
    Public Shared Function get_DB_データ型(ByVal database As String, ByVal データ型 As String) As DBd_type
        Dim ret_DBd_type As New DBd_type
        If database = "S" Then
            ret_DBd_type = get_mssql_データ型(データ型)
        ElseIf database = "A" Then
            ret_DBd_type = get_msacc_データ型(データ型)
        ElseIf database = "O" Then
            ret_DBd_type = get_oracl_データ型(データ型)
        ElseIf database = "M" Then
            ret_DBd_type = get_mysql_データ型(データ型)
        ElseIf database = "P" Then
            ret_DBd_type = get_postg_データ型(データ型)
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Same dispatch as get_DB_データ型, forwarding to the three-way get_*_DBd_type matches. An unknown
    ''' code gives a type_class 0 result with Nothing strings.
    ''' </summary>
    Public Shared Function get_DBd_type(ByVal database As String, ByVal other_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        If database = "S" Then
            ret_DBd_type = get_mssql_DBd_type(other_DBd_type)
        ElseIf database = "A" Then
            ret_DBd_type = get_msacc_DBd_type(other_DBd_type)
        ElseIf database = "O" Then
            ret_DBd_type = get_oracl_DBd_type(other_DBd_type)
        ElseIf database = "M" Then
            ret_DBd_type = get_mysql_DBd_type(other_DBd_type)
        ElseIf database = "P" Then
            ret_DBd_type = get_postg_DBd_type(other_DBd_type)
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Same dispatch, forwarding to the serch_* functions that translate a type by Framework型,
    ''' type_class and size_spec. get_SQLALter uses it to pick the target engine's type for a column
    ''' being added.
    ''' </summary>
    Public Shared Function serch_DBd_type(ByVal database As String, ByVal other_DBd_type As DBd_type) As DBd_type
        Dim ret_DBd_type As New DBd_type
        If database = "S" Then
            ret_DBd_type = serch_mssql_DBd_type(other_DBd_type)
        ElseIf database = "A" Then
            ret_DBd_type = serch_msacc_DBd_type(other_DBd_type)
        ElseIf database = "O" Then
            ret_DBd_type = serch_oracl_DBd_type(other_DBd_type)
        ElseIf database = "M" Then
            ret_DBd_type = serch_mysql_DBd_type(other_DBd_type)
        ElseIf database = "P" Then
            ret_DBd_type = serch_postg_DBd_type(other_DBd_type)
        End If
        Return ret_DBd_type
    End Function
    ''' <summary>
    ''' Opens dbcn with the given connection string, unless it is already open; in that case it
    ''' returns True at once without applying the new string. dbcn must already be an instance,
    ''' since its State is read first. Only OdbcException is caught: its base message goes to
    ''' errmsg, and to the error log when logsw is True, and the result is False. Any other
    ''' exception reaches the caller.
    ''' </summary>
    Public Shared Function DBopen(ByRef dbcn As OdbcConnection, ByVal connectstring As String, Optional ByVal logsw As Boolean = False, Optional ByRef errmsg As String = "") As Boolean
        Dim ret_sw As Boolean = False
        If dbcn.State = ConnectionState.Open Then
            Return True
        End If
        dbcn.ConnectionString = connectstring
        ' ConnectionTimeout is in seconds, so a server that does not answer within 15 seconds
        ' makes Open fail and the function return False.
        dbcn.ConnectionTimeout = 15
        Try
            dbcn.Open()
            ret_sw = True
        Catch ex As OdbcException
            errmsg = ex.GetBaseException.Message
            If logsw = True Then
                gplib.gpbase.error_log(errmsg)
            End If
            ret_sw = False
        Finally

        End Try
        Return ret_sw
    End Function
    ''' <summary>
    ''' Runs a query and returns its open reader, which the caller must Close. On OdbcException, the
    ''' base message and the SQL text are logged and Nothing is returned, so callers test the result
    ''' for Nothing before reading.
    ''' </summary>
    Public Shared Function DBread(ByRef dbcn As OdbcConnection, ByVal sql As String, Optional logsw As Boolean = False) As OdbcDataReader
        Dim rd As OdbcDataReader = Nothing
        Dim msg As String
        Dim cmd As OdbcCommand = dbcn.CreateCommand()
        cmd.CommandText = sql
        ' 15 seconds for the query itself, separate from the connection timeout set in DBopen.
        cmd.CommandTimeout = 15
        cmd.UpdatedRowSource = UpdateRowSource.None
        Try
            rd = cmd.ExecuteReader
            Return rd
        Catch ex As OdbcException
            msg = ex.GetBaseException.Message & ";SQL=" & sql
            gplib.gpbase.error_log(msg)
            Return rd
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Like DBread, but passes CommandBehavior.SingleRow, which tells the driver that only the
    ''' first row is wanted. Get_table_line_counts and get_Framwork_Type use it for queries that
    ''' need at most one row.
    ''' </summary>
    Public Shared Function DBoneread(ByRef dbcn As OdbcConnection, ByVal sql As String, Optional logsw As Boolean = False) As OdbcDataReader
        Dim rd As OdbcDataReader = Nothing
        Dim msg As String
        Dim cmd As OdbcCommand = dbcn.CreateCommand()
        cmd.CommandText = sql
        cmd.CommandTimeout = 15
        cmd.UpdatedRowSource = UpdateRowSource.None
        Try
            rd = cmd.ExecuteReader(CommandBehavior.SingleRow)
            Return rd
        Catch ex As OdbcException
            msg = ex.GetBaseException.Message & ";SQL=" & sql
            gplib.gpbase.error_log(msg)
            Return rd
        Finally

        End Try
    End Function
    'insert update deleate
    Public Shared Function DBexcute(ByRef dbcn As OdbcConnection, ByVal sql As String, Optional logsw As Boolean = False) As Boolean
        ' Runs an INSERT, UPDATE, DELETE or other non-query statement and returns True when
        ' ExecuteNonQuery reports a nonzero count, negative counts included. An UPDATE that
        ' matches no rows therefore returns False just as a failure does, so the result alone
        ' cannot tell zero rows from an error.
        Dim ret_count As Integer
        Dim cmd As OdbcCommand = dbcn.CreateCommand()
        Dim msg As String
        cmd.CommandText = sql
        cmd.CommandTimeout = 15
        Try
            ret_count = cmd.ExecuteNonQuery()
            If ret_count <> 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As OdbcException
            ' ret_count is still at its default 0 here, because this block is reached only when
            ' ExecuteNonQuery throws before assigning it; the logged result is therefore always 0.
            msg = ex.GetBaseException.Message & ";SQL=" & sql & ";結果：" & ret_count.ToString
            gplib.gpbase.error_log(msg)
            Return False
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Doubles every single quote so that the text can sit inside a '...' SQL literal; for example,
    ''' it's becomes it''s. An empty string returns an empty string, and Nothing throws at the
    ''' Length test.
    ''' </summary>
    Public Shared Function charconvert_SQL(ByVal SQL_String As String) As String
        Dim rstr As String = ""
        Dim i As Integer
        If SQL_String.Length > 0 Then
            For i = 0 To SQL_String.Length - 1
                ' Works one character at a time with Substring and string concatenation, so the
                ' cost grows with the square of the length for long input.
                If SQL_String.Substring(i, 1) = "'" Then
                    rstr &= "''"
                Else
                    rstr &= SQL_String.Substring(i, 1)
                End If
            Next
        End If
        Return rstr
    End Function
    ''' <summary>
    ''' Refills tablelist with the base tables of the connection, numbered from 1 in catalog order,
    ''' each with its row count. Each kept table costs one COUNT(*) query, so the run time grows
    ''' with the number and size of the tables.
    ''' </summary>
    Public Shared Sub Set_tablelist(ByRef dbcn As OdbcConnection, ByRef tablelist As List(Of DB_table))

        Dim dbtable As DataTable
        Dim dbrow As DataRow
        ' One structure variable is reused. Init at the top of each pass clears it, and Add stores
        ' a copy, so later passes do not change entries already in the list.
        Dim wk_table As New DB_table
        Dim i As Integer
        Dim ix As Integer = 0
        'テーブルスキーマ一覧取得
        dbtable = dbcn.GetSchema("Tables")
        ' Clear runs after GetSchema, so if the schema call throws, the caller's list keeps its
        ' previous contents.
        tablelist.Clear()
        'テーブル一覧
        For i = 0 To dbtable.Rows.Count - 1
            wk_table.Init()
            dbrow = dbtable.Rows(i)
            ' ToString turns a DBNull catalog value into an empty string, so these fields are
            ' never Nothing.
            wk_table.T_TABLE_CAT = dbrow.Item("TABLE_CAT").ToString
            wk_table.T_TABLE_SCHEM = dbrow.Item("TABLE_SCHEM").ToString
            wk_table.T_TABLE_NAME = dbrow.Item("TABLE_NAME").ToString
            wk_table.T_TABLE_TYPE = dbrow.Item("TABLE_TYPE").ToString
            wk_table.T_REMARKS = dbrow.Item("REMARKS").ToString
            'テーブルでシステムを含まないもの
            If wk_table.T_TABLE_TYPE = "TABLE" And wk_table.T_TABLE_SCHEM <> "sys" Then
                ' Only rows whose TABLE_TYPE is exactly "TABLE" and whose schema is not "sys" are
                ' kept, so views and system tables are skipped. T_NO counts kept rows only, so the
                ' numbers stay consecutive; e.g. catalog rows TABLE, VIEW, TABLE give T_NO 1 and
                ' 2.
                ix += 1
                wk_table.T_NO = ix
                wk_table.T_linecounts = Get_table_line_counts(dbcn, wk_table.T_TABLE_NAME)
                tablelist.Add(wk_table)
            End If
        Next
        dbtable = Nothing
    End Sub

    ''' <summary>
    ''' Counts the rows of one table with SELECT COUNT(*), wrapping the name in square brackets with
    ''' each ] doubled, so a name a]b becomes [a]]b]. If the query fails, DBoneread has already
    ''' logged it and 0 is returned, the same value as for an empty table.
    ''' </summary>
    Public Shared Function Get_table_line_counts(ByRef dbcn As OdbcConnection, ByVal tablename As String) As Decimal
        Dim rst As OdbcDataReader
        Dim sql As String
        Dim ret_counter As Decimal = 0
        sql = "SELECT COUNT(*) AS COUNTER FROM [" & Replace(tablename, "]", "]]") & "]"

        rst = DBoneread(dbcn, sql)
        If IsNothing(rst) = False Then
            ' Read is not checked because COUNT(*) without GROUP BY yields exactly one row. CDec
            ' accepts whatever integer width the driver returns.
            rst.Read()
            ret_counter = CDec(rst.Item("COUNTER"))
            rst.Close()
            rst = Nothing
        End If
        Return ret_counter
    End Function

    ''' <summary>
    ''' Returns the position of the first table whose T_TABLE_NAME equals the name exactly, or -1
    ''' when there is none or the list is empty. Schema and catalog are not compared, so same-named
    ''' tables in two schemas resolve to the first.
    ''' </summary>
    Public Shared Function get_table_index(ByVal tablelist As List(Of DB_table), ByVal tablename As String) As Integer
        Dim ret_index As Integer = -1
        Dim i As Integer
        Dim wk_table As DB_table
        If tablelist.Count > 0 Then
            For i = 0 To tablelist.Count - 1
                wk_table = tablelist(i)
                If wk_table.T_TABLE_NAME = tablename Then
                    ret_index = i
                    Exit For
                End If
            Next
        End If
        Return ret_index
    End Function
    ''' <summary>
    ''' Same search as get_table_index, reduced to found or not found.
    ''' </summary>
    Public Shared Function table_exist_chk(ByVal tablelist As List(Of DB_table), ByVal tablename As String) As Boolean
        Dim ret_sw As Boolean = False
        Dim i As Integer
        Dim wk_table As DB_table
        If tablelist.Count > 0 Then
            For i = 0 To tablelist.Count - 1
                wk_table = tablelist(i)
                If wk_table.T_TABLE_NAME = tablename Then
                    ret_sw = True
                    Exit For
                End If
            Next
        End If
        Return ret_sw
    End Function
    ''' <summary>
    ''' Clears T_checked on every entry. tablelist is passed ByVal, but List is a reference type, so
    ''' the caller's list is the one changed.
    ''' </summary>
    Public Shared Sub setALL_tablelist_checked_off(ByVal tablelist As List(Of DB_table))
        Dim i As Integer
        Dim wk_table As New DB_table
        For i = 0 To tablelist.Count - 1
            wk_table = tablelist(i)
            wk_table.T_checked = False
            ' Indexing a List of structures yields a copy, so setting T_checked on wk_table alone
            ' would leave the list as it was. Removing the old element and inserting the copy at
            ' the same index writes the change back and keeps the order.
            tablelist.RemoveAt(i)
            tablelist.Insert(i, wk_table)
        Next
    End Sub
    ''' <summary>
    ''' Sets T_checked on every entry, writing each changed copy back in place as
    ''' setALL_tablelist_checked_off does.
    ''' </summary>
    Public Shared Sub setALL_tablelist_checked_on(ByVal tablelist As List(Of DB_table))
        Dim i As Integer
        Dim wk_table As New DB_table
        For i = 0 To tablelist.Count - 1
            wk_table = tablelist(i)
            wk_table.T_checked = True
            tablelist.RemoveAt(i)
            tablelist.Insert(i, wk_table)
        Next
    End Sub
    ''' <summary>
    ''' Clears T_checked on the first entry whose name matches exactly. Other entries, later
    ''' duplicates included, are untouched, and an unknown name changes nothing.
    ''' </summary>
    Public Shared Sub set_tablelist_checked_off(ByVal tablelist As List(Of DB_table), ByVal tablename As String)
        Dim i As Integer
        Dim wk_table As New DB_table
        For i = 0 To tablelist.Count - 1
            If tablelist(i).T_TABLE_NAME = tablename Then
                wk_table = tablelist(i)
                wk_table.T_checked = False
                tablelist.RemoveAt(i)
                tablelist.Insert(i, wk_table)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets T_checked on the first exactly matching entry only, by the same copy-and-replace step.
    ''' </summary>
    Public Shared Sub set_tablelist_checked_on(ByVal tablelist As List(Of DB_table), ByVal tablename As String)
        Dim i As Integer
        Dim wk_table As New DB_table
        For i = 0 To tablelist.Count - 1
            If tablelist(i).T_TABLE_NAME = tablename Then
                wk_table = tablelist(i)
                wk_table.T_checked = True
                tablelist.RemoveAt(i)
                tablelist.Insert(i, wk_table)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Recounts the rows of the first table with this name and stores the new T_linecounts in
    ''' place; a failed count stores 0.
    ''' </summary>
    Public Shared Sub set_tablelist_linecount(ByRef dbcn As OdbcConnection, ByVal tablelist As List(Of DB_table), ByVal tablename As String)
        Dim i As Integer
        Dim wk_table As New DB_table
        For i = 0 To tablelist.Count - 1
            If tablelist(i).T_TABLE_NAME = tablename Then
                wk_table = tablelist(i)
                wk_table.T_linecounts = Get_table_line_counts(dbcn, tablename)

                tablelist.RemoveAt(i)
                tablelist.Insert(i, wk_table)
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' True when entry i of indexlist is unique (I_NON_UNIQUE = 0) and the first unique entry of its
    ''' column, so that a column of several unique indexes is taken once.
    ''' </summary>
    Public Shared Function first_unique_column(ByVal indexlist As List(Of DB_index), ByVal i As Integer) As Boolean
        ' Example: with entries (id, unique), (id, unique), (name, non-unique), i = 0 gives True
        ' because FindIndex finds entry 0 itself. i = 1 gives False because FindIndex again
        ' returns 0, and i = 2 fails the first test. And is not short-circuiting, so FindIndex
        ' runs even for non-unique entries.
        Return indexlist(i).I_NON_UNIQUE = 0 And indexlist.FindIndex(Function(x) x.I_NON_UNIQUE = 0 And x.I_COLUMN_NAME = indexlist(i).I_COLUMN_NAME) = i
    End Function

    ''' <summary>
    ''' Returns the index of the first column whose C_COLUMN_NAME equals the name exactly, or -1
    ''' when there is none or the list is empty.
    ''' </summary>
    Public Shared Function get_column_index(ByVal columnlist As List(Of DB_column), ByVal columnename As String) As Integer
        Dim ret_index As Integer = -1
        Dim i As Integer
        Dim wk_column As DB_column
        If columnlist.Count > 0 Then
            For i = 0 To columnlist.Count - 1
                wk_column = columnlist(i)
                If wk_column.C_COLUMN_NAME = columnename Then
                    ret_index = i
                    Exit For
                End If
            Next
        End If
        Return ret_index
    End Function
    ''' <summary>
    ''' Same search as get_column_index, reduced to found or not found.
    ''' </summary>
    Public Shared Function column_exist_chk(ByVal columnlist As List(Of DB_column), ByVal columnname As String) As Boolean
        Dim ret_sw As Boolean = False
        Dim i As Integer
        Dim wk_column As DB_column
        If columnlist.Count > 0 Then
            For i = 0 To columnlist.Count - 1
                wk_column = columnlist(i)
                If wk_column.C_COLUMN_NAME = columnname Then
                    ret_sw = True
                    Exit For
                End If
            Next
        End If
        Return ret_sw
    End Function
    ''' <summary>
    ''' Builds the statements that bring the L table in line with the R column list. Each R column
    ''' with no same-named L column is added, and each same-named column of the same class but
    ''' different size is altered. L columns missing from R are never touched. The result is the ADD
    ''' statement, a blank line, then one ALTER statement per altered column, or an empty string
    ''' when there is nothing to change.
    ''' </summary>
    Public Shared Function get_SQLALter(ByVal R_database As String, ByVal R_tablename As String, ByVal R_columnlist As List(Of DB_column), ByVal L_database As String, ByVal L_tablename As String, ByVal L_columnlist As List(Of DB_column)) As String
        Dim ret_str As String = ""
        Dim sql_add As String = ""
        Dim sql_alter As String = ""

        ' Counts added columns from -1, so the first missing column (add_index 0) opens the ADD
        ' statement and each later one is prefixed with a comma.
        Dim add_index As Integer = -1
        Dim i, j As Integer
        Dim column_found_sw As Boolean
        Dim column_same_sw As Boolean
        Dim R_wk_type As New DBd_type
        Dim l_wk_type As New DBd_type
        ' If either list is empty, nothing is compared and the function returns an empty string,
        ' even when L has no columns and every R column would be missing.
        If R_columnlist.Count > 0 And L_columnlist.Count > 0 Then
            For i = 0 To R_columnlist.Count - 1
                column_found_sw = False
                column_same_sw = False
                ' The R type is looked up once per R column. An unknown name or engine code gives
                ' type_class 0, and two class 0 types count as the same class below.
                R_wk_type = get_DB_データ型(R_database, R_columnlist(i).C_TYPE_NAME)
                For j = 0 To L_columnlist.Count - 1
                    'カラム名が同じ時
                    If R_columnlist(i).C_COLUMN_NAME = L_columnlist(j).C_COLUMN_NAME Then
                        column_found_sw = True
                        ' The L column's own type name is resolved through the L engine's table,
                        ' its renames included.
                        l_wk_type = get_DB_データ型(L_database, L_columnlist(j).C_TYPE_NAME)
                        'タイプクラスが同じ時
                        If R_wk_type.type_class = l_wk_type.type_class Then
                            'タイプフレームワーククラスが比較可能な時( class 0:null class 2:bool class 4:string class 5:obj)
                            If R_wk_type.type_class = 1 Then
                                If R_wk_type.size_spec = 1 Then '桁数とサイズ
                                    ' Example: R decimal(18,2) against L decimal(18,4) differs in
                                    ' C_DECIMAL_DIGITS, so an ALTER is produced. R int against L
                                    ' int (size_spec 0) counts as the same whatever sizes the
                                    ' catalog reports.
                                    If R_columnlist(i).C_COLUMN_SIZE = L_columnlist(j).C_COLUMN_SIZE And R_columnlist(i).C_DECIMAL_DIGITS = L_columnlist(j).C_DECIMAL_DIGITS Then
                                        column_same_sw = True
                                    Else
                                        column_same_sw = False
                                    End If
                                Else
                                    column_same_sw = True
                                End If
                            ElseIf R_wk_type.type_class = 4 Or R_wk_type.type_class = typetype.バイナリデータ Then
                                If R_wk_type.size_spec = 1 Then '桁数とサイズ
                                    ' Sizes must be equal here, so R nvarchar(50) against L
                                    ' nvarchar(100) also gets an ALTER, setting L to 50.
                                    ' column_compare_chk accepts R <= L and treats that pair as
                                    ' matching.
                                    If R_columnlist(i).C_COLUMN_SIZE = L_columnlist(j).C_COLUMN_SIZE Then
                                        column_same_sw = True
                                    Else
                                        column_same_sw = False
                                    End If
                                Else
                                    column_same_sw = True
                                End If
                            Else
                                ' Classes other than 1, 4 and 5, such as date and boolean, are the
                                ' same on a class match alone, as in column_compare_chk.
                                column_same_sw = True
                            End If
                        Else
                            ' When the classes differ, Exit For skips the ALTER step. Because
                            ' column_found_sw is already True, such a column gets neither ADD nor
                            ' ALTER.
                            column_same_sw = False
                            Exit For
                        End If
                        If column_same_sw = False Then
                            ' Each changed column gets a statement of its own, as ALTER COLUMN
                            ' takes one column.
                            sql_alter &= "ALTER TABLE [" & L_tablename & "] ALTER COLUMN" & vbCrLf
                            sql_alter &= " "
                            ' The type written is l_wk_type.型, the L engine table's spelling, not
                            ' the L column's reported name. After the mssql renames, an L
                            ' varchar(100) column facing an R varchar(50) is rewritten as
                            ' nvarchar(50).
                            sql_alter &= "[" & R_columnlist(i).C_COLUMN_NAME & "]" & Space(1) & l_wk_type.型
                            ' The size and digits come from the R column, so L takes on R's
                            ' length. Digits are appended whenever R's C_DECIMAL_DIGITS is
                            ' nonzero, whatever the class.
                            If l_wk_type.size_spec <> 0 Then
                                sql_alter &= "("
                                sql_alter &= R_columnlist(i).C_COLUMN_SIZE.ToString
                                If R_columnlist(i).C_DECIMAL_DIGITS <> 0 Then
                                    sql_alter &= "," & R_columnlist(i).C_DECIMAL_DIGITS.ToString
                                End If
                                sql_alter &= ")"
                            End If
                            sql_alter &= vbCrLf
                        End If
                        ' Only the first L column with the R column's name is examined.
                        Exit For
                    End If
                Next
                ' An R column with no same-named L column goes into the ADD statement.
                If column_found_sw = False Then
                    add_index += 1
                    If add_index = 0 Then
                        sql_add = "ALTER TABLE [" & L_tablename & "] ADD" & vbCrLf
                    End If
                    If add_index > 0 Then
                        sql_add &= ","
                    Else
                        sql_add &= " "
                    End If
                    ' Between two different engines, the type is translated by Framework型,
                    ' type_class and size_spec. When that finds nothing, l_wk_type is an init()
                    ' entry, so only the bracketed column name is written, with no type.
                    If R_database = L_database Then
                        l_wk_type = R_wk_type
                    Else
                        l_wk_type = serch_DBd_type(L_database, R_wk_type)
                    End If
                    ' Example: R columns id int, name nvarchar(50) and memo ntext against an L
                    ' table with only id, both on engine S. The result is ALTER TABLE [T] ADD,
                    ' then " [name] nvarchar(50)", then ",[memo] ntext", each on its own line.
                    sql_add &= "[" & R_columnlist(i).C_COLUMN_NAME & "]" & Space(1) & l_wk_type.型
                    If l_wk_type.size_spec <> 0 Then
                        sql_add &= "("
                        sql_add &= R_columnlist(i).C_COLUMN_SIZE.ToString
                        If R_columnlist(i).C_DECIMAL_DIGITS <> 0 Then
                            sql_add &= "," & R_columnlist(i).C_DECIMAL_DIGITS.ToString
                        End If
                        sql_add &= ")"
                    End If
                    sql_add &= vbCrLf
                End If
            Next
        End If
        If sql_add <> "" Then
            ret_str = sql_add
        End If
        If ret_str <> "" Then
            If sql_alter <> "" Then
                ' sql_add already ends with vbCrLf, so the two more leave two empty lines before
                ' the first ALTER.
                ret_str &= vbCrLf & vbCrLf & sql_alter
            End If
        Else
            ret_str = sql_alter
        End If
        Return ret_str
    End Function
    ''' <summary>
    ''' Returns True when every unique R index row has some L index row on the same column name,
    ''' whether or not that L row is unique. It stops at the first unique R column without an L
    ''' counterpart. If R has no unique rows, ret_sw keeps its Boolean default False and so does the
    ''' result; either list being empty also gives False.
    ''' </summary>
    Public Shared Function primarykey_copare_chk(ByVal R_database As String, ByRef R_indexlist As List(Of DB_index), ByVal L_database As String, ByVal L_indexlist As List(Of DB_index)) As Boolean
        Dim ret_sw As Boolean
        Dim key_sw As Boolean = True
        Dim i, j As Integer
        If R_indexlist.Count > 0 And L_indexlist.Count > 0 Then
            For i = 0 To R_indexlist.Count - 1
                If R_indexlist(i).I_NON_UNIQUE = 0 Then
                    ret_sw = False
                    For j = 0 To L_indexlist.Count - 1
                        ' Only I_COLUMN_NAME is compared; index names and column order play no
                        ' part. Two single-column keys on a and b therefore match one two-column
                        ' key on (a, b).
                        If R_indexlist(i).I_COLUMN_NAME = L_indexlist(j).I_COLUMN_NAME Then
                            ret_sw = True
                            Exit For
                        End If
                    Next
                    If ret_sw = False Then
                        Exit For
                    End If
                End If
            Next
            ' key_sw takes the state of the last unique R row examined, which is True only if the
            ' loop got through every unique row without a miss.
            key_sw = ret_sw
        Else
            key_sw = False
        End If
        Return key_sw
    End Function
    ''' <summary>
    ''' Returns True only when every R column has a same-named L column of a compatible type. Each
    ''' missing or incompatible R column gets C_checked = True, and the loop continues so that all
    ''' of them are marked. Either list being empty returns False without marking anything, and L
    ''' columns absent from R do not affect the result.
    ''' </summary>
    Public Shared Function column_compare_chk(ByVal R_database As String, ByRef R_columnlist As List(Of DB_column), ByVal L_database As String, ByVal L_columnlist As List(Of DB_column)) As Boolean
        Dim ret_sw As Boolean = True
        Dim chk_sw_1, chk_sw_2 As Boolean
        Dim i, j As Integer
        Dim R_wk_type As New DBd_type
        Dim l_wk_type As New DBd_type
        If R_columnlist.Count > 0 And L_columnlist.Count > 0 Then
            For i = 0 To R_columnlist.Count - 1
                chk_sw_1 = False
                chk_sw_2 = False
                R_wk_type = get_DB_データ型(R_database, R_columnlist(i).C_TYPE_NAME)
                For j = 0 To L_columnlist.Count - 1
                    'カラム名が同じ時
                    If R_columnlist(i).C_COLUMN_NAME = L_columnlist(j).C_COLUMN_NAME Then
                        chk_sw_1 = True
                        l_wk_type = get_DB_データ型(L_database, L_columnlist(j).C_TYPE_NAME)
                        'タイプクラスが同じ時
                        If R_wk_type.type_class = l_wk_type.type_class Then
                            'タイプフレームワーククラスが比較可能な時( class 0:null class 2:bool class 4:string class 5:obj)
                            If R_wk_type.type_class = 1 Then
                                If R_wk_type.size_spec = 1 Then '桁数とサイズ
                                    If R_columnlist(i).C_COLUMN_SIZE = L_columnlist(j).C_COLUMN_SIZE And R_columnlist(i).C_DECIMAL_DIGITS = L_columnlist(j).C_DECIMAL_DIGITS Then
                                        chk_sw_2 = True
                                    Else
                                        chk_sw_2 = False
                                    End If
                                Else
                                    chk_sw_2 = True
                                End If
                            ElseIf R_wk_type.type_class = 4 Or R_wk_type.type_class = typetype.バイナリデータ Then
                                If R_wk_type.size_spec = 1 Then '桁数とサイズ
                                    ' Text and binary sizes pass when R fits in L: R varchar(50)
                                    ' with L varchar(100) passes, while R 100 with L 50 fails.
                                    If R_columnlist(i).C_COLUMN_SIZE <= L_columnlist(j).C_COLUMN_SIZE Then
                                        chk_sw_2 = True
                                    Else
                                        chk_sw_2 = False
                                    End If
                                Else
                                    chk_sw_2 = True
                                End If
                            Else
                                ' Two types that neither engine table knows both have type_class
                                ' 0, so they land here and count as matching.
                                chk_sw_2 = True
                            End If
                        Else
                            chk_sw_2 = False
                        End If
                        Exit For
                    End If
                Next
                ' A missing column (chk_sw_1 False) and a differing one (chk_sw_2 False) are
                ' marked the same way. The copy is written back because list elements are
                ' structures.
                If chk_sw_1 = False Or chk_sw_2 = False Then
                    Dim wk_column As New DB_column
                    wk_column = R_columnlist(i)
                    wk_column.C_checked = True
                    R_columnlist.RemoveAt(i)
                    R_columnlist.Insert(i, wk_column)
                    ret_sw = False
                End If
            Next
        Else
            ret_sw = False
        End If
        Return ret_sw
    End Function
    ''' <summary>
    ''' Scores the R columns with the same rules as get_SQLALter, where text and binary sizes must
    ''' be equal. Each failing R column is marked with C_checked, and the result is True only when
    ''' strictly more R columns pass than fail.
    ''' </summary>
    Public Shared Function data_movable_chk(ByVal R_database As String, ByRef R_columnlist As List(Of DB_column), ByVal L_database As String, ByVal L_columnlist As List(Of DB_column)) As Boolean
        Dim ret_sw As Boolean
        Dim chk_sw_1, chk_sw_2 As Boolean
        Dim i, j As Integer
        Dim R_wk_type As New DBd_type
        Dim l_wk_type As New DBd_type
        Dim ok_counts As Integer = 0
        Dim ng_counts As Integer = 0

        ret_sw = True
        If R_columnlist.Count > 0 And L_columnlist.Count > 0 Then
            For i = 0 To R_columnlist.Count - 1
                chk_sw_1 = False
                chk_sw_2 = False
                R_wk_type = get_DB_データ型(R_database, R_columnlist(i).C_TYPE_NAME)
                For j = 0 To L_columnlist.Count - 1
                    'カラム名が同じ時
                    If R_columnlist(i).C_COLUMN_NAME = L_columnlist(j).C_COLUMN_NAME Then
                        chk_sw_1 = True
                        l_wk_type = get_DB_データ型(L_database, L_columnlist(j).C_TYPE_NAME)
                        'タイプクラスが同じ時
                        If R_wk_type.type_class = l_wk_type.type_class Then
                            'タイプフレームワーククラスが比較可能な時( class 0:null class 2:bool class 4:string class 5:obj)
                            If R_wk_type.type_class = 1 Then
                                If R_wk_type.size_spec = 1 Then '桁数とサイズ
                                    If R_columnlist(i).C_COLUMN_SIZE = L_columnlist(j).C_COLUMN_SIZE And R_columnlist(i).C_DECIMAL_DIGITS = L_columnlist(j).C_DECIMAL_DIGITS Then
                                        chk_sw_2 = True
                                    Else
                                        chk_sw_2 = False
                                    End If
                                Else
                                    chk_sw_2 = True
                                End If
                            ElseIf R_wk_type.type_class = 4 Or R_wk_type.type_class = typetype.バイナリデータ Then
                                If R_wk_type.size_spec = 1 Then '桁数とサイズ
                                    If R_columnlist(i).C_COLUMN_SIZE = L_columnlist(j).C_COLUMN_SIZE Then
                                        chk_sw_2 = True
                                    Else
                                        chk_sw_2 = False
                                    End If
                                Else
                                    chk_sw_2 = True
                                End If
                            Else
                                chk_sw_2 = True
                            End If
                        Else
                            chk_sw_2 = False
                        End If
                        Exit For
                    End If
                Next
                If chk_sw_1 = False Or chk_sw_2 = False Then
                    Dim wk_column As New DB_column
                    wk_column = R_columnlist(i)
                    wk_column.C_checked = True
                    R_columnlist.RemoveAt(i)
                    R_columnlist.Insert(i, wk_column)
                    ng_counts += 1
                Else
                    ok_counts += 1
                End If
            Next
            ' Example: 4 passing and 3 failing columns give True; 3 and 3 give False, so a tie
            ' counts as not movable.
            If ok_counts > ng_counts Then
                ret_sw = True
            Else
                ret_sw = False
            End If
        Else
            ret_sw = False
        End If
        Return ret_sw
    End Function
    ''' <summary>
    ''' Refills indexlist with the catalog's index rows for one table, numbered from 1, skipping
    ''' rows in schema "sys".
    ''' </summary>
    Public Shared Sub Set_indexlist(ByRef dbcn As OdbcConnection, ByVal tablename As String, ByRef indexlist As List(Of DB_index))

        Dim dbtable As DataTable
        Dim wk_index As New DB_index
        ' New String(3) makes four restriction slots. Only the third is set, to the table name,
        ' and the Nothing slots impose no filter.
        Dim restr As String() = New String(3) {}
        Dim i As Integer
        Dim ix As Integer = 0
        'テーブルスキーマ一覧取得
        restr(2) = tablename
        ' Clear follows this call, so if GetSchema throws, the caller's list is left as it was.
        dbtable = dbcn.GetSchema("indexes", restr)
        indexlist.Clear()
        'テーブル一覧
        For i = 0 To dbtable.Rows.Count - 1
            wk_index.Init()
            wk_index.I_TABLE_CAT = dbtable.Rows(i).Item("TABLE_CAT").ToString
            wk_index.I_TABLE_SCHEM = dbtable.Rows(i).Item("TABLE_SCHEM").ToString
            wk_index.I_TABLE_NAME = dbtable.Rows(i).Item("TABLE_NAME").ToString
            ' CShort of NON_UNIQUE gives the 0 that marks a unique row for first_unique_column and
            ' the other index routines.
            wk_index.I_NON_UNIQUE = CShort(dbtable.Rows(i).Item("NON_UNIQUE"))
            wk_index.I_INDEX_QUALIFIER = dbtable.Rows(i).Item("INDEX_QUALIFIER").ToString
            wk_index.I_INDEX_NAME = dbtable.Rows(i).Item("INDEX_NAME").ToString
            wk_index.I_TYPE = CShort(dbtable.Rows(i).Item("Type"))
            wk_index.I_ORDINAL_POSITION = CShort(dbtable.Rows(i).Item("ORDINAL_POSITION"))
            wk_index.I_COLUMN_NAME = dbtable.Rows(i).Item("COLUMN_NAME").ToString
            wk_index.I_ASC_OR_DESC = dbtable.Rows(i).Item("ASC_OR_DESC").ToString
            wk_index.I_FILTER_CONDITION = dbtable.Rows(i).Item("FILTER_CONDITION").ToString
            'テーブルでシステムを含まないもの
            If wk_index.I_TABLE_SCHEM <> "sys" Then
                ' I_NO counts kept rows only, so it stays consecutive after system rows are
                ' dropped.
                ix += 1
                wk_index.I_NO = ix
                indexlist.Add(wk_index)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Refills columnlist with one DB_column per catalog column of the table, numbered from 1. For
    ''' each kept column it runs a one-row query to learn the reader's .NET field type.
    ''' </summary>
    Public Shared Sub Set_columnlist(ByRef dbcn As OdbcConnection, ByVal tablename As String, ByRef columnlist As List(Of DB_column))

        Dim dbcolumn As DataTable
        Dim wk_column As New DB_column
        Dim restr As String() = New String(3) {}
        Dim i As Integer
        Dim ix As Integer = 0
        'テーブルスキーマ一覧取得
        restr(2) = tablename
        ' As in Set_indexlist, the third restriction slot limits the catalog rows to this table,
        ' and Clear runs only after the call succeeds.
        dbcolumn = dbcn.GetSchema("Columns", restr)
        columnlist.Clear()
        'テーブル一覧
        For i = 0 To dbcolumn.Rows.Count - 1
            wk_column.Init()
            wk_column.C_TABLE_CAT = dbcolumn.Rows(i).Item("TABLE_CAT").ToString
            wk_column.C_TABLE_SCHEM = dbcolumn.Rows(i).Item("TABLE_SCHEM").ToString
            wk_column.C_TABLE_NAME = dbcolumn.Rows(i).Item("TABLE_NAME").ToString
            wk_column.C_COLUMN_NAME = dbcolumn.Rows(i).Item("COLUMN_NAME").ToString
            wk_column.C_DATA_TYPE = CShort(dbcolumn.Rows(i).Item("DATA_TYPE"))
            wk_column.C_TYPE_NAME = dbcolumn.Rows(i).Item("TYPE_NAME").ToString
            wk_column.C_COLUMN_SIZE = CInt(dbcolumn.Rows(i).Item("COLUMN_SIZE"))
            wk_column.C_BUFFER_LENGTH = CInt(dbcolumn.Rows(i).Item("BUFFER_LENGTH"))
            ' DECIMAL_DIGITS and NUM_PREC_RADIX come back as DBNull for types without them, and
            ' the fields then stay at 0 from Init.
            If IsDBNull(dbcolumn.Rows(i).Item("DECIMAL_DIGITS")) = False Then
                wk_column.C_DECIMAL_DIGITS = CInt(dbcolumn.Rows(i).Item("DECIMAL_DIGITS"))
            End If
            If IsDBNull(dbcolumn.Rows(i).Item("NUM_PREC_RADIX")) = False Then
                wk_column.C_NUM_PREC_RADIX = CInt(dbcolumn.Rows(i).Item("NUM_PREC_RADIX"))
            End If

            wk_column.C_NULLABLE = CShort(dbcolumn.Rows(i).Item("NULLABLE"))
            wk_column.C_REMARKS = dbcolumn.Rows(i).Item("REMARKS").ToString
            wk_column.C_COLUMN_DEF = dbcolumn.Rows(i).Item("COLUMN_DEF").ToString
            wk_column.C_SQL_DATA_TYPE = CShort(dbcolumn.Rows(i).Item("SQL_DATA_TYPE"))
            wk_column.C_ORDINAL_POSITION = CInt(dbcolumn.Rows(i).Item("ORDINAL_POSITION"))
            wk_column.C_IS_NULLABLE = dbcolumn.Rows(i).Item("IS_NULLABLE").ToString

            'テーブルでシステムを含まないもの
            If wk_column.C_TABLE_SCHEM <> "sys" Then
                ' The catalog row position i is passed as the field ordinal of SELECT TOP 1 *, so
                ' this relies on GetSchema returning exactly this table's columns in ordinal
                ' order. Each call runs its own query, one per column.
                wk_column.C_FRAMEWORK_TYPE = get_Framwork_Type(dbcn, tablename, i)
                ix += 1
                wk_column.C_NO = ix
                columnlist.Add(wk_column)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the .NET type name of one field of the table by opening a one-row reader on it; an
    ''' empty string means the query failed. The type comes from the result's schema, so an empty
    ''' table still reports it. An ordinal beyond the field count throws.
    ''' </summary>
    Public Shared Function get_Framwork_Type(ByRef dbcn As OdbcConnection, ByVal tablename As String, ByVal COLUMN_index As Integer) As String
        Dim ret_str As String = ""
        Dim rst As OdbcDataReader
        Dim sql As String
        ' Uses TOP 1 and square-bracket quoting, with ] doubled, as Get_table_line_counts does.
        sql = "SELECT TOP 1 * FROM [" & Replace(tablename, "]", "]]") & "]"

        rst = DBoneread(dbcn, sql)
        If IsNothing(rst) = False Then
            ' ToString on the returned Type gives its full name, e.g. System.Int32, the same form
            ' as the Framework型 strings in the type tables.
            ret_str = rst.GetFieldType(COLUMN_index).ToString
            rst.Close()
            rst = Nothing
        End If
        Return ret_str
    End Function


    ''' <summary>
    ''' Returns VB source text, not plain SQL. The first line is sql = "CREATE TABLE [name] (", and
    ''' each column then follows on its own line of the form sql = sql &amp; ",[name] type(size)". Unique
    ''' index columns are added as a PRIMARY KEY constraint, and each non-unique index column gets
    ''' its own sql = "CREATE INDEX ..." line.
    ''' </summary>
    Public Shared Function get_SQLCREATE(ByVal database As String, ByVal tablename As String, ByVal column_list As List(Of DB_column), ByVal index_list As List(Of DB_index)) As String

        Dim wk_column As DB_column
        Dim wk_index As DB_index
        Dim DBd_type As dbbase.DBd_type
        Dim ret_text As String = ""
        Dim i As Integer
        Dim ix As Integer
        ' Counts columns already written, so the first written column gets no leading comma even
        ' when earlier columns were skipped for an unknown type.
        Dim written_cnt As Integer = 0
        Dim prim_key_sw As Boolean = False
        Dim index_sw As Boolean = False
        '-------------------------------
        ' テーブルの作成
        '-------------------------------
        If column_list.Count > 0 Then
            ' The header line assigns sql rather than appending, and every later line appends with
            ' sql = sql &.
            ret_text &= "sql = " & Chr(34) & "CREATE TABLE [" & tablename & "] (" & Chr(34)
            For i = 0 To column_list.Count - 1
                wk_column = column_list(i)
                DBd_type = get_DB_データ型(database, wk_column.C_TYPE_NAME)
                ' A column whose type name the engine table does not know is left out of the
                ' CREATE TABLE text, and so is every column when the engine code is unknown.
                If DBd_type.type_class <> 0 Then
                    ret_text &= vbCrLf
                    ret_text &= "sql = sql & " & Chr(34)
                    If written_cnt <> 0 Then
                        ret_text &= ","
                    End If
                    written_cnt += 1
                    ret_text &= "[" & wk_column.C_COLUMN_NAME & "]"
                    ret_text &= Space(1)
                    ' The column's own catalog type name is written, not the table entry's 型, so
                    ' mssql varchar stays varchar here although it resolves to the nvarchar entry.
                    ret_text &= wk_column.C_TYPE_NAME
                    If DBd_type.size_spec = 1 Then
                        ret_text &= "("
                        ret_text &= wk_column.C_COLUMN_SIZE.ToString
                        ' Example on engine S: price decimal with C_COLUMN_SIZE 10 and
                        ' C_DECIMAL_DIGITS 2 yields sql = sql & ",[price] decimal(10,2)". name
                        ' nvarchar with size 50 yields ",[name] nvarchar(50)", since digits are
                        ' added only for class 1.
                        If DBd_type.type_class = 1 And wk_column.C_DECIMAL_DIGITS <> 0 Then
                            ret_text &= "," & wk_column.C_DECIMAL_DIGITS.ToString
                        End If
                        ret_text &= ")"
                    End If
                    ret_text &= Chr(34)
                End If
            Next
        End If
        If index_list.Count > 0 Then
            ix = 0
            prim_key_sw = False
            index_sw = False
            For i = 0 To index_list.Count - 1
                wk_index = index_list(i)
                ' A unique row opens the PRIMARY KEY constraint on the first pass, and ix counts
                ' the key columns written. The header appears once, because the first unique row
                ' always passes first_unique_column and raises ix to 1.
                If wk_index.I_NON_UNIQUE = 0 Then
                    prim_key_sw = True
                    If ix = 0 Then
                        ret_text &= vbCrLf
                        ret_text &= "sql = sql & " & Chr(34)
                        ret_text &= ","
                        ret_text &= "CONSTRAINT [" & tablename & "_PK] PRIMARY KEY ("
                    End If
                    ' A column of several unique entries stands once in the key.
                    If first_unique_column(index_list, i) Then
                        If ix > 0 Then
                            ret_text &= ","
                        End If
                        ret_text &= "[" & wk_index.I_COLUMN_NAME & "]"
                        ix += 1
                    End If
                Else
                    ' The first non-unique entry closes the key list and the table with "))",
                    ' or a table without a key with a sql = sql & ")" line, before any CREATE
                    ' INDEX line. This keeps index statements outside the CREATE TABLE text.
                    If index_sw = False Then
                        If prim_key_sw = True Then
                            ret_text &= ")"
                            ret_text &= ")" & Chr(34)
                        Else
                            ret_text &= vbCrLf & "sql = sql & " & Chr(34) & ")" & Chr(34)
                        End If
                        ret_text &= vbCrLf
                        index_sw = True
                    End If
                    ret_text &= vbCrLf
                    ret_text &= "sql = " & Chr(34)
                    ' Each non-unique row gives its own single-column index named IDX_ plus the
                    ' column name. A two-column index therefore becomes two separate CREATE INDEX
                    ' lines, and a column listed in two indexes yields the same index name twice.
                    ret_text &= "CREATE INDEX [IDX_" & wk_index.I_COLUMN_NAME & "] On " & tablename & " ([" & wk_index.I_COLUMN_NAME & "])"
                    ret_text &= Chr(34)
                    ret_text &= vbCrLf
                End If
            Next
            ' When only unique rows were seen, the key list and the table are closed here. Example
            ' on engine S: table T with id int, name nvarchar(50) and a unique index on id gives
            ' sql = "CREATE TABLE [T] (", sql = sql & "[id] int", sql = sql & ",[name]
            ' nvarchar(50)" and sql = sql & ",CONSTRAINT [T_PK] PRIMARY KEY ([id]))", one per
            ' line.
            If prim_key_sw = True And index_sw = False Then
                ret_text &= ")"
                ret_text &= ")" & Chr(34)
                ret_text &= vbCrLf
                index_sw = True
            End If
        Else
            ' With no index entries at all, the table is closed with a sql = sql & ")" line.
            ret_text &= vbCrLf & "sql = sql & " & Chr(34) & ")" & Chr(34)
        End If
        ' A final vbCrLf ends the text, so results for several tables joined together stay on
        ' separate lines.
        ret_text &= vbCrLf
        Return ret_text
    End Function
    ''' <summary>
    ''' Runs a query and writes its result to a comma-separated text file: a header line of field
    ''' names, then one line per row. Returns True only after the file is written and closed. A
    ''' failed query or a result with no fields returns False and opens no file.
    ''' </summary>
    Public Shared Function db_outtext(ByRef dbcn As OdbcConnection, ByVal sql As String, ByVal fullpathfilename As String) As Boolean
        '------------------------------------------------------
        Dim rst As OdbcDataReader
        Dim sr As System.IO.StreamWriter
        ' Encoding.Default is the platform's default text encoding, which differs between .NET
        ' Framework and .NET Core, so the same data can produce different bytes.
        Dim enc As System.Text.Encoding = System.Text.Encoding.Default
        Dim i As Integer
        Dim lines As String
        Dim columnname As String
        Dim columntype As String
        Dim values As String
        '------------------------------------------------------

        ' 戻り値初期化
        db_outtext = False
        'SQL実行
        rst = DBread(dbcn, sql)
        '実行成功
        If Not rst Is Nothing Then
            'SQLの行の文字列
            lines = ""
            If rst.FieldCount > 0 Then
                ' False as the second argument overwrites any existing file of that name.
                sr = New System.IO.StreamWriter(fullpathfilename, False, enc)
                'カラム名をカンマ区切りでつなげる
                For i = 0 To rst.FieldCount - 1
                    ' Field names go into the header as they are, without quotes, so a name
                    ' containing a comma would shift the header columns.
                    If i <> 0 Then lines &= ","
                    columnname = rst.GetName(i)
                    columntype = rst.GetFieldType(i).ToString
                    lines &= columnname
                Next

                ' カンマ区切りの文字列を書き込む
                sr.WriteLine(lines)
                'データを読み込みテキストファイルに書き込む
                Do While rst.Read
                    lines = ""
                    ' Values are written as ToString gives them. Text is quoted, with its quotes
                    ' doubled, so that a comma or line break stays inside its field. DBNull
                    ' becomes an empty field, and dates and numbers follow the current culture's
                    ' format.
                    For i = 0 To rst.FieldCount - 1
                        If i <> 0 Then lines &= ","
                        ' カラムタイプ取得
                        columntype = rst.GetFieldType(i).ToString
                        '文字列値取得
                        values = rst.GetValue(i).ToString
                        ' And is not short-circuiting, so IsDBNull runs for every field. Fields of
                        ' any type other than System.String, numbers and dates included, are never
                        ' quoted.
                        If columntype = "System.String" And Not rst.IsDBNull(i) Then
                            values = Chr(34) & gplib.gpbase.cnvcsvtext(values) & Chr(34)
                        End If
                        'カンマ区切りへ追加
                        lines &= values
                    Next
                    ' カンマ区切りの文字列を書き込む
                    sr.WriteLine(lines)
                Loop
                ' ファイルを閉じる
                sr.Close()
                ' 戻り値を設定
                db_outtext = True
            End If
            'データリーダー終了
            rst.Close()
            ' The reader is closed both when the file was written and when the result had no
            ' fields.
            rst = Nothing
        End If

    End Function

End Class
