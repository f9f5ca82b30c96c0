Partial Class fInklino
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
        Me.pbGrafPolar = New System.Windows.Forms.PictureBox()
        Me.cmsPolar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiChangeColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDispVal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIncrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDecrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvPolar = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbDepth = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpProfile = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.zgProfile = New ZedGraph.ZedGraphControl()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbView = New System.Windows.Forms.GroupBox()
        Me.rbIncremental = New System.Windows.Forms.RadioButton()
        Me.rbCumulative = New System.Windows.Forms.RadioButton()
        Me.tcInterval = New System.Windows.Forms.TabControl()
        Me.tpOdDo = New System.Windows.Forms.TabPage()
        Me.gbDates = New System.Windows.Forms.GroupBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tpLastMonths = New System.Windows.Forms.TabPage()
        Me.gbLastMonths = New System.Windows.Forms.GroupBox()
        Me.nudLastMonths = New System.Windows.Forms.NumericUpDown()
        Me.tpPolar = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbDate = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbParameter = New System.Windows.Forms.ComboBox()
        Me.btStepByStep = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbRL = New System.Windows.Forms.TextBox()
        Me.tbAzimuth = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbDepth = New System.Windows.Forms.TextBox()
        Me.tcProfile = New System.Windows.Forms.TabControl()
        Me.tpInput = New System.Windows.Forms.TabPage()
        Me.dgvProfile = New System.Windows.Forms.DataGridView()
        Me.tpAziPartial = New System.Windows.Forms.TabPage()
        Me.dgvAziPartial = New System.Windows.Forms.DataGridView()
        Me.tpAziResult = New System.Windows.Forms.TabPage()
        Me.dgvAziResulting = New System.Windows.Forms.DataGridView()
        Me.tcCelek = New System.Windows.Forms.TabControl()
        Me.tpInklino = New System.Windows.Forms.TabPage()
        Me.tpDoku = New System.Windows.Forms.TabPage()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvImages = New System.Windows.Forms.DataGridView()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.btUploadDoc = New System.Windows.Forms.Button()
        Me.pbBHinfo = New System.Windows.Forms.PictureBox()
        Me.tpExport = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbNaseptavac = New System.Windows.Forms.TextBox()
        Me.gbDate = New System.Windows.Forms.GroupBox()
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
        Me.zgExport = New ZedGraph.ZedGraphControl()
        Me.tpCoords = New System.Windows.Forms.TabPage()
        Me.dgvCoords = New System.Windows.Forms.DataGridView()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.cmsDelFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsmiOperating = New System.Windows.Forms.ToolStripComboBox()
        Me.cmSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.pbGrafPolar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPolar.SuspendLayout()
        CType(Me.dgvPolar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpProfile.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.gbView.SuspendLayout()
        Me.tcInterval.SuspendLayout()
        Me.tpOdDo.SuspendLayout()
        Me.gbDates.SuspendLayout()
        Me.tpLastMonths.SuspendLayout()
        Me.gbLastMonths.SuspendLayout()
        CType(Me.nudLastMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPolar.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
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
        Me.tpAziPartial.SuspendLayout()
        CType(Me.dgvAziPartial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAziResult.SuspendLayout()
        CType(Me.dgvAziResulting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcCelek.SuspendLayout()
        Me.tpInklino.SuspendLayout()
        Me.tpDoku.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBHinfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpExport.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.gbAreaMonit.SuspendLayout()
        Me.tpCoords.SuspendLayout()
        CType(Me.dgvCoords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelFile.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.myProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 703)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 26)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(546, 21)
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.Text = "Ready..."
        Me.myStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'myProgressBar
        '
        Me.myProgressBar.AutoSize = False
        Me.myProgressBar.Name = "myProgressBar"
        Me.myProgressBar.Size = New System.Drawing.Size(445, 20)
        '
        'pbGrafPolar
        '
        Me.pbGrafPolar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbGrafPolar.ContextMenuStrip = Me.cmsPolar
        Me.pbGrafPolar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbGrafPolar.Location = New System.Drawing.Point(68, 6)
        Me.pbGrafPolar.Margin = New System.Windows.Forms.Padding(5)
        Me.pbGrafPolar.Name = "pbGrafPolar"
        Me.pbGrafPolar.Size = New System.Drawing.Size(300, 287)
        Me.pbGrafPolar.TabIndex = 1
        Me.pbGrafPolar.TabStop = False
        '
        'cmsPolar
        '
        Me.cmsPolar.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsPolar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChangeColor, Me.tsmiDispVal, Me.tsmiIncrease, Me.tsmiDecrease, Me.tsmiSaveAs})
        Me.cmsPolar.Name = "cmsMeteo"
        Me.cmsPolar.ShowCheckMargin = True
        Me.cmsPolar.Size = New System.Drawing.Size(177, 114)
        '
        'tsmiChangeColor
        '
        Me.tsmiChangeColor.Name = "tsmiChangeColor"
        Me.tsmiChangeColor.Size = New System.Drawing.Size(176, 22)
        Me.tsmiChangeColor.Text = "Change color..."
        '
        'tsmiDispVal
        '
        Me.tsmiDispVal.Checked = True
        Me.tsmiDispVal.CheckOnClick = True
        Me.tsmiDispVal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiDispVal.Name = "tsmiDispVal"
        Me.tsmiDispVal.Size = New System.Drawing.Size(176, 22)
        Me.tsmiDispVal.Text = "Display values"
        '
        'tsmiIncrease
        '
        Me.tsmiIncrease.Name = "tsmiIncrease"
        Me.tsmiIncrease.Size = New System.Drawing.Size(176, 22)
        Me.tsmiIncrease.Text = "Increase fonts"
        '
        'tsmiDecrease
        '
        Me.tsmiDecrease.Name = "tsmiDecrease"
        Me.tsmiDecrease.Size = New System.Drawing.Size(176, 22)
        Me.tsmiDecrease.Text = "Decrease fonts"
        '
        'tsmiSaveAs
        '
        Me.tsmiSaveAs.Name = "tsmiSaveAs"
        Me.tsmiSaveAs.Size = New System.Drawing.Size(176, 22)
        Me.tsmiSaveAs.Text = "Save as..."
        '
        'dgvPolar
        '
        Me.dgvPolar.AllowUserToAddRows = False
        Me.dgvPolar.AllowUserToDeleteRows = False
        Me.dgvPolar.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPolar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPolar.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvPolar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPolar.Location = New System.Drawing.Point(4, 40)
        Me.dgvPolar.Name = "dgvPolar"
        Me.dgvPolar.RowHeadersWidth = 82
        Me.dgvPolar.Size = New System.Drawing.Size(428, 265)
        Me.dgvPolar.TabIndex = 5
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmSelectAll, Me.cmCopyHead, Me.cmCopyNoHead})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(173, 70)
        '
        'cmCopyHead
        '
        Me.cmCopyHead.Name = "cmCopyHead"
        Me.cmCopyHead.Size = New System.Drawing.Size(180, 22)
        Me.cmCopyHead.Text = "Copy with headers"
        '
        'cmCopyNoHead
        '
        Me.cmCopyNoHead.Name = "cmCopyNoHead"
        Me.cmCopyNoHead.Size = New System.Drawing.Size(180, 22)
        Me.cmCopyNoHead.Text = "Copy w/o headers"
        '
        'cbDepth
        '
        Me.cbDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepth.FormattingEnabled = True
        Me.cbDepth.Location = New System.Drawing.Point(175, 4)
        Me.cbDepth.Name = "cbDepth"
        Me.cbDepth.Size = New System.Drawing.Size(249, 21)
        Me.cbDepth.TabIndex = 7
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpProfile)
        Me.TabControl1.Controls.Add(Me.tpPolar)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(450, 644)
        Me.TabControl1.TabIndex = 8
        '
        'tpProfile
        '
        Me.tpProfile.Controls.Add(Me.TableLayoutPanel6)
        Me.tpProfile.Location = New System.Drawing.Point(4, 22)
        Me.tpProfile.Name = "tpProfile"
        Me.tpProfile.Padding = New System.Windows.Forms.Padding(3)
        Me.tpProfile.Size = New System.Drawing.Size(442, 618)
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
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(436, 612)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'zgProfile
        '
        Me.zgProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgProfile.IsEnableSelection = True
        Me.zgProfile.IsEnableVEdit = True
        Me.zgProfile.Location = New System.Drawing.Point(7, 131)
        Me.zgProfile.Margin = New System.Windows.Forms.Padding(6)
        Me.zgProfile.Name = "zgProfile"
        Me.zgProfile.ScrollGrace = 0R
        Me.zgProfile.ScrollMaxX = 0R
        Me.zgProfile.ScrollMaxY = 0R
        Me.zgProfile.ScrollMaxY2 = 0R
        Me.zgProfile.ScrollMinX = 0R
        Me.zgProfile.ScrollMinY = 0R
        Me.zgProfile.ScrollMinY2 = 0R
        Me.zgProfile.Size = New System.Drawing.Size(422, 474)
        Me.zgProfile.TabIndex = 1
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.gbView, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.tcInterval, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(428, 117)
        Me.TableLayoutPanel8.TabIndex = 2
        '
        'gbView
        '
        Me.gbView.Controls.Add(Me.rbIncremental)
        Me.gbView.Controls.Add(Me.rbCumulative)
        Me.gbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbView.Location = New System.Drawing.Point(4, 4)
        Me.gbView.Name = "gbView"
        Me.gbView.Size = New System.Drawing.Size(121, 109)
        Me.gbView.TabIndex = 0
        Me.gbView.TabStop = False
        Me.gbView.Text = "View"
        '
        'rbIncremental
        '
        Me.rbIncremental.AutoSize = True
        Me.rbIncremental.Location = New System.Drawing.Point(6, 42)
        Me.rbIncremental.Name = "rbIncremental"
        Me.rbIncremental.Size = New System.Drawing.Size(80, 17)
        Me.rbIncremental.TabIndex = 1
        Me.rbIncremental.Text = "Incremental"
        Me.rbIncremental.UseVisualStyleBackColor = True
        '
        'rbCumulative
        '
        Me.rbCumulative.AutoSize = True
        Me.rbCumulative.Checked = True
        Me.rbCumulative.Location = New System.Drawing.Point(6, 19)
        Me.rbCumulative.Name = "rbCumulative"
        Me.rbCumulative.Size = New System.Drawing.Size(77, 17)
        Me.rbCumulative.TabIndex = 0
        Me.rbCumulative.TabStop = True
        Me.rbCumulative.Text = "Cumulative"
        Me.rbCumulative.UseVisualStyleBackColor = True
        '
        'tcInterval
        '
        Me.tcInterval.Controls.Add(Me.tpOdDo)
        Me.tcInterval.Controls.Add(Me.tpLastMonths)
        Me.tcInterval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcInterval.Location = New System.Drawing.Point(132, 4)
        Me.tcInterval.Name = "tcInterval"
        Me.tcInterval.SelectedIndex = 0
        Me.tcInterval.Size = New System.Drawing.Size(292, 109)
        Me.tcInterval.TabIndex = 4
        '
        'tpOdDo
        '
        Me.tpOdDo.Controls.Add(Me.gbDates)
        Me.tpOdDo.Location = New System.Drawing.Point(4, 22)
        Me.tpOdDo.Name = "tpOdDo"
        Me.tpOdDo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOdDo.Size = New System.Drawing.Size(284, 83)
        Me.tpOdDo.TabIndex = 0
        Me.tpOdDo.Text = "Date"
        Me.tpOdDo.UseVisualStyleBackColor = True
        '
        'gbDates
        '
        Me.gbDates.Controls.Add(Me.dtpTo)
        Me.gbDates.Controls.Add(Me.dtpFrom)
        Me.gbDates.Controls.Add(Me.Label7)
        Me.gbDates.Controls.Add(Me.Label8)
        Me.gbDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDates.Location = New System.Drawing.Point(3, 3)
        Me.gbDates.Name = "gbDates"
        Me.gbDates.Size = New System.Drawing.Size(278, 77)
        Me.gbDates.TabIndex = 3
        Me.gbDates.TabStop = False
        Me.gbDates.Text = "Date"
        '
        'dtpTo
        '
        Me.dtpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTo.Location = New System.Drawing.Point(47, 47)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(225, 20)
        Me.dtpTo.TabIndex = 3
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFrom.Location = New System.Drawing.Point(47, 21)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(225, 20)
        Me.dtpFrom.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "To:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "From:"
        '
        'tpLastMonths
        '
        Me.tpLastMonths.Controls.Add(Me.gbLastMonths)
        Me.tpLastMonths.Location = New System.Drawing.Point(4, 22)
        Me.tpLastMonths.Name = "tpLastMonths"
        Me.tpLastMonths.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLastMonths.Size = New System.Drawing.Size(284, 83)
        Me.tpLastMonths.TabIndex = 1
        Me.tpLastMonths.Text = "Months"
        Me.tpLastMonths.UseVisualStyleBackColor = True
        '
        'gbLastMonths
        '
        Me.gbLastMonths.Controls.Add(Me.nudLastMonths)
        Me.gbLastMonths.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbLastMonths.Location = New System.Drawing.Point(3, 3)
        Me.gbLastMonths.Name = "gbLastMonths"
        Me.gbLastMonths.Size = New System.Drawing.Size(278, 77)
        Me.gbLastMonths.TabIndex = 0
        Me.gbLastMonths.TabStop = False
        Me.gbLastMonths.Text = "Number of months back"
        '
        'nudLastMonths
        '
        Me.nudLastMonths.Location = New System.Drawing.Point(6, 19)
        Me.nudLastMonths.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLastMonths.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLastMonths.Name = "nudLastMonths"
        Me.nudLastMonths.Size = New System.Drawing.Size(120, 20)
        Me.nudLastMonths.TabIndex = 0
        Me.nudLastMonths.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'tpPolar
        '
        Me.tpPolar.Controls.Add(Me.SplitContainer3)
        Me.tpPolar.Location = New System.Drawing.Point(4, 22)
        Me.tpPolar.Name = "tpPolar"
        Me.tpPolar.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPolar.Size = New System.Drawing.Size(442, 618)
        Me.tpPolar.TabIndex = 0
        Me.tpPolar.Text = "Polar"
        Me.tpPolar.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer3.Panel1MinSize = 250
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.TableLayoutPanel10)
        Me.SplitContainer3.Panel2MinSize = 250
        Me.SplitContainer3.Size = New System.Drawing.Size(436, 612)
        Me.SplitContainer3.SplitterDistance = 309
        Me.SplitContainer3.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgvPolar, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(436, 309)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cbDepth, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(428, 29)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Depth (m):"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 310.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.pbGrafPolar, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(436, 299)
        Me.TableLayoutPanel10.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Panel1MinSize = 500
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 420
        Me.SplitContainer1.Size = New System.Drawing.Size(994, 646)
        Me.SplitContainer1.SplitterDistance = 538
        Me.SplitContainer1.TabIndex = 9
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
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(536, 644)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 5
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cbDate, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cbParameter, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btStepByStep, 4, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(4, 38)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(528, 29)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Date:"
        '
        'cbDate
        '
        Me.cbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDate.FormattingEnabled = True
        Me.cbDate.Location = New System.Drawing.Point(109, 4)
        Me.cbDate.Name = "cbDate"
        Me.cbDate.Size = New System.Drawing.Size(124, 21)
        Me.cbDate.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(242, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Parameter:"
        '
        'cbParameter
        '
        Me.cbParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbParameter.FormattingEnabled = True
        Me.cbParameter.Location = New System.Drawing.Point(345, 4)
        Me.cbParameter.Name = "cbParameter"
        Me.cbParameter.Size = New System.Drawing.Size(124, 21)
        Me.cbParameter.TabIndex = 3
        '
        'btStepByStep
        '
        Me.btStepByStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btStepByStep.Location = New System.Drawing.Point(474, 2)
        Me.btStepByStep.Margin = New System.Windows.Forms.Padding(1)
        Me.btStepByStep.Name = "btStepByStep"
        Me.btStepByStep.Size = New System.Drawing.Size(52, 25)
        Me.btStepByStep.TabIndex = 4
        Me.btStepByStep.Text = ">>"
        Me.btStepByStep.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 6
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbRL, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbAzimuth, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label6, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbDepth, 5, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(528, 27)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(177, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Elevation of reference level (mamsl):"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(268, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Azimuth (°):"
        '
        'tbRL
        '
        Me.tbRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRL.Location = New System.Drawing.Point(213, 4)
        Me.tbRL.Name = "tbRL"
        Me.tbRL.ReadOnly = True
        Me.tbRL.Size = New System.Drawing.Size(46, 20)
        Me.tbRL.TabIndex = 2
        Me.tbRL.TabStop = False
        '
        'tbAzimuth
        '
        Me.tbAzimuth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAzimuth.Location = New System.Drawing.Point(345, 4)
        Me.tbAzimuth.Name = "tbAzimuth"
        Me.tbAzimuth.ReadOnly = True
        Me.tbAzimuth.Size = New System.Drawing.Size(46, 20)
        Me.tbAzimuth.TabIndex = 3
        Me.tbAzimuth.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(400, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Depth (m):"
        '
        'tbDepth
        '
        Me.tbDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDepth.Location = New System.Drawing.Point(477, 4)
        Me.tbDepth.Name = "tbDepth"
        Me.tbDepth.ReadOnly = True
        Me.tbDepth.Size = New System.Drawing.Size(47, 20)
        Me.tbDepth.TabIndex = 5
        '
        'tcProfile
        '
        Me.tcProfile.Controls.Add(Me.tpInput)
        Me.tcProfile.Controls.Add(Me.tpAziPartial)
        Me.tcProfile.Controls.Add(Me.tpAziResult)
        Me.tcProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcProfile.Location = New System.Drawing.Point(4, 74)
        Me.tcProfile.Name = "tcProfile"
        Me.tcProfile.SelectedIndex = 0
        Me.tcProfile.Size = New System.Drawing.Size(528, 566)
        Me.tcProfile.TabIndex = 3
        '
        'tpInput
        '
        Me.tpInput.Controls.Add(Me.dgvProfile)
        Me.tpInput.Location = New System.Drawing.Point(4, 22)
        Me.tpInput.Name = "tpInput"
        Me.tpInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInput.Size = New System.Drawing.Size(520, 540)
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
        Me.dgvProfile.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProfile.Location = New System.Drawing.Point(3, 3)
        Me.dgvProfile.Name = "dgvProfile"
        Me.dgvProfile.RowHeadersWidth = 82
        Me.dgvProfile.Size = New System.Drawing.Size(514, 534)
        Me.dgvProfile.TabIndex = 1
        '
        'tpAziPartial
        '
        Me.tpAziPartial.Controls.Add(Me.dgvAziPartial)
        Me.tpAziPartial.Location = New System.Drawing.Point(4, 22)
        Me.tpAziPartial.Name = "tpAziPartial"
        Me.tpAziPartial.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAziPartial.Size = New System.Drawing.Size(520, 540)
        Me.tpAziPartial.TabIndex = 1
        Me.tpAziPartial.Text = "Partial Azimuths"
        Me.tpAziPartial.UseVisualStyleBackColor = True
        '
        'dgvAziPartial
        '
        Me.dgvAziPartial.AllowUserToAddRows = False
        Me.dgvAziPartial.AllowUserToDeleteRows = False
        Me.dgvAziPartial.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvAziPartial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAziPartial.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvAziPartial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAziPartial.Location = New System.Drawing.Point(3, 3)
        Me.dgvAziPartial.Name = "dgvAziPartial"
        Me.dgvAziPartial.RowHeadersWidth = 82
        Me.dgvAziPartial.Size = New System.Drawing.Size(514, 534)
        Me.dgvAziPartial.TabIndex = 0
        '
        'tpAziResult
        '
        Me.tpAziResult.Controls.Add(Me.dgvAziResulting)
        Me.tpAziResult.Location = New System.Drawing.Point(4, 22)
        Me.tpAziResult.Name = "tpAziResult"
        Me.tpAziResult.Size = New System.Drawing.Size(520, 540)
        Me.tpAziResult.TabIndex = 2
        Me.tpAziResult.Text = "Resulting Azimuth"
        Me.tpAziResult.UseVisualStyleBackColor = True
        '
        'dgvAziResulting
        '
        Me.dgvAziResulting.AllowUserToAddRows = False
        Me.dgvAziResulting.AllowUserToDeleteRows = False
        Me.dgvAziResulting.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvAziResulting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAziResulting.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvAziResulting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAziResulting.Location = New System.Drawing.Point(0, 0)
        Me.dgvAziResulting.Name = "dgvAziResulting"
        Me.dgvAziResulting.RowHeadersWidth = 82
        Me.dgvAziResulting.Size = New System.Drawing.Size(520, 540)
        Me.dgvAziResulting.TabIndex = 0
        '
        'tcCelek
        '
        Me.tcCelek.Controls.Add(Me.tpInklino)
        Me.tcCelek.Controls.Add(Me.tpDoku)
        Me.tcCelek.Controls.Add(Me.tpExport)
        Me.tcCelek.Controls.Add(Me.tpCoords)
        Me.tcCelek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcCelek.Location = New System.Drawing.Point(0, 25)
        Me.tcCelek.Name = "tcCelek"
        Me.tcCelek.SelectedIndex = 0
        Me.tcCelek.Size = New System.Drawing.Size(1008, 678)
        Me.tcCelek.TabIndex = 10
        '
        'tpInklino
        '
        Me.tpInklino.Controls.Add(Me.SplitContainer1)
        Me.tpInklino.Location = New System.Drawing.Point(4, 22)
        Me.tpInklino.Name = "tpInklino"
        Me.tpInklino.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInklino.Size = New System.Drawing.Size(1000, 652)
        Me.tpInklino.TabIndex = 0
        Me.tpInklino.Text = "Inklinometry"
        Me.tpInklino.UseVisualStyleBackColor = True
        '
        'tpDoku
        '
        Me.tpDoku.Controls.Add(Me.SplitContainer7)
        Me.tpDoku.Location = New System.Drawing.Point(4, 22)
        Me.tpDoku.Name = "tpDoku"
        Me.tpDoku.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDoku.Size = New System.Drawing.Size(1000, 652)
        Me.tpDoku.TabIndex = 1
        Me.tpDoku.Text = "Photodoc"
        Me.tpDoku.UseVisualStyleBackColor = True
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer7.Name = "SplitContainer7"
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.TableLayoutPanel7)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.pbBHinfo)
        Me.SplitContainer7.Size = New System.Drawing.Size(994, 646)
        Me.SplitContainer7.SplitterDistance = 324
        Me.SplitContainer7.TabIndex = 2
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
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 3
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(324, 646)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'dgvImages
        '
        Me.dgvImages.AllowDrop = True
        Me.dgvImages.AllowUserToAddRows = False
        Me.dgvImages.AllowUserToDeleteRows = False
        Me.dgvImages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvImages.Location = New System.Drawing.Point(4, 29)
        Me.dgvImages.Name = "dgvImages"
        Me.dgvImages.RowHeadersWidth = 82
        Me.dgvImages.Size = New System.Drawing.Size(316, 583)
        Me.dgvImages.TabIndex = 0
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(4, 4)
        Me.Label29.Margin = New System.Windows.Forms.Padding(3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(83, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Associated files:"
        '
        'btUploadDoc
        '
        Me.btUploadDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btUploadDoc.Enabled = False
        Me.btUploadDoc.Location = New System.Drawing.Point(4, 619)
        Me.btUploadDoc.Name = "btUploadDoc"
        Me.btUploadDoc.Size = New System.Drawing.Size(316, 23)
        Me.btUploadDoc.TabIndex = 2
        Me.btUploadDoc.Text = "Manage documents"
        Me.btUploadDoc.UseVisualStyleBackColor = True
        '
        'pbBHinfo
        '
        Me.pbBHinfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBHinfo.Location = New System.Drawing.Point(0, 0)
        Me.pbBHinfo.Name = "pbBHinfo"
        Me.pbBHinfo.Size = New System.Drawing.Size(666, 646)
        Me.pbBHinfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBHinfo.TabIndex = 0
        Me.pbBHinfo.TabStop = False
        '
        'tpExport
        '
        Me.tpExport.Controls.Add(Me.SplitContainer2)
        Me.tpExport.Location = New System.Drawing.Point(4, 22)
        Me.tpExport.Name = "tpExport"
        Me.tpExport.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExport.Size = New System.Drawing.Size(1000, 652)
        Me.tpExport.TabIndex = 2
        Me.tpExport.Text = "Export"
        Me.tpExport.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel9)
        Me.SplitContainer2.Panel1MinSize = 250
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.zgExport)
        Me.SplitContainer2.Panel2MinSize = 400
        Me.SplitContainer2.Size = New System.Drawing.Size(994, 646)
        Me.SplitContainer2.SplitterDistance = 324
        Me.SplitContainer2.TabIndex = 3
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel11, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.gbDate, 0, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.gbAreaMonit, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btExport, 0, 5)
        Me.TableLayoutPanel9.Controls.Add(Me.chbSelAll, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.lvObjects, 0, 2)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 7
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(324, 646)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.tbNaseptavac, 1, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(4, 90)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(316, 27)
        Me.TableLayoutPanel11.TabIndex = 20
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 5)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Label13"
        '
        'tbNaseptavac
        '
        Me.tbNaseptavac.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNaseptavac.Location = New System.Drawing.Point(97, 3)
        Me.tbNaseptavac.Name = "tbNaseptavac"
        Me.tbNaseptavac.Size = New System.Drawing.Size(216, 20)
        Me.tbNaseptavac.TabIndex = 1
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.chbDate)
        Me.gbDate.Controls.Add(Me.dtpToExp)
        Me.gbDate.Controls.Add(Me.dtpFromExp)
        Me.gbDate.Controls.Add(Me.Label9)
        Me.gbDate.Controls.Add(Me.Label10)
        Me.gbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDate.Location = New System.Drawing.Point(4, 523)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(316, 78)
        Me.gbDate.TabIndex = 17
        Me.gbDate.TabStop = False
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
        Me.dtpToExp.Size = New System.Drawing.Size(227, 20)
        Me.dtpToExp.TabIndex = 6
        '
        'dtpFromExp
        '
        Me.dtpFromExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFromExp.Location = New System.Drawing.Point(70, 22)
        Me.dtpFromExp.Name = "dtpFromExp"
        Me.dtpFromExp.Size = New System.Drawing.Size(227, 20)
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
        Me.gbAreaMonit.Size = New System.Drawing.Size(316, 79)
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
        Me.cbArea.Size = New System.Drawing.Size(197, 21)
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
        Me.cbMonit.Size = New System.Drawing.Size(197, 21)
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
        Me.btExport.Location = New System.Drawing.Point(4, 608)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(316, 23)
        Me.btExport.TabIndex = 16
        Me.btExport.Text = "Export Data"
        Me.btExport.UseVisualStyleBackColor = True
        '
        'chbSelAll
        '
        Me.chbSelAll.AutoSize = True
        Me.chbSelAll.Location = New System.Drawing.Point(6, 497)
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
        Me.lvObjects.Location = New System.Drawing.Point(4, 124)
        Me.lvObjects.Name = "lvObjects"
        Me.lvObjects.Size = New System.Drawing.Size(316, 364)
        Me.lvObjects.TabIndex = 19
        Me.lvObjects.UseCompatibleStateImageBehavior = False
        '
        'zgExport
        '
        Me.zgExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgExport.IsEnableSelection = True
        Me.zgExport.IsEnableVEdit = True
        Me.zgExport.Location = New System.Drawing.Point(0, 0)
        Me.zgExport.Margin = New System.Windows.Forms.Padding(6)
        Me.zgExport.Name = "zgExport"
        Me.zgExport.ScrollGrace = 0R
        Me.zgExport.ScrollMaxX = 0R
        Me.zgExport.ScrollMaxY = 0R
        Me.zgExport.ScrollMaxY2 = 0R
        Me.zgExport.ScrollMinX = 0R
        Me.zgExport.ScrollMinY = 0R
        Me.zgExport.ScrollMinY2 = 0R
        Me.zgExport.Size = New System.Drawing.Size(666, 646)
        Me.zgExport.TabIndex = 2
        '
        'tpCoords
        '
        Me.tpCoords.Controls.Add(Me.dgvCoords)
        Me.tpCoords.Location = New System.Drawing.Point(4, 22)
        Me.tpCoords.Name = "tpCoords"
        Me.tpCoords.Size = New System.Drawing.Size(1000, 652)
        Me.tpCoords.TabIndex = 3
        Me.tpCoords.Text = "Coordinates"
        Me.tpCoords.UseVisualStyleBackColor = True
        '
        'dgvCoords
        '
        Me.dgvCoords.AllowUserToAddRows = False
        Me.dgvCoords.AllowUserToDeleteRows = False
        Me.dgvCoords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCoords.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvCoords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCoords.Location = New System.Drawing.Point(0, 0)
        Me.dgvCoords.Name = "dgvCoords"
        Me.dgvCoords.Size = New System.Drawing.Size(1000, 652)
        Me.dgvCoords.TabIndex = 0
        '
        'cmsDelFile
        '
        Me.cmsDelFile.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsDelFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.cmsDelFile.Name = "cmsDelFile"
        Me.cmsDelFile.Size = New System.Drawing.Size(108, 26)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(107, 22)
        Me.tsmiDelete.Text = "Delete"
        '
        'bWorker
        '
        Me.bWorker.WorkerReportsProgress = True
        '
        'bWorkerSFTP
        '
        Me.bWorkerSFTP.WorkerReportsProgress = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOperating})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.ToolStrip1.TabIndex = 11
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsmiOperating
        '
        Me.tsmiOperating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsmiOperating.Name = "tsmiOperating"
        Me.tsmiOperating.Size = New System.Drawing.Size(121, 25)
        '
        'cmSelectAll
        '
        Me.cmSelectAll.Name = "cmSelectAll"
        Me.cmSelectAll.Size = New System.Drawing.Size(180, 22)
        Me.cmSelectAll.Text = "Select all"
        '
        'fInklino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.tcCelek)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MinimumSize = New System.Drawing.Size(585, 404)
        Me.Name = "fInklino"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fInklino"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.pbGrafPolar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPolar.ResumeLayout(False)
        CType(Me.dgvPolar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpProfile.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.gbView.ResumeLayout(False)
        Me.gbView.PerformLayout()
        Me.tcInterval.ResumeLayout(False)
        Me.tpOdDo.ResumeLayout(False)
        Me.gbDates.ResumeLayout(False)
        Me.gbDates.PerformLayout()
        Me.tpLastMonths.ResumeLayout(False)
        Me.gbLastMonths.ResumeLayout(False)
        CType(Me.nudLastMonths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPolar.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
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
        Me.tpAziPartial.ResumeLayout(False)
        CType(Me.dgvAziPartial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAziResult.ResumeLayout(False)
        CType(Me.dgvAziResulting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcCelek.ResumeLayout(False)
        Me.tpInklino.ResumeLayout(False)
        Me.tpDoku.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBHinfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpExport.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        Me.gbAreaMonit.ResumeLayout(False)
        Me.gbAreaMonit.PerformLayout()
        Me.tpCoords.ResumeLayout(False)
        CType(Me.dgvCoords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelFile.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
