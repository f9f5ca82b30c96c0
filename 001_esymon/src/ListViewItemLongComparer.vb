''' <summary>
''' Orders ListView rows by the text of one column, reading it as a date, a whole number or a plain
''' string according to the type given at construction. The result is negated for descending order.
''' The column, type and order are fixed when the comparer is built.
''' </summary>
Class ListViewItemLongComparer
    Implements IComparer
    Private col As Integer
    Private colTyp As String
    Private _sort As SortOrder = SortOrder.Ascending
    Public Sub New(ByVal column As Integer, ByVal columnType As String, ByVal sort As SortOrder)
        col = column
        colTyp = columnType
        _sort = sort
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Any other column type keeps this -1, so each pair reports x as smaller.
        Dim returnVal As Integer = -1
        Select Case colTyp
            Case "date"
                ' DateTime.Parse throws on empty or unparsable text, so every cell in the column
                ' must hold a readable date.
                Dim firstDateTime As DateTime = DateTime.Parse(CType(x, ListViewItem).SubItems(col).Text)
                Dim secondDateTime As DateTime = DateTime.Parse(CType(y, ListViewItem).SubItems(col).Text)
                returnVal = DateTime.Compare(firstDateTime, secondDateTime)
            Case "number"
                Dim firstNumber As Long = Long.Parse(CType(x, ListViewItem).SubItems(col).Text)
                Dim secondNumber As Long = Long.Parse(CType(y, ListViewItem).SubItems(col).Text)
                ' Both Longs widen to Decimal, so 9 sorts before 10. A string comparison would put
                ' "10" before "9".
                returnVal = Decimal.Compare(firstNumber, secondNumber)
            Case "string"
                returnVal = [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
        End Select
        ' Negating reverses the order, so a 1 becomes -1.
        If _sort = SortOrder.Descending Then
            returnVal *= -1
        End If
        Return returnVal
    End Function
End Class
