''' <summary>
''' Turns a long table (one row per value) into a cross table. The first column is the row field,
''' one row per distinct value in ascending order; then one column per distinct value of the column
''' fields (several are joined with "_"), in ordinal name order. Each cell aggregates the data field
''' of the matching source rows; a cell with no value stays DBNull.
''' </summary>
Public Class Pivot
    Private ReadOnly dtSource As DataTable

    Public Sub New(dt As DataTable)
        dtSource = dt
    End Sub

    Public Function PivotData(rowField As String, dataField As String, aggregate As AggregateFunction, ParamArray columnFields() As String) As DataTable
        Dim colName As Func(Of DataRow, String) = Function(r) String.Join("_", columnFields.Select(Function(c) r(c).ToString))
        Dim dtOut As New DataTable
        dtOut.Columns.Add(rowField, dtSource.Columns(rowField).DataType)
        Dim tVal As Type = dtSource.Columns(dataField).DataType
        If aggregate = AggregateFunction.Count Then tVal = GetType(Integer)
        If aggregate = AggregateFunction.Exists Then tVal = GetType(Boolean)
        If aggregate = AggregateFunction.Sum OrElse aggregate = AggregateFunction.Average Then tVal = GetType(Double)
        For Each sCol In dtSource.AsEnumerable.Select(colName).Distinct.OrderBy(Function(s) s, StringComparer.Ordinal)
            dtOut.Columns.Add(sCol, tVal)
        Next

        For Each grp In dtSource.AsEnumerable.Where(Function(r) Not IsDBNull(r(rowField))).GroupBy(Function(r) r(rowField)).OrderBy(Function(g) g.Key)
            Dim drOut As DataRow = dtOut.NewRow
            drOut(0) = grp.Key
            For Each cell In grp.GroupBy(colName)
                Dim vals As List(Of Object) = cell.Select(Function(r) r(dataField)).Where(Function(v) Not IsDBNull(v)).ToList
                If aggregate = AggregateFunction.Count Then
                    drOut(cell.Key) = vals.Count
                ElseIf aggregate = AggregateFunction.Exists Then
                    drOut(cell.Key) = vals.Count > 0
                ElseIf vals.Count > 0 Then
                    Select Case aggregate
                        Case AggregateFunction.First : drOut(cell.Key) = vals(0)
                        Case AggregateFunction.Last : drOut(cell.Key) = vals(vals.Count - 1)
                        Case AggregateFunction.Sum : drOut(cell.Key) = vals.Sum(Function(v) CDbl(v))
                        Case AggregateFunction.Average : drOut(cell.Key) = vals.Average(Function(v) CDbl(v))
                        Case AggregateFunction.Max : drOut(cell.Key) = vals.Max
                        Case AggregateFunction.Min : drOut(cell.Key) = vals.Min
                    End Select
                End If
            Next
            dtOut.Rows.Add(drOut)
        Next
        Return dtOut
    End Function
End Class
