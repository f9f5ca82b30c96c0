Partial Public Class fSeismicEdit

    ''' <summary>
    ''' Kontrola vložených seismických měření v dgvSeisData (řádek 0 = význam sloupce, řádek 1 = hlavička, data od řádku 2).
    ''' </summary>
    Private Function CheckInputSeis() As Boolean
        VycistitDGV(dgvSeisData)
        Return CheckImportGrid(dgvSeisData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, LocRM.GetString("sLbl1_fSeismicEdit"), dtParamTable, dtValueType)
    End Function

    ''' <summary>
    ''' Uloží zkontrolovaná seismická měření z dgvSeisData do databáze.
    ''' </summary>
    Private Function UlozDataIntoDB_Seis() As Boolean
        Return SaveImportGrid(dgvSeisData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, "fSeismicEdit", dtParamTable, "Soil")
    End Function

End Class
