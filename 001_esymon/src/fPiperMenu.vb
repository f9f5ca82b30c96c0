''' <summary>
''' Dialog for editing the Piper chart settings held in PublicSubsFcsVars: title and date text, a
''' size value, and five fonts. On load the controls are filled from the shared values. The font
''' buttons keep each pick in a local field only. OK writes everything back at once, and Cancel
''' leaves the shared values untouched.
''' </summary>
Public Class fPiperMenu

    ''' <summary>
    ''' These start out holding the shared fonts, so OK writes back the unchanged font for any
    ''' button the user never used.
    ''' </summary>
    Dim fntT As Font = PublicSubsFcsVars.fntTitlePiper, fntD As Font = PublicSubsFcsVars.fntDatePiper, fntL As Font = PublicSubsFcsVars.fntLegendPiper, fntI As Font = PublicSubsFcsVars.fntIonPiper, fntP As Font = PublicSubsFcsVars.fntPercentPiper

    Private Sub fPiperMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fPiperMenu")
        Label1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl2_fPiperMenu")
        Label2.Text = PublicSubsFcsVars.LocRM.GetString("sLbl3_fPiperMenu")
        Label3.Text = PublicSubsFcsVars.LocRM.GetString("sLbl4_fPiperMenu")
        Label4.Text = PublicSubsFcsVars.LocRM.GetString("sLbl5_fPiperMenu")
        Label5.Text = PublicSubsFcsVars.LocRM.GetString("sLbl6_fPiperMenu")
        Label6.Text = PublicSubsFcsVars.LocRM.GetString("sLbl7_fPiperMenu")
        tbTitle.Text = PublicSubsFcsVars.strTitlePiper
        tbDate.Text = PublicSubsFcsVars.strDatePiper
        ' NumericUpDown throws if the stored size is outside the control's Minimum and Maximum.
        nupSize.Value = PublicSubsFcsVars.iSizePiper
        btCancel.Text = PublicSubsFcsVars.LocRM.GetString("Cancel")

    End Sub

    Private Sub btFontTitle_Click(sender As Object, e As EventArgs) Handles btFontTitle.Click

        ' The dialog opens on the stored font, not on fntT, so a second visit shows the saved font
        ' rather than the pending pick.
        FontDialog1.Font = PublicSubsFcsVars.fntTitlePiper
        ' Only OK replaces the pending font; cancelling the font dialog keeps any earlier pick.
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            fntT = FontDialog1.Font
        End If

    End Sub

    Private Sub btFontDate_Click(sender As Object, e As EventArgs) Handles btFontDate.Click

        FontDialog1.Font = PublicSubsFcsVars.fntDatePiper
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            fntD = FontDialog1.Font
        End If

    End Sub

    Private Sub btFontIons_Click(sender As Object, e As EventArgs) Handles btFontIons.Click

        FontDialog1.Font = PublicSubsFcsVars.fntIonPiper
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            fntI = FontDialog1.Font
        End If

    End Sub

    Private Sub btFontLegend_Click(sender As Object, e As EventArgs) Handles btFontLegend.Click

        FontDialog1.Font = PublicSubsFcsVars.fntLegendPiper
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            fntL = FontDialog1.Font
        End If

    End Sub

    Private Sub btFontAxes_Click(sender As Object, e As EventArgs) Handles btFontAxes.Click

        FontDialog1.Font = PublicSubsFcsVars.fntPercentPiper
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            fntP = FontDialog1.Font
        End If

    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click

        ' No shared value is written, so all pending text, size and font picks are discarded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click

        PublicSubsFcsVars.strTitlePiper = tbTitle.Text
        PublicSubsFcsVars.strDatePiper = tbDate.Text
        PublicSubsFcsVars.fntTitlePiper = fntT
        PublicSubsFcsVars.fntDatePiper = fntD
        PublicSubsFcsVars.fntLegendPiper = fntL
        PublicSubsFcsVars.fntIonPiper = fntI
        PublicSubsFcsVars.fntPercentPiper = fntP
        ' CInt rounds the Decimal value to the nearest integer.
        PublicSubsFcsVars.iSizePiper = CInt(nupSize.Value)
        ' When the form is shown with ShowDialog, setting DialogResult closes it and returns OK to
        ' the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
