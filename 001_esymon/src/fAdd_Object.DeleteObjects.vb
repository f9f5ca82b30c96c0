Partial Public Class fAdd_Object

    ''' <summary>
    ''' Smaže vybrané objekty (OID) i s jejich daty a obnoví seznam objektů ke smazání.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))
        tsslStatus.Text = LocRM.GetString("sMsg27_fAdd_Object")
        Refresh()
        If sAreasEdited Is Nothing Then sAreasEdited = New List(Of List(Of String))
        sAreasEdited.AddRange(DeleteObjects(iOIDs, LocRM.GetString("sLbl1_fAdd_Object")))
        ReadObject(cbAreaDel.SelectedItem.ToString, "del", cbMonitDel.SelectedItem)
        tsslStatus.Text = LocRM.GetString("sMsg14_fHGEdit")
        Refresh()
    End Sub

End Class
