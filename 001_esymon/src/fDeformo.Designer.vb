Partial Class fDeformo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.myProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpDeformo = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbDate = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbParameter = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbRL = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbDepth = New System.Windows.Forms.TextBox()
        Me.tcProfile = New System.Windows.Forms.TabControl()
        Me.tpInput = New System.Windows.Forms.TabPage()
        Me.dgvProfile = New System.Windows.Forms.DataGridView()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpProfile = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.zgProfile = New ZedGraph.ZedGraphControl()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbDates = New System.Windows.Forms.GroupBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbView = New System.Windows.Forms.GroupBox()
        Me.rbIntegral = New System.Windows.Forms.RadioButton()
        Me.rbDifferential = New System.Windows.Forms.RadioButton()
        Me.tpDoku = New System.Windows.Forms.TabPage()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvImages = New System.Windows.Forms.DataGridView()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.btUploadDoc = New System.Windows.Forms.Button()
        Me.pbBHinfo = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsmiOperating = New System.Windows.Forms.ToolStripComboBox()
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.cmsDelFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpDeformo.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.tcProfile.SuspendLayout()
        Me.tpInput.SuspendLayout()
        CType(Me.dgvProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.tpProfile.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.gbDates.SuspendLayout()
        Me.gbView.SuspendLayout()
        Me.tpDoku.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBHinfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsDelFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.myProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1684)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(3, 0, 37, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(2688, 54)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(1457, 41)
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.Text = "Ready..."
        Me.myStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'myProgressBar
        '
        Me.myProgressBar.Name = "myProgressBar"
        Me.myProgressBar.Size = New System.Drawing.Size(1187, 38)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpDeformo)
        Me.TabControl1.Controls.Add(Me.tpDoku)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 49)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(2688, 1635)
        Me.TabControl1.TabIndex = 1
        '
        'tpDeformo
        '
        Me.tpDeformo.Controls.Add(Me.SplitContainer1)
        Me.tpDeformo.Location = New System.Drawing.Point(10, 48)
        Me.tpDeformo.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpDeformo.Name = "tpDeformo"
        Me.tpDeformo.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpDeformo.Size = New System.Drawing.Size(2668, 1577)
        Me.tpDeformo.TabIndex = 0
        Me.tpDeformo.Text = "Deformometry"
        Me.tpDeformo.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 7)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Panel1MinSize = 500
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer1.Panel2MinSize = 420
        Me.SplitContainer1.Size = New System.Drawing.Size(2652, 1563)
        Me.SplitContainer1.SplitterDistance = 1439
        Me.SplitContainer1.SplitterWidth = 11
        Me.SplitContainer1.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tcProfile, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1439, 1563)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDate, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cbParameter, 3, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(9, 87)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1421, 69)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 13)
        Me.Label2.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Date:"
        '
        'cbDate
        '
        Me.cbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDate.FormattingEnabled = True
        Me.cbDate.Location = New System.Drawing.Point(293, 8)
        Me.cbDate.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.cbDate.Name = "cbDate"
        Me.cbDate.Size = New System.Drawing.Size(408, 39)
        Me.cbDate.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(723, 13)
        Me.Label3.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 32)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Parameter:"
        '
        'cbParameter
        '
        Me.cbParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbParameter.FormattingEnabled = True
        Me.cbParameter.Location = New System.Drawing.Point(1002, 8)
        Me.cbParameter.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.cbParameter.Name = "cbParameter"
        Me.cbParameter.Size = New System.Drawing.Size(410, 39)
        Me.cbParameter.TabIndex = 3
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbRL, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbDepth, 3, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(9, 8)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1421, 64)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 13)
        Me.Label4.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(474, 32)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Elevation of reference level (mamsl):"
        '
        'tbRL
        '
        Me.tbRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRL.Location = New System.Drawing.Point(576, 8)
        Me.tbRL.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tbRL.Name = "tbRL"
        Me.tbRL.ReadOnly = True
        Me.tbRL.Size = New System.Drawing.Size(196, 38)
        Me.tbRL.TabIndex = 2
        Me.tbRL.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(794, 13)
        Me.Label6.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(146, 32)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Depth (m):"
        '
        'tbDepth
        '
        Me.tbDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDepth.Location = New System.Drawing.Point(1214, 8)
        Me.tbDepth.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tbDepth.Name = "tbDepth"
        Me.tbDepth.ReadOnly = True
        Me.tbDepth.Size = New System.Drawing.Size(198, 38)
        Me.tbDepth.TabIndex = 5
        '
        'tcProfile
        '
        Me.tcProfile.Controls.Add(Me.tpInput)
        Me.tcProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcProfile.Location = New System.Drawing.Point(9, 171)
        Me.tcProfile.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tcProfile.Name = "tcProfile"
        Me.tcProfile.SelectedIndex = 0
        Me.tcProfile.Size = New System.Drawing.Size(1421, 1384)
        Me.tcProfile.TabIndex = 3
        '
        'tpInput
        '
        Me.tpInput.Controls.Add(Me.dgvProfile)
        Me.tpInput.Location = New System.Drawing.Point(10, 48)
        Me.tpInput.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpInput.Name = "tpInput"
        Me.tpInput.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpInput.Size = New System.Drawing.Size(1401, 1326)
        Me.tpInput.TabIndex = 0
        Me.tpInput.Text = "Input Data"
        Me.tpInput.UseVisualStyleBackColor = True
        '
        'dgvProfile
        '
        Me.dgvProfile.AllowUserToAddRows = False
        Me.dgvProfile.AllowUserToDeleteRows = False
        Me.dgvProfile.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvProfile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProfile.Location = New System.Drawing.Point(8, 7)
        Me.dgvProfile.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.dgvProfile.Name = "dgvProfile"
        Me.dgvProfile.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvProfile.RowHeadersWidth = 82
        Me.dgvProfile.Size = New System.Drawing.Size(1385, 1312)
        Me.dgvProfile.TabIndex = 1
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpProfile)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1202, 1563)
        Me.TabControl2.TabIndex = 9
        '
        'tpProfile
        '
        Me.tpProfile.Controls.Add(Me.TableLayoutPanel6)
        Me.tpProfile.Location = New System.Drawing.Point(10, 48)
        Me.tpProfile.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpProfile.Name = "tpProfile"
        Me.tpProfile.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpProfile.Size = New System.Drawing.Size(1182, 1505)
        Me.tpProfile.TabIndex = 1
        Me.tpProfile.Text = "Profile"
        Me.tpProfile.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.zgProfile, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel8, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(8, 7)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 215.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1166, 1491)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'zgProfile
        '
        Me.zgProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgProfile.IsEnableSelection = True
        Me.zgProfile.IsEnableVEdit = True
        Me.zgProfile.Location = New System.Drawing.Point(17, 232)
        Me.zgProfile.Margin = New System.Windows.Forms.Padding(16, 15, 16, 15)
        Me.zgProfile.Name = "zgProfile"
        Me.zgProfile.ScrollGrace = 0R
        Me.zgProfile.ScrollMaxX = 0R
        Me.zgProfile.ScrollMaxY = 0R
        Me.zgProfile.ScrollMaxY2 = 0R
        Me.zgProfile.ScrollMinX = 0R
        Me.zgProfile.ScrollMinY = 0R
        Me.zgProfile.ScrollMinY2 = 0R
        Me.zgProfile.Size = New System.Drawing.Size(1132, 1243)
        Me.zgProfile.TabIndex = 1
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.gbDates, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.gbView, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(9, 8)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(1148, 201)
        Me.TableLayoutPanel8.TabIndex = 2
        '
        'gbDates
        '
        Me.gbDates.Controls.Add(Me.dtpTo)
        Me.gbDates.Controls.Add(Me.dtpFrom)
        Me.gbDates.Controls.Add(Me.Label7)
        Me.gbDates.Controls.Add(Me.Label8)
        Me.gbDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDates.Location = New System.Drawing.Point(353, 8)
        Me.gbDates.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.gbDates.Name = "gbDates"
        Me.gbDates.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.gbDates.Size = New System.Drawing.Size(786, 185)
        Me.gbDates.TabIndex = 3
        Me.gbDates.TabStop = False
        Me.gbDates.Text = "Date"
        '
        'dtpTo
        '
        Me.dtpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTo.Location = New System.Drawing.Point(125, 112)
        Me.dtpTo.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(638, 38)
        Me.dtpTo.TabIndex = 3
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFrom.Location = New System.Drawing.Point(125, 50)
        Me.dtpFrom.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(638, 38)
        Me.dtpFrom.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 126)
        Me.Label7.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 32)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "To:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 64)
        Me.Label8.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 32)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "From:"
        '
        'gbView
        '
        Me.gbView.Controls.Add(Me.rbIntegral)
        Me.gbView.Controls.Add(Me.rbDifferential)
        Me.gbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbView.Location = New System.Drawing.Point(9, 8)
        Me.gbView.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.gbView.Name = "gbView"
        Me.gbView.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.gbView.Size = New System.Drawing.Size(327, 185)
        Me.gbView.TabIndex = 0
        Me.gbView.TabStop = False
        Me.gbView.Text = "View"
        '
        'rbIntegral
        '
        Me.rbIntegral.AutoSize = True
        Me.rbIntegral.Location = New System.Drawing.Point(16, 100)
        Me.rbIntegral.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.rbIntegral.Name = "rbIntegral"
        Me.rbIntegral.Size = New System.Drawing.Size(146, 36)
        Me.rbIntegral.TabIndex = 1
        Me.rbIntegral.Text = "Integral"
        Me.rbIntegral.UseVisualStyleBackColor = True
        '
        'rbDifferential
        '
        Me.rbDifferential.AutoSize = True
        Me.rbDifferential.Checked = True
        Me.rbDifferential.Location = New System.Drawing.Point(16, 46)
        Me.rbDifferential.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.rbDifferential.Name = "rbDifferential"
        Me.rbDifferential.Size = New System.Drawing.Size(189, 36)
        Me.rbDifferential.TabIndex = 0
        Me.rbDifferential.TabStop = True
        Me.rbDifferential.Text = "Differential"
        Me.rbDifferential.UseVisualStyleBackColor = True
        '
        'tpDoku
        '
        Me.tpDoku.Controls.Add(Me.SplitContainer7)
        Me.tpDoku.Location = New System.Drawing.Point(10, 48)
        Me.tpDoku.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpDoku.Name = "tpDoku"
        Me.tpDoku.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tpDoku.Size = New System.Drawing.Size(2668, 1577)
        Me.tpDoku.TabIndex = 1
        Me.tpDoku.Text = "Dokuments"
        Me.tpDoku.UseVisualStyleBackColor = True
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(8, 7)
        Me.SplitContainer7.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.SplitContainer7.Name = "SplitContainer7"
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.TableLayoutPanel7)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.pbBHinfo)
        Me.SplitContainer7.Size = New System.Drawing.Size(2652, 1563)
        Me.SplitContainer7.SplitterDistance = 1127
        Me.SplitContainer7.SplitterWidth = 11
        Me.SplitContainer7.TabIndex = 3
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.dgvImages, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label29, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btUploadDoc, 0, 2)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 3
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(1127, 1563)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'dgvImages
        '
        Me.dgvImages.AllowDrop = True
        Me.dgvImages.AllowUserToAddRows = False
        Me.dgvImages.AllowUserToDeleteRows = False
        Me.dgvImages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvImages.Location = New System.Drawing.Point(9, 66)
        Me.dgvImages.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.dgvImages.Name = "dgvImages"
        Me.dgvImages.RowHeadersWidth = 82
        Me.dgvImages.Size = New System.Drawing.Size(1109, 1419)
        Me.dgvImages.TabIndex = 0
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(9, 8)
        Me.Label29.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(221, 32)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Associated files:"
        '
        'btUploadDoc
        '
        Me.btUploadDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btUploadDoc.Enabled = False
        Me.btUploadDoc.Location = New System.Drawing.Point(9, 1500)
        Me.btUploadDoc.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btUploadDoc.Name = "btUploadDoc"
        Me.btUploadDoc.Size = New System.Drawing.Size(1109, 55)
        Me.btUploadDoc.TabIndex = 2
        Me.btUploadDoc.Text = "Manage documents"
        Me.btUploadDoc.UseVisualStyleBackColor = True
        '
        'pbBHinfo
        '
        Me.pbBHinfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBHinfo.Location = New System.Drawing.Point(0, 0)
        Me.pbBHinfo.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.pbBHinfo.Name = "pbBHinfo"
        Me.pbBHinfo.Size = New System.Drawing.Size(1514, 1563)
        Me.pbBHinfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBHinfo.TabIndex = 0
        Me.pbBHinfo.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCopyHead, Me.cmCopyNoHead})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(344, 100)
        '
        'cmCopyHead
        '
        Me.cmCopyHead.Name = "cmCopyHead"
        Me.cmCopyHead.Size = New System.Drawing.Size(343, 48)
        Me.cmCopyHead.Text = "Copy with headers"
        '
        'cmCopyNoHead
        '
        Me.cmCopyNoHead.Name = "cmCopyNoHead"
        Me.cmCopyNoHead.Size = New System.Drawing.Size(343, 48)
        Me.cmCopyNoHead.Text = "Copy w/o headers"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOperating})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(2688, 49)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsmiOperating
        '
        Me.tsmiOperating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsmiOperating.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsmiOperating.Name = "tsmiOperating"
        Me.tsmiOperating.Size = New System.Drawing.Size(316, 49)
        '
        'bWorkerSFTP
        '
        Me.bWorkerSFTP.WorkerReportsProgress = True
        '
        'bWorker
        '
        Me.bWorker.WorkerReportsProgress = True
        '
        'cmsDelFile
        '
        Me.cmsDelFile.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsDelFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.cmsDelFile.Name = "cmsDelFile"
        Me.cmsDelFile.Size = New System.Drawing.Size(183, 52)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(182, 48)
        Me.tsmiDelete.Text = "Delete"
        '
        'fDeformo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2688, 1738)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.Name = "fDeformo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fDeformo"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpDeformo.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.tcProfile.ResumeLayout(False)
        Me.tpInput.ResumeLayout(False)
        CType(Me.dgvProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.tpProfile.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.gbDates.ResumeLayout(False)
        Me.gbDates.PerformLayout()
        Me.gbView.ResumeLayout(False)
        Me.gbView.PerformLayout()
        Me.tpDoku.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBHinfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmsDelFile.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
