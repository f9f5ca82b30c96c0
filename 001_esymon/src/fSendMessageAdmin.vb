' Lets the user send a report e-mail to a fixed address. The caller supplies the heading, subject,
' message and extra info. On Load the form localizes its captions and fills name, e-mail and
' company from the Users row of the current UserName. Send first runs OverVstup, then builds the
' body and sends it over SMTP with SSL. On a send failure the form stays open so the user can
' retry.
Imports esymon
Imports System.Net.Mail
Imports MySql.Data.MySqlClient

Public Class fSendMessageAdmin
    ''' <summary>
    ''' Extra text from the caller that the form never displays; it is only appended to the mail
    ''' body.
    ''' </summary>
    Private sInfo As String

    ''' <summary>
    ''' InitializeComponent must run first, because the controls filled below do not exist before
    ''' it.
    ''' </summary>
    Public Sub New(ByVal sMessageHead As String, ByVal sSubject As String, ByVal sMessageBody As String, ByVal sAddInfo As String)
        InitializeComponent()
        Label1.Text = sMessageHead
        tbSubject.Text = sSubject
        rtbMessage.Text = sMessageBody
        sInfo = sAddInfo
    End Sub

    Private Sub fSendMessageAdmin_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = LocRM.GetString("sLbl1_fSendMessageAdmin")
        Label2.Text = LocRM.GetString("sLbl2_fSendMessageAdmin")
        Label3.Text = LocRM.GetString("sLbl3_fSendMessageAdmin")
        Label4.Text = LocRM.GetString("sLbl4_fSendMessageAdmin")
        Label5.Text = LocRM.GetString("sLbl5_fSendMessageAdmin")
        Label6.Text = LocRM.GetString("sLbl6_fSendMessageAdmin")
        btCancel.Text = LocRM.GetString("Cancel")
        btSend.Text = LocRM.GetString("sLbl7_fSendMessageAdmin")

        Dim MyAdapter As MySqlDataAdapter
        Dim MyTable As New DataTable
        Dim sSQL As String

        'nacteni udaju o uzivateli
        sSQL = "SELECT * FROM Users WHERE User_name = @UserName;"
        MyAdapter = New MySqlDataAdapter(sSQL, conn)
        ' UserName is bound as a parameter, so quotes in the name cannot change the SQL text.
        MyAdapter.SelectCommand.Parameters.AddWithValue("@UserName", UserName)
        MyTable.Clear()
        MyAdapter.Fill(MyTable)
        ' If no row matches, the three fields stay empty and OverVstup blocks sending until the
        ' user types them.
        If MyTable.Rows.Count > 0 Then
            ' A NULL column comes back as DBNull, whose ToString gives an empty field.
            tbName.Text = MyTable.Rows(0).Item("User_name").ToString
            tbEmail.Text = MyTable.Rows(0).Item("Email").ToString
            tbCompany.Text = MyTable.Rows(0).Item("Company").ToString
        End If
    End Sub

    Private Sub btSend_Click(sender As Object, e As EventArgs) Handles btSend.Click
        Dim client As SmtpClient
        Dim smtpUserInfo As System.Net.NetworkCredential
        Dim sMsg As String

        ' OverVstup shows its own message box, so this handler only needs to stop.
        If Not OverVstup() Then Exit Sub

        'vytvoreni mail klienta
        client = New SmtpClient

        'nastaveni udaju SMTP serveru
        client.Host = "smtp.mailhost.example"
        client.EnableSsl = True
        smtpUserInfo = New System.Net.NetworkCredential("sender@mailhost.example", "YOUR_SMTP_PASSWORD")
        client.Credentials = smtpUserInfo
        client.DeliveryMethod = SmtpDeliveryMethod.Network
        ' The timeout is in milliseconds, so a synchronous Send waits up to 20 seconds.
        client.Timeout = 20000
        'odeslani zpravy
        sMsg = "Error: " & Now.ToString
        ' Body is the "Error: <time>" line, a blank line, the message, a blank line, then
        ' "Additional info:" and sInfo, a blank line, then the sender's name, e-mail and company.
        sMsg = sMsg & vbCrLf & vbCrLf & rtbMessage.Text & vbCrLf & vbCrLf & "Additional info: " & vbCrLf & sInfo
        sMsg = sMsg & vbCrLf & vbCrLf & "Name: " & tbName.Text & vbCrLf & "Email: " & tbEmail.Text & vbCrLf & "Company: " & tbCompany.Text
        Try
            client.Send("sender@mailhost.example",
                               "reports@mailhost.example",
                               tbSubject.Text,
                               sMsg)
        Catch ex As Exception
            ' The form stays open with the user's text intact so sending can be retried; Exit Sub
            ' skips Close, but Finally still disposes the client.
            MsgBox(ex.Message, vbExclamation, LocRM.GetString("sLbl1_fSendMessageAdmin"))
            Exit Sub
        Finally
            ' This runs on both the success path and the failure path; each click builds a fresh
            ' client.
            client.Dispose()
        End Try
        ' Reached only when Send returns.
        Me.Close()
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks name, e-mail, company, subject and message in that order and stops at the first empty
    ''' one, so only one problem is reported per click. Only zero length fails: a name of a single
    ''' space passes.
    ''' </summary>
    Private Function OverVstup() As Boolean

        Dim sMsg As String

        'jmeno
        If tbName.Text.Length = 0 Then
            sMsg = LocRM.GetString("sMsg1_fSendMessageAdmin")
            MsgBox(sMsg, vbExclamation, LocRM.GetString("sLbl1_fSendMessageAdmin"))
            Return False
        End If
        'email
        If tbEmail.Text.Length = 0 Then
            sMsg = LocRM.GetString("sMsg2_fSendMessageAdmin")
            MsgBox(sMsg, vbExclamation, LocRM.GetString("sLbl1_fSendMessageAdmin"))
            Return False
        End If
        'Company
        If tbCompany.Text.Length = 0 Then
            sMsg = LocRM.GetString("sMsg3_fSendMessageAdmin")
            MsgBox(sMsg, vbExclamation, LocRM.GetString("sLbl1_fSendMessageAdmin"))
            Return False
        End If
        'subject
        If tbSubject.Text.Length = 0 Then
            sMsg = LocRM.GetString("sMsg4_fSendMessageAdmin")
            MsgBox(sMsg, vbExclamation, LocRM.GetString("sLbl1_fSendMessageAdmin"))
            Return False
        End If
        'Message
        If rtbMessage.Text.Length = 0 Then
            sMsg = LocRM.GetString("sMsg5_fSendMessageAdmin")
            MsgBox(sMsg, vbExclamation, LocRM.GetString("sLbl1_fSendMessageAdmin"))
            Return False
        End If

        ' Reached only when all five fields hold at least one character.
        Return True
    End Function

End Class
