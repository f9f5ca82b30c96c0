' Shows a warning message, lets the user choose recipients from a checked list, and emails the
' message to each checked address over SMTP. The constructor stores the recipients, the body and
' an HTML flag. The Load handler then fills the text box, renders the body in the browser control,
' picks the matching tab and adds one list row per recipient. Mail goes out only on the send
' button's click, to whichever rows are checked at that moment.
Imports esymon
Imports System.Net.Mail

Public Class fWarningMessage
    Private lRecip As List(Of String)
    Private sBody As String
    Private boolIsBodyHtml As Boolean

    Public Sub New(ByVal lRecipients As List(Of String), ByVal sMessage As String, Optional ByVal bIsBodyHtml As Boolean = False)
        InitializeComponent()

        lRecip = lRecipients
        ' The send code uses this stored body, not the text box contents, so edits in the text box
        ' never reach the mail.
        sBody = sMessage
        boolIsBodyHtml = bIsBodyHtml
    End Sub

    Private Sub fWarningMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fWarningMessage")
        Label1.Text = LocRM.GetString("Recipients") & ":"
        chbSelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")
        tpText.Text = LocRM.GetString("myText")
        btSend.Text = LocRM.GetString("sLbl1_fWarningMessage")

        rtbWarningMessage.Text = sBody
        DisplayHtml(sBody)

        If (boolIsBodyHtml) Then
            TabControl1.SelectedTab = tpHtml
            rtbWarningMessage.Enabled = False

        Else
            TabControl1.SelectedTab = tpText
        End If

        'Create two ImageLists.
        Dim imgListSmall As New ImageList()
        Dim imgListLarge As New ImageList()

        lvRecipients.Clear()

        'Display items in detailed view
        lvRecipients.View = View.Details
        lvRecipients.LabelEdit = False
        lvRecipients.AllowColumnReorder = True
        lvRecipients.CheckBoxes = True
        lvRecipients.FullRowSelect = True
        lvRecipients.GridLines = True

        'Assign the ImageLists to the ListView
        lvRecipients.SmallImageList = imgListSmall
        lvRecipients.LargeImageList = imgListLarge

        lvRecipients.MultiSelect = True

        'Add the column header
        lvRecipients.Columns.Add("Email")

        ' An empty list leaves the view with only its Email column header.
        If lRecip.Count > 0 Then
            For Each sRec As String In lRecip
                Dim item As New ListViewItem(sRec)
                lvRecipients.Items.AddRange(New ListViewItem() {item})
            Next
        End If

        'Automatically resize the column to the length of the longest item
        lvRecipients.AutoResizeColumns(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)

        ' When the box was unchecked, this raises CheckedChanged, which checks every row, so every
        ' recipient starts selected.
        chbSelectAll.Checked = True
    End Sub

    Private Sub btSend_Click(sender As Object, e As EventArgs) Handles btSend.Click
        Using client As New SmtpClient()

        client.Host = "smtp.mailhost.example"
        client.EnableSsl = True
        client.Credentials = New System.Net.NetworkCredential("<SMTP_USER>", "<SMTP_PASSWORD>")
        client.DeliveryMethod = SmtpDeliveryMethod.Network
        ' The timeout is in milliseconds, so each Send call may wait up to 20 seconds.
        client.Timeout = 20000

        ' A failed Send skips only that recipient, so the others still get mail. The errors are
        ' shown and the dialog stays open.
        Dim sErrors As String = ""
        ' With no rows checked, nothing is sent, no error is collected and the dialog closes.
        For Each checkedItem As ListViewItem In lvRecipients.CheckedItems
            Dim sRec As String = checkedItem.Text
            Try
                If (boolIsBodyHtml) Then
                    Using msg As New MailMessage("warning@alerts.example", sRec)
                    msg.IsBodyHtml = True
                    msg.Body = sBody
                    ' The subject is built at each send, so recipients can get slightly different
                    ' timestamps.
                    msg.Subject = "Warning: " & Now.ToString()

                    client.Send(msg)
                    End Using

                Else
                    client.Send("warning@alerts.example", sRec, "Warning: " & Now.ToString(), sBody)
                End If
            Catch ex As Exception
                sErrors &= sRec & ": " & ex.Message & vbCrLf
            End Try

        Next

        ' Returning keeps the dialog open, and the Using block still disposes the client. Pressing
        ' send again mails every checked row, including ones that already succeeded.
        If sErrors <> "" Then
            MessageBox.Show(sErrors, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        End Using

        Me.Close()
    End Sub

    Private Sub DisplayHtml(html As String)
        ' Stop any running current navigation
        WebBrowser1.Navigate("about:blank")

        If (WebBrowser1.Document IsNot Nothing) Then
            WebBrowser1.Document.Write(String.Empty)
        End If

        WebBrowser1.DocumentText = html
    End Sub

    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAll.CheckedChanged
        ' Each row is set to match the box, which overwrites any choices the user made row by row.
        For Each item As ListViewItem In lvRecipients.Items
            If (chbSelectAll.Checked) Then
                item.Checked = True
            Else
                item.Checked = False
            End If
        Next

    End Sub
End Class
