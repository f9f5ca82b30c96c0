' Shows an about dialog: on load it fills labels with the product name, the version and the
' version date, plus fixed contact text, and takes the captions by key from LocRM. Click handlers
' on the pictures and link labels pass a web or mailto address to Process.Start, so the shell
' opens the default browser or mail client. Hover handlers show the same addresses as tooltips
' through one shared ToolTip, which is released when the form is disposed.
Imports System.Text
Imports System.Diagnostics

Public Class fMap_about
    ''' <summary>
    ''' One ToolTip serves every hover handler, and SetToolTip only swaps the text for each control,
    ''' so no new tooltip is created on each hover.
    ''' </summary>
    Private ReadOnly hoverTip As New ToolTip()

    Private Sub fMap_about_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cisla As New VersionHelper
        Me.Text = "eSymon"
        ' Builds three rows joined by vbCrLf, each a localized caption, a colon and a value, so
        ' Label1 must be tall enough for three lines.
        Label1.Text = LocRM.GetString("sLbl1_fMap_about") + ": eSymon" + vbCrLf +
            LocRM.GetString("sLbl2_fMap_about") + ": " + cisla.GetCurrentVersion + vbCrLf +
            LocRM.GetString("sLbl3_fMap_about") + ": " + cisla.GetCurrentVersionDate
        Label6.Text = LocRM.GetString("sLbl4_fMap_about") + ":"
        Label2.Text = "Karel Novotný"
        Label3.Text = "Example Consulting s.r.o."
        Label4.Text = "Example Street 1, 000 00 Example City, Czech Republic"
        Label5.Text = LocRM.GetString("sLbl5_fMap_about")
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim url As String = "http://www.product.example/"
        Dim psi As New ProcessStartInfo(url)
        ' Starting a URL relies on shell execution to find the handler registered for its scheme.
        System.Diagnostics.Process.Start(psi)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim sb As New StringBuilder
        ' The mailto scheme makes the shell open the default mail client with this address filled
        ' in.
        sb.Append("mailto:contact@company-biz.example")
        System.Diagnostics.Process.Start(sb.ToString())
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim url As String = "http://www.company.example/"
        Dim psi As New ProcessStartInfo(url)
        System.Diagnostics.Process.Start(psi)
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' This address matches LinkLabel3 and both hover tooltips, so change them together.
        Dim url As String = "https://mapwingis.codeplex.com/"
        Dim psi As New ProcessStartInfo(url)
        System.Diagnostics.Process.Start(psi)
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim url As String = "https://mapwingis.codeplex.com/"
        Dim psi As New ProcessStartInfo(url)
        System.Diagnostics.Process.Start(psi)
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        Dim tip As ToolTip = hoverTip
        ' The tooltip text here matches the address PictureBox1_Click opens.
        tip.SetToolTip(Me.PictureBox1, "http://www.product.example/")
    End Sub

    Private Sub PictureBox2_MouseHover(sender As Object, e As EventArgs) Handles PictureBox2.MouseHover
        Dim tip As ToolTip = hoverTip
        tip.SetToolTip(Me.PictureBox2, "https://mapwingis.codeplex.com/")
    End Sub

    Private Sub LinkLabel1_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel1.MouseHover
        Dim tip As ToolTip = hoverTip
        tip.SetToolTip(Me.LinkLabel1, "mailto:contact@company-biz.example")
    End Sub

    Private Sub LinkLabel2_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel2.MouseHover
        Dim tip As ToolTip = hoverTip
        tip.SetToolTip(Me.LinkLabel2, "http://www.company.example/")
    End Sub

    Private Sub LinkLabel3_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel3.MouseHover
        Dim tip As ToolTip = hoverTip
        tip.SetToolTip(Me.LinkLabel3, "https://mapwingis.codeplex.com/")
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Private Sub fMap_about_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' The ToolTip was created outside the designer's components container, so form disposal
        ' does not release it, and this handler does.
        hoverTip.Dispose()
    End Sub

End Class
