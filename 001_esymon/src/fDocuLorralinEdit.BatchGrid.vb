Partial Public Class fDocuLorralinEdit

    ''' <summary>
    ''' Naplní dgvBatchBHs daty ze schránky s výběrem významu sloupců.
    ''' </summary>
    Private Sub FillDGVBatchBHs(ByVal dtInput As DataTable)
        ' The array lists the field choices offered for each pasted column, in this order: the
        ' same set as the dilato grid without its two form-specific fields, plus depth, tube,
        ' mouth and stope.
        FillBatchGrid(dgvBatchBHs, dtInput, {LocRM.GetString("sLbl13_fASCIIDataImportOption"), LocRM.GetString("myName"), "Longitude_X", "Latitude_Y",
                                             LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate"), LocRM.GetString("Depth"), LocRM.GetString("Stationing"),
                                             LocRM.GetString("Tube"), LocRM.GetString("Mouth"), LocRM.GetString("Stope"), LocRM.GetString("Description")})
    End Sub

    ''' <summary>
    ''' Kontrola dávky nových objektů v dgvBatchBHs.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean
        ' Area and monitoring selections are passed as they stand, even when nothing is selected;
        ' the last two arrays name the object-type, depth and stationing fields, then the date
        ' field.
        Return CheckBatchGrid(dgvBatchBHs, cbArea.SelectedItem, cbMonit.SelectedItem, LocRM.GetString("sLbl1_fDocuLorralinEdit"), {},
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("Depth"), LocRM.GetString("Stationing")}, {LocRM.GetString("myDate")})
    End Function

End Class
