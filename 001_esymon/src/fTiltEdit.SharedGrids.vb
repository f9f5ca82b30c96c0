Partial Public Class fTiltEdit

    ''' <summary>
    ''' Kontrola importovaných měření v dgvNewData.
    ''' </summary>
    Private Function CheckNewData() As Boolean
        Return CheckImportGrid(dgvNewData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, LocRM.GetString("sLbl1_fTiltEdit"), dtParameters, dtValueType)
    End Function

    ''' <summary>
    ''' Uloží nová měření z dgvNewData do databáze.
    ''' </summary>
    Private Function UlozDataIntoDB() As Boolean
        Return SaveImportGrid(dgvNewData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, "fTiltEdit", dtParameters, "Soil")
    End Function

End Class
