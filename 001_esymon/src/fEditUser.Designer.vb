<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fEditUser
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbUsers = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbPassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbCompany = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbRole = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbRights = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.clbAreas = New System.Windows.Forms.CheckedListBox()
        Me.btNew = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Users:"
        '
        'lbUsers
        '
        Me.lbUsers.Location = New System.Drawing.Point(12, 30)
        Me.lbUsers.Name = "lbUsers"
        Me.lbUsers.Size = New System.Drawing.Size(180, 355)
        Me.lbUsers.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(210, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "User name:"
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(320, 30)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(250, 20)
        Me.tbName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(210, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Password:"
        '
        'tbPassword
        '
        Me.tbPassword.Location = New System.Drawing.Point(320, 56)
        Me.tbPassword.Name = "tbPassword"
        Me.tbPassword.Size = New System.Drawing.Size(250, 20)
        Me.tbPassword.TabIndex = 2
        Me.tbPassword.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(210, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Email:"
        '
        'tbEmail
        '
        Me.tbEmail.Location = New System.Drawing.Point(320, 82)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(250, 20)
        Me.tbEmail.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(210, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Company:"
        '
        'tbCompany
        '
        Me.tbCompany.Location = New System.Drawing.Point(320, 108)
        Me.tbCompany.Name = "tbCompany"
        Me.tbCompany.Size = New System.Drawing.Size(250, 20)
        Me.tbCompany.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(210, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Role:"
        '
        'cbRole
        '
        Me.cbRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRole.Location = New System.Drawing.Point(320, 134)
        Me.cbRole.Name = "cbRole"
        Me.cbRole.Size = New System.Drawing.Size(250, 21)
        Me.cbRole.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(210, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Access rights:"
        '
        'cbRights
        '
        Me.cbRights.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRights.Location = New System.Drawing.Point(320, 161)
        Me.cbRights.Name = "cbRights"
        Me.cbRights.Size = New System.Drawing.Size(250, 21)
        Me.cbRights.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(210, 191)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Areas:"
        '
        'clbAreas
        '
        Me.clbAreas.CheckOnClick = True
        Me.clbAreas.Location = New System.Drawing.Point(320, 191)
        Me.clbAreas.Name = "clbAreas"
        Me.clbAreas.Size = New System.Drawing.Size(250, 154)
        Me.clbAreas.TabIndex = 7
        '
        'btNew
        '
        Me.btNew.Location = New System.Drawing.Point(320, 360)
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(80, 25)
        Me.btNew.TabIndex = 8
        Me.btNew.Text = "New"
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(405, 360)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(80, 25)
        Me.btSave.TabIndex = 9
        Me.btSave.Text = "Save"
        '
        'btDelete
        '
        Me.btDelete.Location = New System.Drawing.Point(490, 360)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(80, 25)
        Me.btDelete.TabIndex = 10
        Me.btDelete.Text = "Delete"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Text = "Ready..."
        '
        'fEditUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 420)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.lbUsers, Me.Label2, Me.tbName, Me.Label3, Me.tbPassword, Me.Label4, Me.tbEmail,
                                                                  Me.Label5, Me.tbCompany, Me.Label6, Me.cbRole, Me.Label7, Me.cbRights, Me.Label8, Me.clbAreas,
                                                                  Me.btNew, Me.btSave, Me.btDelete, Me.StatusStrip1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "fEditUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fEditUser"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents lbUsers As ListBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tbName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tbPassword As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents tbEmail As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tbCompany As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cbRole As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cbRights As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents clbAreas As CheckedListBox
    Friend WithEvents btNew As Button
    Friend WithEvents btSave As Button
    Friend WithEvents btDelete As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
End Class
