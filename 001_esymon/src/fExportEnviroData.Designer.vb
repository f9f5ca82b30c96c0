<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fExportEnviroData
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
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.chbShortDate = New System.Windows.Forms.CheckBox()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.dtpToExp = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromExp = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gbAreaMonit = New System.Windows.Forms.GroupBox()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btExport = New System.Windows.Forms.Button()
        Me.chbSelAll = New System.Windows.Forms.CheckBox()
        Me.lvObjects = New System.Windows.Forms.ListView()
        Me.chbSelAll_par = New System.Windows.Forms.CheckBox()
        Me.lvParameters = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.gbAreaMonit.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 707)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(48, 17)
        Me.myStatusLabel.Text = "Ready..."
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel9)
        Me.SplitContainer2.Panel1MinSize = 250
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer2.Panel2MinSize = 400
        Me.SplitContainer2.Size = New System.Drawing.Size(1008, 707)
        Me.SplitContainer2.SplitterDistance = 377
        Me.SplitContainer2.TabIndex = 4
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.gbDate, 0, 7)
        Me.TableLayoutPanel9.Controls.Add(Me.gbAreaMonit, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btExport, 0, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.chbSelAll, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.lvObjects, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.chbSelAll_par, 0, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.lvParameters, 0, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label2, 0, 4)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 10
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 114.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(377, 707)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.chbShortDate)
        Me.gbDate.Controls.Add(Me.chbDate)
        Me.gbDate.Controls.Add(Me.dtpToExp)
        Me.gbDate.Controls.Add(Me.dtpFromExp)
        Me.gbDate.Controls.Add(Me.Label9)
        Me.gbDate.Controls.Add(Me.Label10)
        Me.gbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDate.Location = New System.Drawing.Point(4, 553)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(369, 108)
        Me.gbDate.TabIndex = 17
        Me.gbDate.TabStop = False
        '
        'chbShortDate
        '
        Me.chbShortDate.AutoSize = True
        Me.chbShortDate.Location = New System.Drawing.Point(14, 83)
        Me.chbShortDate.Name = "chbShortDate"
        Me.chbShortDate.Size = New System.Drawing.Size(75, 17)
        Me.chbShortDate.TabIndex = 8
        Me.chbShortDate.Text = "Short date"
        Me.chbShortDate.UseVisualStyleBackColor = True
        '
        'chbDate
        '
        Me.chbDate.AutoSize = True
        Me.chbDate.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chbDate.Location = New System.Drawing.Point(6, -1)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(85, 17)
        Me.chbDate.TabIndex = 7
        Me.chbDate.Text = "Specify date"
        Me.chbDate.UseVisualStyleBackColor = False
        '
        'dtpToExp
        '
        Me.dtpToExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpToExp.Location = New System.Drawing.Point(70, 48)
        Me.dtpToExp.Name = "dtpToExp"
        Me.dtpToExp.Size = New System.Drawing.Size(279, 20)
        Me.dtpToExp.TabIndex = 6
        '
        'dtpFromExp
        '
        Me.dtpFromExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFromExp.Location = New System.Drawing.Point(70, 22)
        Me.dtpFromExp.Name = "dtpFromExp"
        Me.dtpFromExp.Size = New System.Drawing.Size(279, 20)
        Me.dtpFromExp.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "To:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "From:"
        '
        'gbAreaMonit
        '
        Me.gbAreaMonit.Controls.Add(Me.cbArea)
        Me.gbAreaMonit.Controls.Add(Me.Label11)
        Me.gbAreaMonit.Controls.Add(Me.cbMonit)
        Me.gbAreaMonit.Controls.Add(Me.Label12)
        Me.gbAreaMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAreaMonit.Location = New System.Drawing.Point(4, 4)
        Me.gbAreaMonit.Name = "gbAreaMonit"
        Me.gbAreaMonit.Size = New System.Drawing.Size(369, 79)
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
        Me.cbArea.Size = New System.Drawing.Size(250, 21)
        Me.cbArea.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Area:"
        '
        'cbMonit
        '
        Me.cbMonit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.FormattingEnabled = True
        Me.cbMonit.Location = New System.Drawing.Point(99, 46)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(250, 21)
        Me.cbMonit.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Monitoring type:"
        '
        'btExport
        '
        Me.btExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btExport.Location = New System.Drawing.Point(4, 668)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(369, 23)
        Me.btExport.TabIndex = 16
        Me.btExport.Text = "Export Data"
        Me.btExport.UseVisualStyleBackColor = True
        '
        'chbSelAll
        '
        Me.chbSelAll.AutoSize = True
        Me.chbSelAll.Location = New System.Drawing.Point(6, 367)
        Me.chbSelAll.Margin = New System.Windows.Forms.Padding(5)
        Me.chbSelAll.Name = "chbSelAll"
        Me.chbSelAll.Size = New System.Drawing.Size(69, 17)
        Me.chbSelAll.TabIndex = 18
        Me.chbSelAll.Text = "Select all"
        Me.chbSelAll.UseVisualStyleBackColor = True
        '
        'lvObjects
        '
        Me.lvObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvObjects.HideSelection = False
        Me.lvObjects.Location = New System.Drawing.Point(4, 114)
        Me.lvObjects.Name = "lvObjects"
        Me.lvObjects.Size = New System.Drawing.Size(369, 244)
        Me.lvObjects.TabIndex = 19
        Me.lvObjects.UseCompatibleStateImageBehavior = False
        '
        'chbSelAll_par
        '
        Me.chbSelAll_par.AutoSize = True
        Me.chbSelAll_par.Location = New System.Drawing.Point(6, 527)
        Me.chbSelAll_par.Margin = New System.Windows.Forms.Padding(5)
        Me.chbSelAll_par.Name = "chbSelAll_par"
        Me.chbSelAll_par.Size = New System.Drawing.Size(69, 17)
        Me.chbSelAll_par.TabIndex = 20
        Me.chbSelAll_par.Text = "Select all"
        Me.chbSelAll_par.UseVisualStyleBackColor = True
        '
        'lvParameters
        '
        Me.lvParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParameters.HideSelection = False
        Me.lvParameters.Location = New System.Drawing.Point(4, 417)
        Me.lvParameters.Name = "lvParameters"
        Me.lvParameters.Size = New System.Drawing.Size(369, 101)
        Me.lvParameters.TabIndex = 21
        Me.lvParameters.UseCompatibleStateImageBehavior = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 92)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 395)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Label2"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(627, 707)
        Me.DataGridView1.TabIndex = 0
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
        'fExportEnviroData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fExportEnviroData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fExportEnviroData"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        Me.gbAreaMonit.ResumeLayout(False)
        Me.gbAreaMonit.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents gbDate As GroupBox
    Friend WithEvents chbDate As CheckBox
    Friend WithEvents dtpToExp As DateTimePicker
    Friend WithEvents dtpFromExp As DateTimePicker
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents gbAreaMonit As GroupBox
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents btExport As Button
    Friend WithEvents chbSelAll As CheckBox
    Friend WithEvents lvObjects As ListView
    Friend WithEvents chbSelAll_par As CheckBox
    Friend WithEvents lvParameters As ListView
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents chbShortDate As CheckBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiSelectAll As ToolStripMenuItem
    Friend WithEvents tsmiCopyHead As ToolStripMenuItem
    Friend WithEvents tsmiCopyNoHead As ToolStripMenuItem
End Class
