<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCoordFaces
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
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbAreaMonit = New System.Windows.Forms.GroupBox()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbGTM = New System.Windows.Forms.GroupBox()
        Me.cbTunnelMouth = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbTunnelTube = New System.Windows.Forms.ComboBox()
        Me.cbStope = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btView = New System.Windows.Forms.Button()
        Me.btExport = New System.Windows.Forms.Button()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.gbAreaMonit.SuspendLayout()
        Me.gbGTM.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 539)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(48, 17)
        Me.myStatusLabel.Text = "Ready..."
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 250
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvData)
        Me.SplitContainer1.Panel2MinSize = 400
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 539)
        Me.SplitContainer1.SplitterDistance = 294
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.gbDate, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gbAreaMonit, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gbGTM, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btView, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btExport, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(294, 539)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.chbDate)
        Me.gbDate.Controls.Add(Me.dtpTo)
        Me.gbDate.Controls.Add(Me.dtpFrom)
        Me.gbDate.Controls.Add(Me.Label6)
        Me.gbDate.Controls.Add(Me.Label7)
        Me.gbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDate.Location = New System.Drawing.Point(4, 201)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(286, 78)
        Me.gbDate.TabIndex = 17
        Me.gbDate.TabStop = False
        '
        'chbDate
        '
        Me.chbDate.AutoSize = True
        Me.chbDate.Location = New System.Drawing.Point(6, -1)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(85, 17)
        Me.chbDate.TabIndex = 7
        Me.chbDate.Text = "Specify date"
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'dtpTo
        '
        Me.dtpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTo.Location = New System.Drawing.Point(70, 48)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(196, 20)
        Me.dtpTo.TabIndex = 6
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFrom.Location = New System.Drawing.Point(70, 22)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(196, 20)
        Me.dtpFrom.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "To:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "From:"
        '
        'gbAreaMonit
        '
        Me.gbAreaMonit.Controls.Add(Me.cbArea)
        Me.gbAreaMonit.Controls.Add(Me.Label4)
        Me.gbAreaMonit.Controls.Add(Me.cbMonit)
        Me.gbAreaMonit.Controls.Add(Me.Label5)
        Me.gbAreaMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAreaMonit.Location = New System.Drawing.Point(4, 4)
        Me.gbAreaMonit.Name = "gbAreaMonit"
        Me.gbAreaMonit.Size = New System.Drawing.Size(286, 79)
        Me.gbAreaMonit.TabIndex = 13
        Me.gbAreaMonit.TabStop = False
        Me.gbAreaMonit.Text = "Area and Type of Monitoring"
        '
        'cbArea
        '
        Me.cbArea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(99, 19)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(167, 21)
        Me.cbArea.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Area:"
        '
        'cbMonit
        '
        Me.cbMonit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.FormattingEnabled = True
        Me.cbMonit.Location = New System.Drawing.Point(99, 46)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(167, 21)
        Me.cbMonit.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Monitoring type:"
        '
        'gbGTM
        '
        Me.gbGTM.Controls.Add(Me.cbTunnelMouth)
        Me.gbGTM.Controls.Add(Me.Label1)
        Me.gbGTM.Controls.Add(Me.cbTunnelTube)
        Me.gbGTM.Controls.Add(Me.cbStope)
        Me.gbGTM.Controls.Add(Me.Label2)
        Me.gbGTM.Controls.Add(Me.Label3)
        Me.gbGTM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbGTM.Location = New System.Drawing.Point(4, 90)
        Me.gbGTM.Name = "gbGTM"
        Me.gbGTM.Size = New System.Drawing.Size(286, 104)
        Me.gbGTM.TabIndex = 14
        Me.gbGTM.TabStop = False
        Me.gbGTM.Text = "Search by tunnel parameters"
        '
        'cbTunnelMouth
        '
        Me.cbTunnelMouth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTunnelMouth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelMouth.FormattingEnabled = True
        Me.cbTunnelMouth.Location = New System.Drawing.Point(99, 46)
        Me.cbTunnelMouth.Name = "cbTunnelMouth"
        Me.cbTunnelMouth.Size = New System.Drawing.Size(167, 21)
        Me.cbTunnelMouth.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tunnel tube:"
        '
        'cbTunnelTube
        '
        Me.cbTunnelTube.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTunnelTube.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelTube.FormattingEnabled = True
        Me.cbTunnelTube.Location = New System.Drawing.Point(99, 19)
        Me.cbTunnelTube.Name = "cbTunnelTube"
        Me.cbTunnelTube.Size = New System.Drawing.Size(167, 21)
        Me.cbTunnelTube.TabIndex = 1
        '
        'cbStope
        '
        Me.cbStope.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStope.FormattingEnabled = True
        Me.cbStope.Location = New System.Drawing.Point(99, 73)
        Me.cbStope.Name = "cbStope"
        Me.cbStope.Size = New System.Drawing.Size(167, 21)
        Me.cbStope.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Tunnel mouth:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Stope:"
        '
        'btView
        '
        Me.btView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btView.Location = New System.Drawing.Point(4, 286)
        Me.btView.Name = "btView"
        Me.btView.Size = New System.Drawing.Size(286, 23)
        Me.btView.TabIndex = 15
        Me.btView.Text = "View data ->>"
        Me.btView.UseVisualStyleBackColor = True
        '
        'btExport
        '
        Me.btExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btExport.Location = New System.Drawing.Point(4, 316)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(286, 23)
        Me.btExport.TabIndex = 16
        Me.btExport.Text = "Export Data"
        Me.btExport.UseVisualStyleBackColor = True
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.Location = New System.Drawing.Point(0, 0)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.Size = New System.Drawing.Size(486, 539)
        Me.dgvData.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopyHead, Me.tsmiCopyNoHead})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(191, 70)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Size = New System.Drawing.Size(190, 22)
        Me.tsmiSelectAll.Text = "Select all"
        '
        'tsmiCopyHead
        '
        Me.tsmiCopyHead.Name = "tsmiCopyHead"
        Me.tsmiCopyHead.Size = New System.Drawing.Size(190, 22)
        Me.tsmiCopyHead.Text = "Copy with headers"
        '
        'tsmiCopyNoHead
        '
        Me.tsmiCopyNoHead.Name = "tsmiCopyNoHead"
        Me.tsmiCopyNoHead.Size = New System.Drawing.Size(190, 22)
        Me.tsmiCopyNoHead.Text = "Copy without headers"
        '
        'fCoordFaces
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fCoordFaces"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fCoordFaces"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        Me.gbAreaMonit.ResumeLayout(False)
        Me.gbAreaMonit.PerformLayout()
        Me.gbGTM.ResumeLayout(False)
        Me.gbGTM.PerformLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents gbDate As GroupBox
    Friend WithEvents chbDate As CheckBox
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents gbAreaMonit As GroupBox
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents gbGTM As GroupBox
    Friend WithEvents cbTunnelMouth As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cbTunnelTube As ComboBox
    Friend WithEvents cbStope As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btView As Button
    Friend WithEvents btExport As Button
    Friend WithEvents dgvData As DataGridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiSelectAll As ToolStripMenuItem
    Friend WithEvents tsmiCopyHead As ToolStripMenuItem
    Friend WithEvents tsmiCopyNoHead As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
End Class
