<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fExportGeolDok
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbAreaMonit = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.gbGTM = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbTunnelTube = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbTunnelMouth = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbStope = New System.Windows.Forms.ComboBox()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.btView = New System.Windows.Forms.Button()
        Me.btExport = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gbAreaMonit.SuspendLayout()
        Me.gbGTM.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Text = "Ready..."
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ReadOnly = True
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.Name = "dgvData"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopyHead, Me.tsmiCopyNoHead})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Text = "Select all"
        Me.tsmiCopyHead.Name = "tsmiCopyHead"
        Me.tsmiCopyHead.Text = "Copy with headers"
        Me.tsmiCopyNoHead.Name = "tsmiCopyNoHead"
        Me.tsmiCopyNoHead.Text = "Copy without headers"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Size = New System.Drawing.Size(250, 539)
        Me.Panel1.Name = "Panel1"
        '
        'gbAreaMonit
        '
        Me.gbAreaMonit.Location = New System.Drawing.Point(5, 5)
        Me.gbAreaMonit.Size = New System.Drawing.Size(240, 80)
        Me.gbAreaMonit.Text = "Area and Type of Monitoring"
        Me.gbAreaMonit.Name = "gbAreaMonit"
        Me.Panel1.Controls.Add(Me.gbAreaMonit)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 22)
        Me.Label4.Text = "Area:"
        Me.Label4.Name = "Label4"
        Me.gbAreaMonit.Controls.Add(Me.Label4)
        '
        'cbArea
        '
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.Location = New System.Drawing.Point(112, 19)
        Me.cbArea.Size = New System.Drawing.Size(120, 21)
        Me.cbArea.Name = "cbArea"
        Me.gbAreaMonit.Controls.Add(Me.cbArea)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 49)
        Me.Label5.Text = "Monitoring type:"
        Me.Label5.Name = "Label5"
        Me.gbAreaMonit.Controls.Add(Me.Label5)
        '
        'cbMonit
        '
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.Location = New System.Drawing.Point(112, 46)
        Me.cbMonit.Size = New System.Drawing.Size(120, 21)
        Me.cbMonit.Name = "cbMonit"
        Me.gbAreaMonit.Controls.Add(Me.cbMonit)
        '
        'gbGTM
        '
        Me.gbGTM.Location = New System.Drawing.Point(5, 90)
        Me.gbGTM.Size = New System.Drawing.Size(240, 105)
        Me.gbGTM.Text = "Search by tunnel parameters"
        Me.gbGTM.Name = "gbGTM"
        Me.Panel1.Controls.Add(Me.gbGTM)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Text = "Tunnel tube:"
        Me.Label1.Name = "Label1"
        Me.gbGTM.Controls.Add(Me.Label1)
        '
        'cbTunnelTube
        '
        Me.cbTunnelTube.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelTube.Location = New System.Drawing.Point(112, 19)
        Me.cbTunnelTube.Size = New System.Drawing.Size(120, 21)
        Me.cbTunnelTube.Name = "cbTunnelTube"
        Me.gbGTM.Controls.Add(Me.cbTunnelTube)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 49)
        Me.Label2.Text = "Tunnel mouth:"
        Me.Label2.Name = "Label2"
        Me.gbGTM.Controls.Add(Me.Label2)
        '
        'cbTunnelMouth
        '
        Me.cbTunnelMouth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelMouth.Location = New System.Drawing.Point(112, 46)
        Me.cbTunnelMouth.Size = New System.Drawing.Size(120, 21)
        Me.cbTunnelMouth.Name = "cbTunnelMouth"
        Me.gbGTM.Controls.Add(Me.cbTunnelMouth)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Text = "Stope:"
        Me.Label3.Name = "Label3"
        Me.gbGTM.Controls.Add(Me.Label3)
        '
        'cbStope
        '
        Me.cbStope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStope.Location = New System.Drawing.Point(112, 73)
        Me.cbStope.Size = New System.Drawing.Size(120, 21)
        Me.cbStope.Name = "cbStope"
        Me.gbGTM.Controls.Add(Me.cbStope)
        '
        'gbDate
        '
        Me.gbDate.Location = New System.Drawing.Point(5, 200)
        Me.gbDate.Size = New System.Drawing.Size(240, 80)
        Me.gbDate.Name = "gbDate"
        Me.Panel1.Controls.Add(Me.gbDate)
        '
        'chbDate
        '
        Me.chbDate.AutoSize = True
        Me.chbDate.Location = New System.Drawing.Point(8, 0)
        Me.chbDate.Text = "Specify date"
        Me.chbDate.Name = "chbDate"
        Me.gbDate.Controls.Add(Me.chbDate)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 28)
        Me.Label7.Text = "From:"
        Me.Label7.Name = "Label7"
        Me.gbDate.Controls.Add(Me.Label7)
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(112, 24)
        Me.dtpFrom.Size = New System.Drawing.Size(120, 20)
        Me.dtpFrom.Name = "dtpFrom"
        Me.gbDate.Controls.Add(Me.dtpFrom)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 54)
        Me.Label6.Text = "To:"
        Me.Label6.Name = "Label6"
        Me.gbDate.Controls.Add(Me.Label6)
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(112, 50)
        Me.dtpTo.Size = New System.Drawing.Size(120, 20)
        Me.dtpTo.Name = "dtpTo"
        Me.gbDate.Controls.Add(Me.dtpTo)
        '
        'btView
        '
        Me.btView.Location = New System.Drawing.Point(5, 290)
        Me.btView.Size = New System.Drawing.Size(117, 25)
        Me.btView.Text = "View data ->>"
        Me.btView.Name = "btView"
        Me.Panel1.Controls.Add(Me.btView)
        '
        'btExport
        '
        Me.btExport.Location = New System.Drawing.Point(128, 290)
        Me.btExport.Size = New System.Drawing.Size(117, 25)
        Me.btExport.Text = "Export Data"
        Me.btExport.Name = "btExport"
        Me.Panel1.Controls.Add(Me.btExport)
        '
        'fExportGeolDok
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.dgvData)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fExportGeolDok"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fExportGeolDok"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.gbAreaMonit.ResumeLayout(False)
        Me.gbAreaMonit.PerformLayout()
        Me.gbGTM.ResumeLayout(False)
        Me.gbGTM.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents dgvData As DataGridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiSelectAll As ToolStripMenuItem
    Friend WithEvents tsmiCopyHead As ToolStripMenuItem
    Friend WithEvents tsmiCopyNoHead As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Panel1 As Panel
    Friend WithEvents gbAreaMonit As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents gbGTM As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cbTunnelTube As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cbTunnelMouth As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cbStope As ComboBox
    Friend WithEvents gbDate As GroupBox
    Friend WithEvents chbDate As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents btView As Button
    Friend WithEvents btExport As Button
End Class
