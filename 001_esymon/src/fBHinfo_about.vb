''' <summary>
''' Fills the about dialog's caption and label with localized strings on load.
''' </summary>
Public Class fBHinfo_about

    Private Sub fBHinfo_about_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fBHinfo_about")
        Label1.Text = LocRM.GetString("sLbl2_fBHinfo_about")
    End Sub

End Class
