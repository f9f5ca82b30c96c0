Partial Public Class fInklinoEdit

    ''' <summary>
    ''' Kontrola dávky nových inklinometrů v dgvBatchBHs; kóta a datum jsou povinné.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean
        Return CheckBatchGrid(dgvBatchBHs, cbArea.SelectedItem, cbMonit.SelectedItem, LocRM.GetString("sLbl1_fInklinoEdit"),
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate")},
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("Azimuth"), LocRM.GetString("Depth"), LocRM.GetString("Stationing")},
                              {LocRM.GetString("myDate")})
    End Function

    ''' <summary>
    ''' Uloží zkontrolovaná data z dgvNewData (data od řádku nudRow) v jedné transakci: za každý řádek vzorek
    ''' objektu (sloupec jména, nebo cbObjectNewData), data (sloupec data, nebo dtpNewData) a hloubky s hodnotami
    ''' sloupců parametrů z dtParameters; geologie a popis ze sloupců, když jsou přiřazeny.
    ''' </summary>
    Private Function UlozDataIntoDB() As Boolean
        ' Row 0 of the grid holds the meaning of each column as text, so lMeaning(j) names column
        ' j; an empty cell gives "".
        Dim lMeaning As New List(Of String)
        For j As Integer = 0 To dgvNewData.Columns.Count - 1
            lMeaning.Add(Convert.ToString(dgvNewData.Rows(0).Cells(j).Value))
        Next
        ' IndexOf gives -1 when no column has that meaning. iName and iDate are read only when
        ' chbObject or chbDate is unchecked.
        Dim iName As Integer = lMeaning.IndexOf(LocRM.GetString("myName")), iDate As Integer = lMeaning.IndexOf(LocRM.GetString("myDate"))
        ' The depth column is found by the combined caption "Depth / Length".
        Dim iDepth As Integer = lMeaning.IndexOf(LocRM.GetString("Depth") + " / " + LocRM.GetString("Length"))
        Dim iGeol As Integer = lMeaning.IndexOf(LocRM.GetString("Geology")), iDesc As Integer = lMeaning.IndexOf(LocRM.GetString("Description"))
        Dim sArea As String = cbArea.SelectedItem, sType As String = cbMonit.SelectedItem
        Return RunInTransaction(
            Sub(tr)
                ' Rows before nudRow are skipped, including the meaning row. For example, nudRow 2
                ' starts at row 2.
                For i As Integer = CInt(nudRow.Value) To dgvNewData.Rows.Count - 1
                    Dim oRow As DataGridViewRow = dgvNewData.Rows(i)
                    Dim dValues As New Dictionary(Of String, String)
                    For j As Integer = 0 To dgvNewData.Columns.Count - 1
                        Dim s As String = Convert.ToString(oRow.Cells(j).Value).Trim
                        ' A cell is kept only if it is non-empty and its column meaning matches a
                        ' Param_name in dtParameters. Quotes are doubled so the filter stays
                        ' valid, so O'B becomes 'O''B'. Values are keyed by meaning, so a later
                        ' column with the same meaning overwrites an earlier one.
                        If s <> "" AndAlso dtParameters.Select("Param_name = '" & lMeaning(j).Replace("'", "''") & "'").Length > 0 Then dValues(lMeaning(j)) = s
                    Next
                    ' A row with no parameter value gets no sample at all.
                    If dValues.Count = 0 Then Continue For
                    Dim sName As String = If(chbObject.Checked, CStr(cbObjectNewData.SelectedItem), Convert.ToString(oRow.Cells(iName).Value).Trim)
                    Dim oDepth As Object = CellOrNull(oRow, iDepth)
                    ' A comma decimal mark becomes a dot, so "12,5" is stored as "12.5".
                    If Not IsDBNull(oDepth) Then oDepth = oDepth.ToString.Replace(",", ".")
                    ' The object's OID is looked up row by row with the same transaction tr.
                    InsertSample(tr, sName, GetObjectOID(sArea, sType, sName, tr), If(chbDate.Checked, dtpNewData.Value, CDate(oRow.Cells(iDate).Value)), sType, sArea,
                                 CStr(cbAuthor.SelectedItem), LocRM.GetString("sMsg13_fInklinoEdit"), "Soil", CellOrNull(oRow, iDesc), DBNull.Value, CellOrNull(oRow, iGeol), oDepth, dValues)
                Next
            End Sub, "Class: fInklinoEdit; Sub: UlozDataIntoDB, INSERT INTO SampleTab, ValueTab tabs, Area: " & sArea)
    End Function

End Class
