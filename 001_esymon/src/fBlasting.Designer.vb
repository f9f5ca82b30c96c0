<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fBlasting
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.btShow = New System.Windows.Forms.Button()
        Me.dgvBlasting = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.dgvBlasting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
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
        'chbDate
        '
        Me.chbDate.AutoSize = True
        Me.chbDate.Location = New System.Drawing.Point(12, 44)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.TabIndex = 1
        Me.chbDate.Text = "Specify date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "From:"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(90, 70)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(200, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "To:"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(240, 70)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(100, 20)
        Me.dtpTo.TabIndex = 3
        '
        'btShow
        '
        Me.btShow.Location = New System.Drawing.Point(360, 68)
        Me.btShow.Name = "btShow"
        Me.btShow.Size = New System.Drawing.Size(100, 23)
        Me.btShow.TabIndex = 4
        Me.btShow.Text = "Show ->"
        '
        'dgvBlasting
        '
        Me.dgvBlasting.AllowUserToAddRows = False
        Me.dgvBlasting.AllowUserToDeleteRows = False
        Me.dgvBlasting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBlasting.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvBlasting.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvBlasting.Location = New System.Drawing.Point(12, 100)
        Me.dgvBlasting.Name = "dgvBlasting"
        Me.dgvBlasting.ReadOnly = True
        Me.dgvBlasting.Size = New System.Drawing.Size(760, 324)
        Me.dgvBlasting.TabIndex = 5
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopyHead, Me.tsmiCopyNoHead})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Text = "Select all"
        '
        'tsmiCopyHead
        '
        Me.tsmiCopyHead.Name = "tsmiCopyHead"
        Me.tsmiCopyHead.Text = "Copy with headers"
        '
        'tsmiCopyNoHead
        '
        Me.tsmiCopyNoHead.Name = "tsmiCopyNoHead"
        Me.tsmiCopyNoHead.Text = "Copy without headers"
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
        'fBlasting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 450)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cbArea, Me.chbDate, Me.Label2, Me.dtpFrom, Me.Label3, Me.dtpTo, Me.btShow, Me.dgvBlasting, Me.StatusStrip1})
        Me.Name = "fBlasting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fBlasting"
        CType(Me.dgvBlasting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents chbDate As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents btShow As Button
    Friend WithEvents dgvBlasting As DataGridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiSelectAll As ToolStripMenuItem
    Friend WithEvents tsmiCopyHead As ToolStripMenuItem
    Friend WithEvents tsmiCopyNoHead As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
End Class
