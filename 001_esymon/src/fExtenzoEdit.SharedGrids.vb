Partial Public Class fExtenzoEdit

    ''' <summary>
    ''' Kontrola importovaných měření v dgvNewData; OID měřených objektů se přidají do lOIDs (pro varování).
    ''' </summary>
    Private Function CheckNewData() As Boolean
        If lOIDs Is Nothing Then lOIDs = New List(Of Integer)
        Return CheckImportGrid(dgvNewData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, LocRM.GetString("sLbl1_fExtenzoEdit"), dtParameters, dtValueType, lOIDs)
    End Function

    ''' <summary>
    ''' Uloží nová měření z dgvNewData do databáze.
    ''' </summary>
    Private Function UlozDataIntoDB() As Boolean
        Return SaveImportGrid(dgvNewData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, "fExtenzoEdit", dtParameters, "Soil")
    End Function

End Class
