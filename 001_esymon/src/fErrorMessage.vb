' Shows an exception's text in a dialog, lets the user mail a full error report, and returns a
' result telling the caller whether to end. The constructor stores three texts. Load localizes the
' captions, shows only the exception text, and enables the end checkbox only for unhandled
' exceptions. Both buttons return Abort when that box is checked, otherwise OK, and then close.
Imports esymon
Imports System.Net.Mail

Public Class fErrorMessage

    Dim sText As String
    Dim sInfo As String
    Dim sExce As String

    ''' <summary>
    ''' All three texts default to empty strings, so a caller may pass only the exception text.
    ''' </summary>
    Public Sub New(Optional ByVal sExceptionText As String = "", Optional ByVal sEntireErrorText As String = "", Optional ByVal sAdditionalInfo As String = "")

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        sText = sEntireErrorText
        sInfo = sAdditionalInfo
        sExce = sExceptionText
    End Sub

    Private Sub fErrorMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fErrorMessage")
        Label1.Text = LocRM.GetString("sLbl2_fErrorMessage")
        Label2.Text = LocRM.GetString("sLbl5_fErrorMessage")
        chbEnd.Text = LocRM.GetString("sLbl4_fErrorMessage")

        ' The match ignores case, so info such as "UnhandledException in Main" enables the
        ' checkbox.
        If sInfo.ToLower.Contains("unhandledexception") Then
            chbEnd.Enabled = True
        Else
            chbEnd.Enabled = False
        End If

        btClose.Text = LocRM.GetString("Close")
        btSend.Text = LocRM.GetString("sLbl3_fErrorMessage")
        RichTextBox1.Text = sExce
    End Sub

    Public Sub btSend_Click(sender As Object, e As EventArgs) Handles btSend.Click
        Dim SmtpMail As New SmtpClient

        SmtpMail.Host = "smtp.mailhost.example"
        SmtpMail.EnableSsl = True
        SmtpMail.Credentials = New Net.NetworkCredential("sender@mailhost.example", "<SMTP_PASSWORD>")
        SmtpMail.DeliveryMethod = SmtpDeliveryMethod.Network
        SmtpMail.Timeout = 20000

        Try
            ' The body joins the exception text, the full error text and the additional info under
            ' headings, with blank lines between them. Any send failure is swallowed here.
            SmtpMail.Send("sender@mailhost.example",
                      "errors@mailhost.example",
                      "Error: " & Now.ToString,
                      "Exception: " & vbCrLf & sExce &
                        vbCrLf & vbCrLf & "Error text: " & vbCrLf & sText &
                        vbCrLf & vbCrLf & "Additional info: " & vbCrLf & sInfo)
        Catch ex As Exception
        Finally
            SmtpMail.Dispose()
        End Try

        ' The result is set after the send attempt, so the caller gets Abort or OK whether or not
        ' the mail went out.
        If chbEnd.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Me.Close()
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        If chbEnd.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Me.Close()
    End Sub

End Class
