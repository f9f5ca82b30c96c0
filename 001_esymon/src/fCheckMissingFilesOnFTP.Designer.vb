<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCheckMissingFilesOnFTP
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
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.btCheck = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvMissing = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        CType(Me.dgvMissing, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cbArea.Location = New System.Drawing.Point(90, 12)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(220, 21)
        Me.cbArea.TabIndex = 0
        '
        'btCheck
        '
        Me.btCheck.Location = New System.Drawing.Point(330, 10)
        Me.btCheck.Name = "btCheck"
        Me.btCheck.Size = New System.Drawing.Size(100, 23)
        Me.btCheck.TabIndex = 1
        Me.btCheck.Text = "Check"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Missing files:"
        '
        'dgvMissing
        '
        Me.dgvMissing.AllowUserToAddRows = False
        Me.dgvMissing.AllowUserToDeleteRows = False
        Me.dgvMissing.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMissing.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvMissing.Location = New System.Drawing.Point(12, 63)
        Me.dgvMissing.Name = "dgvMissing"
        Me.dgvMissing.ReadOnly = True
        Me.dgvMissing.Size = New System.Drawing.Size(760, 361)
        Me.dgvMissing.TabIndex = 2
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.ProgressBar1})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.Text = "Ready..."
        Me.myStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(200, 16)
        '
        'fCheckMissingFilesOnFTP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 450)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cbArea, Me.btCheck, Me.Label2, Me.dgvMissing, Me.StatusStrip1})
        Me.Name = "fCheckMissingFilesOnFTP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fCheckMissingFilesOnFTP"
        CType(Me.dgvMissing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents btCheck As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents dgvMissing As DataGridView
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As ToolStripProgressBar
End Class
