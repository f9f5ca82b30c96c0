Partial Public Class fDynamoEdit

    ''' <summary>
    ''' Kontrola dávky nových kotev v dgvBatchBHs.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean
        Dim sLimit As String = LocRM.GetString("LimitValue") & " - " & dtParameters.Select("Uni_name = 'anchor_force'")(0).Item("Param_name").ToString
        Return CheckBatchGrid(dgvBatchBHs, cbArea.SelectedItem, cbMonit.SelectedItem, LocRM.GetString("sLbl1_fDynamoEdit"), {},
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("Depth"), LocRM.GetString("Stationing"), sLimit}, {LocRM.GetString("myDate")})
    End Function

    ''' <summary>
    ''' Kontrola importovaných měření v dgvNewData.
    ''' </summary>
    Private Function CheckNewData() As Boolean
        Return CheckImportGrid(dgvNewData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, LocRM.GetString("sLbl1_fDynamoEdit"), dtParameters, dtValueType)
    End Function

    ''' <summary>
    ''' Uloží nová měření z dgvNewData do databáze.
    ''' </summary>
    Private Function UlozDataIntoDB() As Boolean
        Return SaveImportGrid(dgvNewData, cbArea.SelectedItem, cbMonit.SelectedItem, cbAuthor.SelectedItem, "fDynamoEdit", dtParameters, "Soil")
    End Function

End Class
