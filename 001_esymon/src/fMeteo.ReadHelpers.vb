Partial Public Class fMeteo

    Private Sub ReadArea()
        ' ReadAreas fills cbArea, and the table it returns is kept in dtAreaEPSG.
        dtAreaEPSG = ReadAreas(cbArea)
    End Sub

    Private Sub ReadTypMonit(ByVal sArea As String)
        ' When ReadTypMonits returns 0, the status bar shows a red message; any other result only
        ' restores black and leaves the earlier status text in place.
        If ReadTypMonits(cbMonit, sArea, "fMeteo") = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg5_fAdd_Object")
            myStatusLabel.ForeColor = Color.Red
        Else
            myStatusLabel.ForeColor = Color.Black
        End If
    End Sub

    Private Sub ReadAuthor()
        ReadAuthors(cbAuthor, cbArea.SelectedItem)
    End Sub

    ''' <summary>
    ''' Načte text ze schránky do dtImportTable; False, když je schránka prázdná.
    ''' </summary>
    Private Function PasteClipboard() As Boolean
        dtImportTable = PublicSubsFcsVars.PasteClipboard()
        Return dtImportTable IsNot Nothing
    End Function

End Class
