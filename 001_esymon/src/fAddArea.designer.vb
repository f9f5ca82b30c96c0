<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAddArea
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
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbAreaName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbLang = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbEPSG = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lvUsers = New System.Windows.Forms.ListView()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpAdd = New System.Windows.Forms.TabPage()
        Me.tpDelete = New System.Windows.Forms.TabPage()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpAdd.SuspendLayout()
        Me.tpDelete.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 314)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(280, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel1
        '
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(48, 17)
        Me.StatusLabel1.Text = "Ready..."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Area name:"
        '
        'tbAreaName
        '
        Me.tbAreaName.Location = New System.Drawing.Point(84, 11)
        Me.tbAreaName.Name = "tbAreaName"
        Me.tbAreaName.Size = New System.Drawing.Size(175, 20)
        Me.tbAreaName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Language:"
        '
        'cbLang
        '
        Me.cbLang.FormattingEnabled = True
        Me.cbLang.Location = New System.Drawing.Point(205, 37)
        Me.cbLang.Name = "cbLang"
        Me.cbLang.Size = New System.Drawing.Size(54, 21)
        Me.cbLang.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "EPSG/ESRI code of projection:"
        '
        'tbEPSG
        '
        Me.tbEPSG.Location = New System.Drawing.Point(205, 64)
        Me.tbEPSG.Name = "tbEPSG"
        Me.tbEPSG.Size = New System.Drawing.Size(54, 20)
        Me.tbEPSG.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Users:"
        '
        'lvUsers
        '
        Me.lvUsers.HideSelection = False
        Me.lvUsers.Location = New System.Drawing.Point(8, 110)
        Me.lvUsers.Name = "lvUsers"
        Me.lvUsers.Size = New System.Drawing.Size(251, 135)
        Me.lvUsers.TabIndex = 8
        Me.lvUsers.UseCompatibleStateImageBehavior = False
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(166, 251)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(93, 23)
        Me.btAdd.TabIndex = 9
        Me.btAdd.Text = "Add area"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpAdd)
        Me.TabControl1.Controls.Add(Me.tpDelete)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(280, 314)
        Me.TabControl1.TabIndex = 10
        '
        'tpAdd
        '
        Me.tpAdd.Controls.Add(Me.lvUsers)
        Me.tpAdd.Controls.Add(Me.btAdd)
        Me.tpAdd.Controls.Add(Me.Label1)
        Me.tpAdd.Controls.Add(Me.tbAreaName)
        Me.tpAdd.Controls.Add(Me.Label4)
        Me.tpAdd.Controls.Add(Me.Label2)
        Me.tpAdd.Controls.Add(Me.tbEPSG)
        Me.tpAdd.Controls.Add(Me.cbLang)
        Me.tpAdd.Controls.Add(Me.Label3)
        Me.tpAdd.Location = New System.Drawing.Point(4, 22)
        Me.tpAdd.Name = "tpAdd"
        Me.tpAdd.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAdd.Size = New System.Drawing.Size(272, 288)
        Me.tpAdd.TabIndex = 0
        Me.tpAdd.Text = "Add Area"
        Me.tpAdd.UseVisualStyleBackColor = True
        '
        'tpDelete
        '
        Me.tpDelete.Controls.Add(Me.btDelete)
        Me.tpDelete.Controls.Add(Me.cbArea)
        Me.tpDelete.Controls.Add(Me.Label5)
        Me.tpDelete.Location = New System.Drawing.Point(4, 22)
        Me.tpDelete.Name = "tpDelete"
        Me.tpDelete.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDelete.Size = New System.Drawing.Size(272, 288)
        Me.tpDelete.TabIndex = 1
        Me.tpDelete.Text = "Delete Area"
        Me.tpDelete.UseVisualStyleBackColor = True
        '
        'btDelete
        '
        Me.btDelete.Location = New System.Drawing.Point(189, 55)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(75, 23)
        Me.btDelete.TabIndex = 5
        Me.btDelete.Text = "Delete"
        Me.btDelete.UseVisualStyleBackColor = True
        '
        'cbArea
        '
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(11, 28)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(253, 21)
        Me.cbArea.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Label5"
        '
        'fAddArea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 336)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fAddArea"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fAddArea"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpAdd.ResumeLayout(False)
        Me.tpAdd.PerformLayout()
        Me.tpDelete.ResumeLayout(False)
        Me.tpDelete.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbAreaName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbLang As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbEPSG As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lvUsers As System.Windows.Forms.ListView
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpAdd As System.Windows.Forms.TabPage
    Friend WithEvents tpDelete As System.Windows.Forms.TabPage
    Friend WithEvents btDelete As System.Windows.Forms.Button
    Friend WithEvents cbArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
