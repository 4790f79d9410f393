''' <summary>
''' ListViewの列ソート用（ColumnModesの列ごとの比較方法で比較、同じ列の再指定で昇順と降順を反転）
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Public Enum ComparerMode
        [String]
        Num
        [Integer]
    End Enum

    Private _column As Integer = 0
    Private _order As SortOrder = SortOrder.Ascending
    Public ColumnModes As ComparerMode()

    Public Property Column As Integer
        Get
            Return _column
        End Get
        Set(ByVal value As Integer)
            ' Setting the same column again while ascending switches to descending. Any other
            ' case, including a new column or the same column while descending, resets to
            ' ascending. For example, setting 2, then 2, then 2 gives ascending, descending,
            ' ascending.
            If _column = value And _order = SortOrder.Ascending Then
                _order = SortOrder.Descending
            Else
                _order = SortOrder.Ascending
            End If
            _column = value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim xtext As String = column_text(CType(x, ListViewItem))
        Dim ytext As String = column_text(CType(y, ListViewItem))
        Dim mode As ComparerMode = ComparerMode.String
        Dim result As Integer
        Dim xnum, ynum As Decimal
        ' When ColumnModes is Nothing or shorter than the column index, the column falls back to
        ' String mode.
        If ColumnModes IsNot Nothing AndAlso _column < ColumnModes.Length Then
            mode = ColumnModes(_column)
        End If
        ' If either text fails to parse, the pair is compared as strings. In Integer mode, "2.7"
        ' and "2.1" both truncate to 2 and compare equal.
        If mode <> ComparerMode.String AndAlso Decimal.TryParse(xtext, xnum) AndAlso Decimal.TryParse(ytext, ynum) Then
            If mode = ComparerMode.Integer Then
                xnum = Decimal.Truncate(xnum)
                ynum = Decimal.Truncate(ynum)
            End If
            result = Decimal.Compare(xnum, ynum)
        Else
            result = String.Compare(xtext, ytext)
        End If
        ' Descending order negates the result from either branch.
        If _order = SortOrder.Descending Then
            result = -result
        End If
        Return result
    End Function

    Private Function column_text(ByVal item As ListViewItem) As String
        ' A missing subitem yields "", which always ends in the string comparison.
        If _column < item.SubItems.Count Then
            Return item.SubItems(_column).Text
        End If
        Return ""
    End Function
End Class
