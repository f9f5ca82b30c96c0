Imports esymon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSendMessageAdmin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rtbMessage = New System.Windows.Forms.RichTextBox()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.tbCompany = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbSubject = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btSend = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Your e-mail address:"
        '
        'tbEmail
        '
        Me.tbEmail.Location = New System.Drawing.Point(136, 83)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(187, 20)
        Me.tbEmail.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Your name:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Company:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(311, 35)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Message"
        '
        'rtbMessage
        '
        Me.rtbMessage.Location = New System.Drawing.Point(15, 200)
        Me.rtbMessage.Name = "rtbMessage"
        Me.rtbMessage.Size = New System.Drawing.Size(310, 75)
        Me.rtbMessage.TabIndex = 5
        Me.rtbMessage.Text = ""
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(136, 57)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(187, 20)
        Me.tbName.TabIndex = 1
        '
        'tbCompany
        '
        Me.tbCompany.Location = New System.Drawing.Point(136, 109)
        Me.tbCompany.Name = "tbCompany"
        Me.tbCompany.Size = New System.Drawing.Size(187, 20)
        Me.tbCompany.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Subject:"
        '
        'tbSubject
        '
        Me.tbSubject.Location = New System.Drawing.Point(15, 154)
        Me.tbSubject.Name = "tbSubject"
        Me.tbSubject.Size = New System.Drawing.Size(308, 20)
        Me.tbSubject.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Message:"
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(14, 292)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btSend
        '
        Me.btSend.Location = New System.Drawing.Point(198, 292)
        Me.btSend.Name = "btSend"
        Me.btSend.Size = New System.Drawing.Size(127, 23)
        Me.btSend.TabIndex = 10
        Me.btSend.Text = "Send message"
        Me.btSend.UseVisualStyleBackColor = True
        '
        'fSendMessageAdmin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 328)
        Me.Controls.Add(Me.btSend)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbSubject)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbCompany)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.rtbMessage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbEmail)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSendMessageAdmin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contact admin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label3 As Label
    Friend WithEvents tbEmail As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents rtbMessage As RichTextBox
    Friend WithEvents tbName As TextBox
    Friend WithEvents tbCompany As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tbSubject As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents btCancel As Button
    Friend WithEvents btSend As Button
End Class
