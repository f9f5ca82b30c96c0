Partial Public Class fDilatoEdit

    ''' <summary>
    ''' Kontrola dávky nových objektů v dgvBatchBHs; kóta a datum jsou povinné.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean
        Return CheckBatchGrid(dgvBatchBHs, cbArea.SelectedItem, cbMonit.SelectedItem, LocRM.GetString("sLbl1_fDilatoEdit"),
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate")},
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("Stationing")}, {LocRM.GetString("myDate")})
    End Function

End Class
