''' <summary>
''' Title, subtitle, date, fonts and fill colour of one Stiff diagram. The choices reach the shared
''' settings only on OK.
''' </summary>
Public Class fStiffMenu
    Dim fntT, fntS, fntD, fntL As Font

    Private Sub fStiffMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fStiffMenu")
        Label1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl2_fStiffMenu")
        Label2.Text = PublicSubsFcsVars.LocRM.GetString("sLbl3_fStiffMenu")
        Label3.Text = PublicSubsFcsVars.LocRM.GetString("sLbl4_fStiffMenu")
        Label4.Text = PublicSubsFcsVars.LocRM.GetString("sLbl5_fStiffMenu")
        Label5.Text = PublicSubsFcsVars.LocRM.GetString("sLbl6_fStiffMenu")
        btCancel.Text = PublicSubsFcsVars.LocRM.GetString("Cancel")
        tbTitle.Text = PublicSubsFcsVars.strTitleStiff
        tbSubTitle.Text = PublicSubsFcsVars.strSubTitleStiff
        tbDate.Text = PublicSubsFcsVars.strDateStiff
        btColor.BackColor = PublicSubsFcsVars.colStiff
        ' The caller loads the diagram's settings after creating this form, so they are read here.
        fntT = PublicSubsFcsVars.fntTitleStiff
        fntS = PublicSubsFcsVars.fntSubTitleStiff
        fntD = PublicSubsFcsVars.fntDateStiff
        fntL = PublicSubsFcsVars.fntLegendStiff
    End Sub

    ''' <summary>
    ''' The four font buttons share this handler; each opens on its own pending font.
    ''' </summary>
    Private Sub btFont_Click(sender As Object, e As EventArgs) Handles btFontTitle.Click, btFontSubTitle.Click, btFontDate.Click, btFontLegend.Click
        FontDialog1.Font = If(sender Is btFontTitle, fntT, If(sender Is btFontSubTitle, fntS, If(sender Is btFontDate, fntD, fntL)))
        If FontDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If sender Is btFontTitle Then
            fntT = FontDialog1.Font
        ElseIf sender Is btFontSubTitle Then
            fntS = FontDialog1.Font
        ElseIf sender Is btFontDate Then
            fntD = FontDialog1.Font
        Else
            fntL = FontDialog1.Font
        End If
    End Sub

    Private Sub btColor_Click(sender As Object, e As EventArgs) Handles btColor.Click
        ColorDialog1.Color = btColor.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then btColor.BackColor = ColorDialog1.Color
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        PublicSubsFcsVars.strTitleStiff = tbTitle.Text
        PublicSubsFcsVars.strSubTitleStiff = tbSubTitle.Text
        PublicSubsFcsVars.strDateStiff = tbDate.Text
        PublicSubsFcsVars.fntTitleStiff = fntT
        PublicSubsFcsVars.fntSubTitleStiff = fntS
        PublicSubsFcsVars.fntDateStiff = fntD
        PublicSubsFcsVars.fntLegendStiff = fntL
        PublicSubsFcsVars.colStiff = btColor.BackColor
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
