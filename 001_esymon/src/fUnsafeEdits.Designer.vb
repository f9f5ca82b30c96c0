<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fUnsafeEdits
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.btShow = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpEdited = New System.Windows.Forms.TabPage()
        Me.dgvEdited = New System.Windows.Forms.DataGridView()
        Me.tpDeleted = New System.Windows.Forms.TabPage()
        Me.dgvDeleted = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1.SuspendLayout()
        Me.tpEdited.SuspendLayout()
        CType(Me.dgvEdited, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeleted.SuspendLayout()
        CType(Me.dgvDeleted, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cbArea.Location = New System.Drawing.Point(70, 12)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(220, 21)
        Me.cbArea.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(310, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "From:"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(360, 12)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 1
        '
        'btShow
        '
        Me.btShow.Location = New System.Drawing.Point(480, 10)
        Me.btShow.Name = "btShow"
        Me.btShow.Size = New System.Drawing.Size(100, 23)
        Me.btShow.TabIndex = 2
        Me.btShow.Text = "Show"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpEdited)
        Me.TabControl1.Controls.Add(Me.tpDeleted)
        Me.TabControl1.Location = New System.Drawing.Point(12, 44)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 380)
        Me.TabControl1.TabIndex = 3
        '
        'tpEdited
        '
        Me.tpEdited.Controls.Add(Me.dgvEdited)
        Me.tpEdited.Name = "tpEdited"
        Me.tpEdited.Text = "Overwritten values"
        '
        'dgvEdited
        '
        Me.dgvEdited.AllowUserToAddRows = False
        Me.dgvEdited.AllowUserToDeleteRows = False
        Me.dgvEdited.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvEdited.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvEdited.Name = "dgvEdited"
        Me.dgvEdited.ReadOnly = True
        Me.dgvEdited.TabIndex = 0
        '
        'tpDeleted
        '
        Me.tpDeleted.Controls.Add(Me.dgvDeleted)
        Me.tpDeleted.Name = "tpDeleted"
        Me.tpDeleted.Text = "Deleted data"
        '
        'dgvDeleted
        '
        Me.dgvDeleted.AllowUserToAddRows = False
        Me.dgvDeleted.AllowUserToDeleteRows = False
        Me.dgvDeleted.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvDeleted.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDeleted.Name = "dgvDeleted"
        Me.dgvDeleted.ReadOnly = True
        Me.dgvDeleted.TabIndex = 0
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
        'fUnsafeEdits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 450)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cbArea, Me.Label2, Me.dtpFrom, Me.btShow, Me.TabControl1, Me.StatusStrip1})
        Me.Name = "fUnsafeEdits"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fUnsafeEdits"
        Me.TabControl1.ResumeLayout(False)
        Me.tpEdited.ResumeLayout(False)
        CType(Me.dgvEdited, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeleted.ResumeLayout(False)
        CType(Me.dgvDeleted, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents btShow As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpEdited As TabPage
    Friend WithEvents dgvEdited As DataGridView
    Friend WithEvents tpDeleted As TabPage
    Friend WithEvents dgvDeleted As DataGridView
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
End Class
