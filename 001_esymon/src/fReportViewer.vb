Public Class fReportViewer

    Private iOID As Integer

    ''' <summary>
    ''' Opens the report of object OID. The caller fills ReportViewer1.LocalReport (data source
    ''' value and embedded report name) before Show; the report is drawn on Load.
    ''' </summary>
    Public Sub New(OID As Integer)
        InitializeComponent()
        iOID = OID
    End Sub

    Private Sub fReportViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fReportViewer") & " " & iOID
        ' A missing report or data source is shown as a message inside the viewer.
        Me.ReportViewer1.RefreshReport()
    End Sub
End Class
