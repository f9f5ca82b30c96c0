<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAdd_TypMon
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.lbItems = New System.Windows.Forms.ListBox()
        Me.rbNew = New System.Windows.Forms.RadioButton()
        Me.rbEdit = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbFormWrite = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbFormRead = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbShape = New System.Windows.Forms.ComboBox()
        Me.btSave = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Area:"
        '
        'cbArea
        '
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.Location = New System.Drawing.Point(80, 12)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(200, 21)
        Me.cbArea.TabIndex = 0
        '
        'lbItems
        '
        Me.lbItems.Location = New System.Drawing.Point(12, 42)
        Me.lbItems.Name = "lbItems"
        Me.lbItems.Size = New System.Drawing.Size(268, 238)
        Me.lbItems.TabIndex = 1
        '
        'rbNew
        '
        Me.rbNew.AutoSize = True
        Me.rbNew.Checked = True
        Me.rbNew.Location = New System.Drawing.Point(296, 42)
        Me.rbNew.Name = "rbNew"
        Me.rbNew.TabIndex = 2
        Me.rbNew.TabStop = True
        Me.rbNew.Text = "New"
        '
        'rbEdit
        '
        Me.rbEdit.AutoSize = True
        Me.rbEdit.Location = New System.Drawing.Point(296, 65)
        Me.rbEdit.Name = "rbEdit"
        Me.rbEdit.TabIndex = 3
        Me.rbEdit.Text = "Edit"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(296, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Name:"
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(390, 95)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(180, 20)
        Me.tbName.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(296, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "FormWrite:"
        '
        'cbFormWrite
        '
        Me.cbFormWrite.Location = New System.Drawing.Point(390, 124)
        Me.cbFormWrite.Name = "cbFormWrite"
        Me.cbFormWrite.Size = New System.Drawing.Size(180, 21)
        Me.cbFormWrite.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(296, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "FormRead:"
        '
        'cbFormRead
        '
        Me.cbFormRead.Location = New System.Drawing.Point(390, 153)
        Me.cbFormRead.Name = "cbFormRead"
        Me.cbFormRead.Size = New System.Drawing.Size(180, 21)
        Me.cbFormRead.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(296, 185)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "ShapeType:"
        '
        'cbShape
        '
        Me.cbShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbShape.Items.AddRange(New Object() {"pnts", "plgs"})
        Me.cbShape.Location = New System.Drawing.Point(390, 182)
        Me.cbShape.Name = "cbShape"
        Me.cbShape.Size = New System.Drawing.Size(180, 21)
        Me.cbShape.TabIndex = 7
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(414, 255)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 25)
        Me.btSave.TabIndex = 8
        Me.btSave.Text = "OK"
        '
        'btClose
        '
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(495, 255)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(75, 25)
        Me.btClose.TabIndex = 9
        Me.btClose.Text = "Close"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Text = "Ready"
        '
        'fAdd_TypMon
        '
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(584, 314)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbArea)
        Me.Controls.Add(Me.lbItems)
        Me.Controls.Add(Me.rbNew)
        Me.Controls.Add(Me.rbEdit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbFormWrite)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbFormRead)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbShape)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "fAdd_TypMon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fAdd_TypMon"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbArea As System.Windows.Forms.ComboBox
    Friend WithEvents lbItems As System.Windows.Forms.ListBox
    Friend WithEvents rbNew As System.Windows.Forms.RadioButton
    Friend WithEvents rbEdit As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbFormWrite As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbFormRead As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbShape As System.Windows.Forms.ComboBox
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
