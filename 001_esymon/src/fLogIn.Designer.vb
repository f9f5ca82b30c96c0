<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLogIn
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
        Me.lbUserName = New System.Windows.Forms.Label()
        Me.tbUserName = New System.Windows.Forms.TextBox()
        Me.lbPassword = New System.Windows.Forms.Label()
        Me.tbPassword = New System.Windows.Forms.TextBox()
        Me.lbLanguage = New System.Windows.Forms.Label()
        Me.cbLanguage = New System.Windows.Forms.ComboBox()
        Me.rbOnline = New System.Windows.Forms.RadioButton()
        Me.rbOffline = New System.Windows.Forms.RadioButton()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbUserName
        '
        Me.lbUserName.AutoSize = True
        Me.lbUserName.Location = New System.Drawing.Point(12, 15)
        Me.lbUserName.Name = "lbUserName"
        Me.lbUserName.Size = New System.Drawing.Size(61, 13)
        Me.lbUserName.TabIndex = 0
        Me.lbUserName.Text = "User name:"
        '
        'tbUserName
        '
        Me.tbUserName.Location = New System.Drawing.Point(110, 12)
        Me.tbUserName.Name = "tbUserName"
        Me.tbUserName.Size = New System.Drawing.Size(170, 20)
        Me.tbUserName.TabIndex = 1
        '
        'lbPassword
        '
        Me.lbPassword.AutoSize = True
        Me.lbPassword.Location = New System.Drawing.Point(12, 41)
        Me.lbPassword.Name = "lbPassword"
        Me.lbPassword.Size = New System.Drawing.Size(56, 13)
        Me.lbPassword.TabIndex = 2
        Me.lbPassword.Text = "Password:"
        '
        'tbPassword
        '
        Me.tbPassword.Location = New System.Drawing.Point(110, 38)
        Me.tbPassword.Name = "tbPassword"
        Me.tbPassword.Size = New System.Drawing.Size(170, 20)
        Me.tbPassword.TabIndex = 3
        Me.tbPassword.UseSystemPasswordChar = True
        '
        'lbLanguage
        '
        Me.lbLanguage.AutoSize = True
        Me.lbLanguage.Location = New System.Drawing.Point(12, 67)
        Me.lbLanguage.Name = "lbLanguage"
        Me.lbLanguage.Size = New System.Drawing.Size(58, 13)
        Me.lbLanguage.TabIndex = 4
        Me.lbLanguage.Text = "Language:"
        '
        'cbLanguage
        '
        Me.cbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLanguage.Location = New System.Drawing.Point(110, 64)
        Me.cbLanguage.Name = "cbLanguage"
        Me.cbLanguage.Size = New System.Drawing.Size(80, 21)
        Me.cbLanguage.TabIndex = 5
        '
        'rbOnline
        '
        Me.rbOnline.AutoSize = True
        Me.rbOnline.Checked = True
        Me.rbOnline.Location = New System.Drawing.Point(110, 93)
        Me.rbOnline.Name = "rbOnline"
        Me.rbOnline.Size = New System.Drawing.Size(55, 17)
        Me.rbOnline.TabIndex = 6
        Me.rbOnline.TabStop = True
        Me.rbOnline.Text = "Online"
        '
        'rbOffline
        '
        Me.rbOffline.AutoSize = True
        Me.rbOffline.Location = New System.Drawing.Point(190, 93)
        Me.rbOffline.Name = "rbOffline"
        Me.rbOffline.Size = New System.Drawing.Size(55, 17)
        Me.rbOffline.TabIndex = 7
        Me.rbOffline.Text = "Offline"
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(110, 122)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(80, 23)
        Me.btOK.TabIndex = 8
        Me.btOK.Text = "Log in"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(200, 122)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(80, 23)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'fLogIn
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(294, 157)
        Me.Controls.Add(Me.lbUserName)
        Me.Controls.Add(Me.tbUserName)
        Me.Controls.Add(Me.lbPassword)
        Me.Controls.Add(Me.tbPassword)
        Me.Controls.Add(Me.lbLanguage)
        Me.Controls.Add(Me.cbLanguage)
        Me.Controls.Add(Me.rbOnline)
        Me.Controls.Add(Me.rbOffline)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fLogIn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eSymon"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbUserName As Label
    Friend WithEvents tbUserName As TextBox
    Friend WithEvents lbPassword As Label
    Friend WithEvents tbPassword As TextBox
    Friend WithEvents lbLanguage As Label
    Friend WithEvents cbLanguage As ComboBox
    Friend WithEvents rbOnline As RadioButton
    Friend WithEvents rbOffline As RadioButton
    Friend WithEvents btOK As Button
    Friend WithEvents btCancel As Button
End Class
