''' <summary>
''' Modal settings dialog for one plot's title text, date text, size and five fonts. The font fields
''' copy the shared fonts when the form is built. Load fills the localized captions and the shared
''' title, date and size. Each font button edits only its local field. OK writes every value back to
''' PublicSubsFcsVars, and Cancel writes nothing, so font picks made before cancelling are dropped.
''' </summary>
Public Class fDurovMenu
    Dim fntT As Drawing.Font = PublicSubsFcsVars.fntTitleDurov
    Dim fntD As Drawing.Font = PublicSubsFcsVars.fntDateDurov
    Dim fntL As Drawing.Font = PublicSubsFcsVars.fntLegendDurov
    Dim fntI As Drawing.Font = PublicSubsFcsVars.fntIonDurov
    Dim fntP As Drawing.Font = PublicSubsFcsVars.fntPercentDurov

    Private Sub fDurovMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fDurovMenu")
        Label1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl2_fDurovMenu")
        Label2.Text = PublicSubsFcsVars.LocRM.GetString("sLbl3_fDurovMenu")
        Label3.Text = PublicSubsFcsVars.LocRM.GetString("sLbl4_fDurovMenu")
        Label4.Text = PublicSubsFcsVars.LocRM.GetString("sLbl5_fDurovMenu")
        Label5.Text = PublicSubsFcsVars.LocRM.GetString("sLbl6_fDurovMenu")
        Label6.Text = PublicSubsFcsVars.LocRM.GetString("sLbl7_fDurovMenu")

        tbTitle.Text = PublicSubsFcsVars.strTitleDurov
        tbDate.Text = PublicSubsFcsVars.strDateDurov

        ' NumericUpDown throws ArgumentOutOfRangeException if the stored size lies outside the
        ' control's Minimum and Maximum.
        nupSize.Value = PublicSubsFcsVars.iSizeDurov

        btCancel.Text = PublicSubsFcsVars.LocRM.GetString("Cancel")
    End Sub

    Private Sub btFontTitle_Click(sender As Object, e As EventArgs) Handles btFontTitle.Click
        ' The dialog opens on the current pick, and closing it without OK leaves the field
        ' unchanged; the four handlers below work the same way.
        FontDialog1.Font = fntT
        If FontDialog1.ShowDialog() = DialogResult.OK Then fntT = FontDialog1.Font
    End Sub

    Private Sub btFontDate_Click(sender As Object, e As EventArgs) Handles btFontDate.Click
        FontDialog1.Font = fntD
        If FontDialog1.ShowDialog() = DialogResult.OK Then fntD = FontDialog1.Font
    End Sub

    Private Sub btFontIons_Click(sender As Object, e As EventArgs) Handles btFontIons.Click
        FontDialog1.Font = fntI
        If FontDialog1.ShowDialog() = DialogResult.OK Then fntI = FontDialog1.Font
    End Sub

    Private Sub btFontLegend_Click(sender As Object, e As EventArgs) Handles btFontLegend.Click
        FontDialog1.Font = fntL
        If FontDialog1.ShowDialog() = DialogResult.OK Then fntL = FontDialog1.Font
    End Sub

    ''' <summary>
    ''' This button edits the percent font, fntP.
    ''' </summary>
    Private Sub btFontAxes_Click(sender As Object, e As EventArgs) Handles btFontAxes.Click
        FontDialog1.Font = fntP
        If FontDialog1.ShowDialog() = DialogResult.OK Then fntP = FontDialog1.Font
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        ' Assigning DialogResult before Close lets the caller of ShowDialog see Cancel.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is committed until here. Setting DialogResult on a form shown with ShowDialog closes
    ''' it, so no Close call is needed.
    ''' </summary>
    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        PublicSubsFcsVars.strTitleDurov = tbTitle.Text
        PublicSubsFcsVars.strDateDurov = tbDate.Text

        PublicSubsFcsVars.fntTitleDurov = fntT
        PublicSubsFcsVars.fntDateDurov = fntD
        PublicSubsFcsVars.fntLegendDurov = fntL
        PublicSubsFcsVars.fntIonDurov = fntI
        PublicSubsFcsVars.fntPercentDurov = fntP

        PublicSubsFcsVars.iSizeDurov = nupSize.Value

        DialogResult = DialogResult.OK
    End Sub
End Class
