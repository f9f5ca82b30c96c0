Partial Public Class fSeismicEdit

    ''' <summary>
    ''' Kontrola vložených seismických měření v dgvSeisData (řádek 0 = význam sloupce, řádek 1 = hlavička, data od řádku 2).
    ''' </summary>
    Private Function CheckInputSeis() As Boolean
        VycistitDGV(dgvSeisData)
        ' Separate Date and Time columns are joined into the date-time column that the check reads.
        Dim cD = dgvSeisData.Rows(0).Cells.Cast(Of DataGridViewCell).FirstOrDefault(Function(c) Convert.ToString(c.Value) = LocRM.GetString("myDate"))
        Dim cT = dgvSeisData.Rows(0).Cells.Cast(Of DataGridViewCell).FirstOrDefault(Function(c) Convert.ToString(c.Value) = LocRM.GetString("myTime"))
        If cD IsNot Nothing AndAlso cT IsNot Nothing Then
            For i As Integer = 2 To dgvSeisData.Rows.Count - 1
                dgvSeisData.Rows(i).Cells(cD.ColumnIndex).Value = dgvSeisData.Rows(i).Cells(cD.ColumnIndex).Value & " " & dgvSeisData.Rows(i).Cells(cT.ColumnIndex).Value
            Next
            cD.Value = LocRM.GetString("myDateTime") : cT.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption")
        End If
        Return CheckImportGrid(dgvSeisData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, LocRM.GetString("sLbl1_fSeismicEdit"), dtParamTable, dtValueType)
    End Function

    ''' <summary>
    ''' Uloží zkontrolovaná seismická měření z dgvSeisData do databáze.
    ''' </summary>
    Private Function UlozDataIntoDB_Seis() As Boolean
        Return SaveImportGrid(dgvSeisData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, "fSeismicEdit", dtParamTable, "Soil")
    End Function

End Class
