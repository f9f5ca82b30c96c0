Partial Class fBHinfo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fBHinfo))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tcBHinfo = New System.Windows.Forms.TabControl()
        Me.tpTimeseries = New System.Windows.Forms.TabPage()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tcParameter = New System.Windows.Forms.TabControl()
        Me.tpAir = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvParametr = New System.Windows.Forms.ListView()
        Me.chbSelAll_air = New System.Windows.Forms.CheckBox()
        Me.tpSoil = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvParametr_soil = New System.Windows.Forms.ListView()
        Me.chbSelAll_soil = New System.Windows.Forms.CheckBox()
        Me.tpWater = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvParametr_water = New System.Windows.Forms.ListView()
        Me.chbSelAll_water = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chFixParam = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.chbDatum = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chbAxfuse = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbLimitValues = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cbDepth = New System.Windows.Forms.ComboBox()
        Me.chbShortDate = New System.Windows.Forms.CheckBox()
        Me.chbInterconnect = New System.Windows.Forms.CheckBox()
        Me.chbSeparate = New System.Windows.Forms.CheckBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.zg1 = New ZedGraph.ZedGraphControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbShowTabGra = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbCheck = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbExportI = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAbout = New System.Windows.Forms.ToolStripButton()
        Me.tpTimeseriesII = New System.Windows.Forms.TabPage()
        Me.ToolStripContainer2 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpToII = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromII = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbParam1 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cbParam2 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbParam3 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbChart1 = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cbChart2 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cbChart3 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbLimitValuesII = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cbDepthII = New System.Windows.Forms.ComboBox()
        Me.chbSeparateII = New System.Windows.Forms.CheckBox()
        Me.chbShortDateII = New System.Windows.Forms.CheckBox()
        Me.chbInterconnectII = New System.Windows.Forms.CheckBox()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.zgc1 = New ZedGraph.ZedGraphControl()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.zgc2 = New ZedGraph.ZedGraphControl()
        Me.zgc3 = New ZedGraph.ZedGraphControl()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.tsbShowGraf = New System.Windows.Forms.ToolStripButton()
        Me.tsbExportII = New System.Windows.Forms.ToolStripButton()
        Me.tsbCloseII = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAboutII = New System.Windows.Forms.ToolStripButton()
        Me.tpMeteo = New System.Windows.Forms.TabPage()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.dtpToWS = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromWS = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btViewWindRoute = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.gbMP = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.tbWSTo = New System.Windows.Forms.TextBox()
        Me.tbWSFrom = New System.Windows.Forms.TextBox()
        Me.chbWindSpeed = New System.Windows.Forms.CheckBox()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.pbWindRoute = New System.Windows.Forms.PictureBox()
        Me.cmsMeteo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiChangeColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIncrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDecrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvWindRoute = New System.Windows.Forms.DataGridView()
        Me.tpPolar = New System.Windows.Forms.TabPage()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chbPolarDate = New System.Windows.Forms.CheckBox()
        Me.dtpPolarTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpPolarFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.gbPolarParam = New System.Windows.Forms.GroupBox()
        Me.cbVertical = New System.Windows.Forms.ComboBox()
        Me.cbHorizontal = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.btShowPolar = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.gbPolarLimitValues = New System.Windows.Forms.GroupBox()
        Me.rbIgnore = New System.Windows.Forms.RadioButton()
        Me.rbNominal = New System.Windows.Forms.RadioButton()
        Me.rbMultiDivide = New System.Windows.Forms.RadioButton()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.SplitContainer11 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.pbPolar = New System.Windows.Forms.PictureBox()
        Me.dgvPolarData = New System.Windows.Forms.DataGridView()
        Me.tpGeochem = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lvDates = New System.Windows.Forms.ListView()
        Me.btCreateGeochem = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cbAggregate = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btClear = New System.Windows.Forms.Button()
        Me.btShowGeochemData = New System.Windows.Forms.Button()
        Me.tcDiagrams = New System.Windows.Forms.TabControl()
        Me.tpStiff = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmsGeochem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmGeochem_setup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGeochem_save = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAddLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpPiper = New System.Windows.Forms.TabPage()
        Me.pbPiper = New System.Windows.Forms.PictureBox()
        Me.tpDurov = New System.Windows.Forms.TabPage()
        Me.pbDurov = New System.Windows.Forms.PictureBox()
        Me.tpSchoeller = New System.Windows.Forms.TabPage()
        Me.zgSchoeller = New ZedGraph.ZedGraphControl()
        Me.tpLange = New System.Windows.Forms.TabPage()
        Me.dgvLange = New System.Windows.Forms.DataGridView()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btCalcLange = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbTemp = New System.Windows.Forms.TextBox()
        Me.tbTDS = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbpH = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbMALK = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbCa = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tpBHlog = New System.Windows.Forms.TabPage()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvImages = New System.Windows.Forms.DataGridView()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btUploadDoc = New System.Windows.Forms.Button()
        Me.btWarnView = New System.Windows.Forms.Button()
        Me.pbBHinfo = New System.Windows.Forms.PictureBox()
        Me.tpLinks = New System.Windows.Forms.TabPage()
        Me.dgvDocuments = New System.Windows.Forms.DataGridView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbBHs4Links = New System.Windows.Forms.ComboBox()
        Me.llCUZK = New System.Windows.Forms.LinkLabel()
        Me.tpCoords = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dgvCoords = New System.Windows.Forms.DataGridView()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.cmsDelFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tsmiOperating = New System.Windows.Forms.ToolStripComboBox()
        Me.StatusStrip1.SuspendLayout()
        Me.tcBHinfo.SuspendLayout()
        Me.tpTimeseries.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tcParameter.SuspendLayout()
        Me.tpAir.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.tpSoil.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.tpWater.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tpTimeseriesII.SuspendLayout()
        Me.ToolStripContainer2.ContentPanel.SuspendLayout()
        Me.ToolStripContainer2.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer2.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.tpMeteo.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.gbMP.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        CType(Me.pbWindRoute, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMeteo.SuspendLayout()
        CType(Me.dgvWindRoute, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPolar.SuspendLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbPolarParam.SuspendLayout()
        Me.gbPolarLimitValues.SuspendLayout()
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer11.Panel1.SuspendLayout()
        Me.SplitContainer11.Panel2.SuspendLayout()
        Me.SplitContainer11.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        CType(Me.pbPolar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPolarData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGeochem.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tcDiagrams.SuspendLayout()
        Me.tpStiff.SuspendLayout()
        Me.cmsGeochem.SuspendLayout()
        Me.tpPiper.SuspendLayout()
        CType(Me.pbPiper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDurov.SuspendLayout()
        CType(Me.pbDurov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSchoeller.SuspendLayout()
        Me.tpLange.SuspendLayout()
        CType(Me.dgvLange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBHlog.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBHinfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLinks.SuspendLayout()
        CType(Me.dgvDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCoords.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.dgvCoords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelFile.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 707)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tcBHinfo
        '
        Me.tcBHinfo.Controls.Add(Me.tpTimeseries)
        Me.tcBHinfo.Controls.Add(Me.tpTimeseriesII)
        Me.tcBHinfo.Controls.Add(Me.tpMeteo)
        Me.tcBHinfo.Controls.Add(Me.tpPolar)
        Me.tcBHinfo.Controls.Add(Me.tpGeochem)
        Me.tcBHinfo.Controls.Add(Me.tpBHlog)
        Me.tcBHinfo.Controls.Add(Me.tpLinks)
        Me.tcBHinfo.Controls.Add(Me.tpCoords)
        Me.tcBHinfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcBHinfo.Location = New System.Drawing.Point(0, 25)
        Me.tcBHinfo.Name = "tcBHinfo"
        Me.tcBHinfo.SelectedIndex = 0
        Me.tcBHinfo.Size = New System.Drawing.Size(1008, 682)
        Me.tcBHinfo.TabIndex = 1
        '
        'tpTimeseries
        '
        Me.tpTimeseries.Controls.Add(Me.ToolStripContainer1)
        Me.tpTimeseries.Location = New System.Drawing.Point(4, 22)
        Me.tpTimeseries.Name = "tpTimeseries"
        Me.tpTimeseries.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpTimeseries.Size = New System.Drawing.Size(1000, 656)
        Me.tpTimeseries.TabIndex = 0
        Me.tpTimeseries.Text = "Timeseries"
        Me.tpTimeseries.UseVisualStyleBackColor = True
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(994, 625)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(994, 650)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2MinSize = 300
        Me.SplitContainer1.Size = New System.Drawing.Size(994, 625)
        Me.SplitContainer1.SplitterDistance = 331
        Me.SplitContainer1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tcParameter, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chFixParam, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chbAxfuse, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel7, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chbShortDate, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chbInterconnect, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chbSeparate, 0, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(331, 625)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tcParameter
        '
        Me.tcParameter.Controls.Add(Me.tpAir)
        Me.tcParameter.Controls.Add(Me.tpSoil)
        Me.tcParameter.Controls.Add(Me.tpWater)
        Me.tcParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcParameter.Location = New System.Drawing.Point(4, 22)
        Me.tcParameter.Name = "tcParameter"
        Me.tcParameter.SelectedIndex = 0
        Me.tcParameter.Size = New System.Drawing.Size(323, 301)
        Me.tcParameter.TabIndex = 1
        '
        'tpAir
        '
        Me.tpAir.Controls.Add(Me.TableLayoutPanel12)
        Me.tpAir.Location = New System.Drawing.Point(4, 22)
        Me.tpAir.Name = "tpAir"
        Me.tpAir.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpAir.Size = New System.Drawing.Size(315, 275)
        Me.tpAir.TabIndex = 0
        Me.tpAir.Text = "Air"
        Me.tpAir.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.lvParametr, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.chbSelAll_air, 0, 1)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 2
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(309, 269)
        Me.TableLayoutPanel12.TabIndex = 2
        '
        'lvParametr
        '
        Me.lvParametr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParametr.HideSelection = False
        Me.lvParametr.Location = New System.Drawing.Point(4, 4)
        Me.lvParametr.Name = "lvParametr"
        Me.lvParametr.Size = New System.Drawing.Size(301, 237)
        Me.lvParametr.TabIndex = 1
        Me.lvParametr.UseCompatibleStateImageBehavior = False
        '
        'chbSelAll_air
        '
        Me.chbSelAll_air.AutoSize = True
        Me.chbSelAll_air.Location = New System.Drawing.Point(4, 248)
        Me.chbSelAll_air.Name = "chbSelAll_air"
        Me.chbSelAll_air.Size = New System.Drawing.Size(70, 17)
        Me.chbSelAll_air.TabIndex = 2
        Me.chbSelAll_air.Text = "Select All"
        Me.chbSelAll_air.UseVisualStyleBackColor = True
        '
        'tpSoil
        '
        Me.tpSoil.Controls.Add(Me.TableLayoutPanel13)
        Me.tpSoil.Location = New System.Drawing.Point(4, 22)
        Me.tpSoil.Name = "tpSoil"
        Me.tpSoil.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpSoil.Size = New System.Drawing.Size(316, 291)
        Me.tpSoil.TabIndex = 1
        Me.tpSoil.Text = "Soil"
        Me.tpSoil.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.lvParametr_soil, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.chbSelAll_soil, 0, 1)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(310, 285)
        Me.TableLayoutPanel13.TabIndex = 1
        '
        'lvParametr_soil
        '
        Me.lvParametr_soil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParametr_soil.HideSelection = False
        Me.lvParametr_soil.Location = New System.Drawing.Point(4, 4)
        Me.lvParametr_soil.Name = "lvParametr_soil"
        Me.lvParametr_soil.Size = New System.Drawing.Size(302, 253)
        Me.lvParametr_soil.TabIndex = 0
        Me.lvParametr_soil.UseCompatibleStateImageBehavior = False
        '
        'chbSelAll_soil
        '
        Me.chbSelAll_soil.AutoSize = True
        Me.chbSelAll_soil.Location = New System.Drawing.Point(4, 264)
        Me.chbSelAll_soil.Name = "chbSelAll_soil"
        Me.chbSelAll_soil.Size = New System.Drawing.Size(70, 17)
        Me.chbSelAll_soil.TabIndex = 1
        Me.chbSelAll_soil.Text = "Select All"
        Me.chbSelAll_soil.UseVisualStyleBackColor = True
        '
        'tpWater
        '
        Me.tpWater.Controls.Add(Me.TableLayoutPanel14)
        Me.tpWater.Location = New System.Drawing.Point(4, 22)
        Me.tpWater.Name = "tpWater"
        Me.tpWater.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpWater.Size = New System.Drawing.Size(316, 291)
        Me.tpWater.TabIndex = 2
        Me.tpWater.Text = "Water"
        Me.tpWater.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.lvParametr_water, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.chbSelAll_water, 0, 1)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 2
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(310, 285)
        Me.TableLayoutPanel14.TabIndex = 1
        '
        'lvParametr_water
        '
        Me.lvParametr_water.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParametr_water.HideSelection = False
        Me.lvParametr_water.Location = New System.Drawing.Point(4, 4)
        Me.lvParametr_water.Name = "lvParametr_water"
        Me.lvParametr_water.Size = New System.Drawing.Size(302, 253)
        Me.lvParametr_water.TabIndex = 0
        Me.lvParametr_water.UseCompatibleStateImageBehavior = False
        '
        'chbSelAll_water
        '
        Me.chbSelAll_water.AutoSize = True
        Me.chbSelAll_water.Location = New System.Drawing.Point(4, 264)
        Me.chbSelAll_water.Name = "chbSelAll_water"
        Me.chbSelAll_water.Size = New System.Drawing.Size(70, 17)
        Me.chbSelAll_water.TabIndex = 1
        Me.chbSelAll_water.Text = "Select All"
        Me.chbSelAll_water.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Parameters"
        '
        'chFixParam
        '
        Me.chFixParam.AutoSize = True
        Me.chFixParam.Location = New System.Drawing.Point(4, 330)
        Me.chFixParam.Name = "chFixParam"
        Me.chFixParam.Size = New System.Drawing.Size(151, 17)
        Me.chFixParam.TabIndex = 2
        Me.chFixParam.Text = "Fix selection of parameters"
        Me.chFixParam.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpTo)
        Me.GroupBox1.Controls.Add(Me.dtpFrom)
        Me.GroupBox1.Controls.Add(Me.chbDatum)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 391)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(323, 97)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Time interval"
        '
        'dtpTo
        '
        Me.dtpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTo.Location = New System.Drawing.Point(45, 45)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(272, 20)
        Me.dtpTo.TabIndex = 6
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFrom.Location = New System.Drawing.Point(45, 19)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(272, 20)
        Me.dtpFrom.TabIndex = 5
        '
        'chbDatum
        '
        Me.chbDatum.AutoSize = True
        Me.chbDatum.Location = New System.Drawing.Point(9, 71)
        Me.chbDatum.Name = "chbDatum"
        Me.chbDatum.Size = New System.Drawing.Size(98, 17)
        Me.chbDatum.TabIndex = 4
        Me.chbDatum.Text = "Fix time interval"
        Me.chbDatum.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "To:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "From:"
        '
        'chbAxfuse
        '
        Me.chbAxfuse.AutoSize = True
        Me.chbAxfuse.Location = New System.Drawing.Point(4, 567)
        Me.chbAxfuse.Name = "chbAxfuse"
        Me.chbAxfuse.Size = New System.Drawing.Size(129, 17)
        Me.chbAxfuse.TabIndex = 5
        Me.chbAxfuse.Text = "Joining axes on graph"
        Me.chbAxfuse.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cbLimitValues, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(4, 591)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(323, 30)
        Me.TableLayoutPanel5.TabIndex = 6
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(4, 8)
        Me.Label25.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(65, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Limit values:"
        '
        'cbLimitValues
        '
        Me.cbLimitValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbLimitValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLimitValues.FormattingEnabled = True
        Me.cbLimitValues.Location = New System.Drawing.Point(101, 4)
        Me.cbLimitValues.Name = "cbLimitValues"
        Me.cbLimitValues.Size = New System.Drawing.Size(218, 21)
        Me.cbLimitValues.TabIndex = 1
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label27, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.cbDepth, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(4, 354)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(323, 30)
        Me.TableLayoutPanel7.TabIndex = 7
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Enabled = False
        Me.Label27.Location = New System.Drawing.Point(4, 6)
        Me.Label27.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Depth:"
        '
        'cbDepth
        '
        Me.cbDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepth.Enabled = False
        Me.cbDepth.FormattingEnabled = True
        Me.cbDepth.Location = New System.Drawing.Point(101, 4)
        Me.cbDepth.Name = "cbDepth"
        Me.cbDepth.Size = New System.Drawing.Size(218, 21)
        Me.cbDepth.TabIndex = 1
        '
        'chbShortDate
        '
        Me.chbShortDate.AutoSize = True
        Me.chbShortDate.Location = New System.Drawing.Point(4, 519)
        Me.chbShortDate.Name = "chbShortDate"
        Me.chbShortDate.Size = New System.Drawing.Size(164, 17)
        Me.chbShortDate.TabIndex = 8
        Me.chbShortDate.Text = "Use short date (dd/MM/yyyy)"
        Me.chbShortDate.UseVisualStyleBackColor = True
        '
        'chbInterconnect
        '
        Me.chbInterconnect.AutoSize = True
        Me.chbInterconnect.Checked = True
        Me.chbInterconnect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbInterconnect.Location = New System.Drawing.Point(4, 495)
        Me.chbInterconnect.Name = "chbInterconnect"
        Me.chbInterconnect.Size = New System.Drawing.Size(136, 17)
        Me.chbInterconnect.TabIndex = 9
        Me.chbInterconnect.Text = "Interconnect data gaps"
        Me.chbInterconnect.UseVisualStyleBackColor = True
        '
        'chbSeparate
        '
        Me.chbSeparate.AutoSize = True
        Me.chbSeparate.Enabled = False
        Me.chbSeparate.Location = New System.Drawing.Point(4, 543)
        Me.chbSeparate.Name = "chbSeparate"
        Me.chbSeparate.Size = New System.Drawing.Size(94, 17)
        Me.chbSeparate.TabIndex = 2
        Me.chbSeparate.Text = "Separate axes"
        Me.chbSeparate.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.zg1)
        Me.SplitContainer2.Size = New System.Drawing.Size(659, 625)
        Me.SplitContainer2.SplitterDistance = 256
        Me.SplitContainer2.TabIndex = 0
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
        Me.DataGridView1.RowHeadersWidth = 82
        Me.DataGridView1.Size = New System.Drawing.Size(659, 256)
        Me.DataGridView1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopyHead, Me.tsmiCopyNoHead, Me.tsmiShowEdit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(191, 92)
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
        'tsmiShowEdit
        '
        Me.tsmiShowEdit.Name = "tsmiShowEdit"
        Me.tsmiShowEdit.Size = New System.Drawing.Size(190, 22)
        Me.tsmiShowEdit.Text = "Edited by"
        '
        'zg1
        '
        Me.zg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zg1.IsEnableSelection = True
        Me.zg1.IsEnableVEdit = True
        Me.zg1.Location = New System.Drawing.Point(0, 0)
        Me.zg1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.zg1.Name = "zg1"
        Me.zg1.ScrollGrace = 0R
        Me.zg1.ScrollMaxX = 0R
        Me.zg1.ScrollMaxY = 0R
        Me.zg1.ScrollMaxY2 = 0R
        Me.zg1.ScrollMinX = 0R
        Me.zg1.ScrollMinY = 0R
        Me.zg1.ScrollMinY2 = 0R
        Me.zg1.Size = New System.Drawing.Size(659, 365)
        Me.zg1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowTabGra, Me.tsbEdit, Me.tsbCheck, Me.tsbSave, Me.tsbExportI, Me.tsbClose, Me.ToolStripSeparator1, Me.tsbAbout})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(179, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'tsbShowTabGra
        '
        Me.tsbShowTabGra.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowTabGra.Image = CType(resources.GetObject("tsbShowTabGra.Image"), System.Drawing.Image)
        Me.tsbShowTabGra.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbShowTabGra.Name = "tsbShowTabGra"
        Me.tsbShowTabGra.Size = New System.Drawing.Size(23, 22)
        Me.tsbShowTabGra.Text = "Show graph"
        '
        'tsbEdit
        '
        Me.tsbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdit.Image = CType(resources.GetObject("tsbEdit.Image"), System.Drawing.Image)
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbEdit.Text = "Open table in editting mode"
        '
        'tsbCheck
        '
        Me.tsbCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCheck.Image = CType(resources.GetObject("tsbCheck.Image"), System.Drawing.Image)
        Me.tsbCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCheck.Name = "tsbCheck"
        Me.tsbCheck.Size = New System.Drawing.Size(23, 22)
        Me.tsbCheck.Text = "Check data"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(23, 22)
        Me.tsbSave.Text = "Save changes"
        '
        'tsbExportI
        '
        Me.tsbExportI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExportI.Image = My.Resources.Resources.table_export
        Me.tsbExportI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportI.Name = "tsbExportI"
        Me.tsbExportI.Size = New System.Drawing.Size(23, 22)
        Me.tsbExportI.Text = "Export data"
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(23, 22)
        Me.tsbClose.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbAbout
        '
        Me.tsbAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAbout.Image = CType(resources.GetObject("tsbAbout.Image"), System.Drawing.Image)
        Me.tsbAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAbout.Name = "tsbAbout"
        Me.tsbAbout.Size = New System.Drawing.Size(23, 22)
        Me.tsbAbout.Text = "ToolStripButton1"
        '
        'tpTimeseriesII
        '
        Me.tpTimeseriesII.Controls.Add(Me.ToolStripContainer2)
        Me.tpTimeseriesII.Location = New System.Drawing.Point(4, 22)
        Me.tpTimeseriesII.Name = "tpTimeseriesII"
        Me.tpTimeseriesII.Size = New System.Drawing.Size(1000, 656)
        Me.tpTimeseriesII.TabIndex = 4
        Me.tpTimeseriesII.Text = "Timeseries II"
        Me.tpTimeseriesII.UseVisualStyleBackColor = True
        '
        'ToolStripContainer2
        '
        '
        'ToolStripContainer2.ContentPanel
        '
        Me.ToolStripContainer2.ContentPanel.Controls.Add(Me.SplitContainer4)
        Me.ToolStripContainer2.ContentPanel.Size = New System.Drawing.Size(1000, 631)
        Me.ToolStripContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer2.Name = "ToolStripContainer2"
        Me.ToolStripContainer2.Size = New System.Drawing.Size(1000, 656)
        Me.ToolStripContainer2.TabIndex = 0
        Me.ToolStripContainer2.Text = "ToolStripContainer2"
        '
        'ToolStripContainer2.TopToolStripPanel
        '
        Me.ToolStripContainer2.TopToolStripPanel.Controls.Add(Me.ToolStrip3)
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.TableLayoutPanel3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Size = New System.Drawing.Size(1000, 631)
        Me.SplitContainer4.SplitterDistance = 331
        Me.SplitContainer4.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox2, 0, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cbParam1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label17, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.cbParam2, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label18, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.cbParam3, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label19, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cbChart1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label20, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.cbChart2, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label21, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.cbChart3, 0, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel6, 0, 15)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel8, 0, 16)
        Me.TableLayoutPanel3.Controls.Add(Me.chbSeparateII, 0, 17)
        Me.TableLayoutPanel3.Controls.Add(Me.chbShortDateII, 0, 14)
        Me.TableLayoutPanel3.Controls.Add(Me.chbInterconnectII, 0, 13)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 19
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(331, 631)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpToII)
        Me.GroupBox2.Controls.Add(Me.dtpFromII)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(4, 298)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(323, 74)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Time interval"
        '
        'dtpToII
        '
        Me.dtpToII.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpToII.Location = New System.Drawing.Point(45, 45)
        Me.dtpToII.Name = "dtpToII"
        Me.dtpToII.Size = New System.Drawing.Size(272, 20)
        Me.dtpToII.TabIndex = 10
        '
        'dtpFromII
        '
        Me.dtpFromII.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFromII.Location = New System.Drawing.Point(45, 19)
        Me.dtpFromII.Name = "dtpFromII"
        Me.dtpFromII.Size = New System.Drawing.Size(272, 20)
        Me.dtpFromII.TabIndex = 9
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(23, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "To:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "From:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(4, 4)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Parameter 1:"
        '
        'cbParam1
        '
        Me.cbParam1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbParam1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbParam1.FormattingEnabled = True
        Me.cbParam1.Location = New System.Drawing.Point(4, 25)
        Me.cbParam1.Name = "cbParam1"
        Me.cbParam1.Size = New System.Drawing.Size(323, 21)
        Me.cbParam1.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 102)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Parameter 2:"
        '
        'cbParam2
        '
        Me.cbParam2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbParam2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbParam2.FormattingEnabled = True
        Me.cbParam2.Location = New System.Drawing.Point(4, 123)
        Me.cbParam2.Name = "cbParam2"
        Me.cbParam2.Size = New System.Drawing.Size(323, 21)
        Me.cbParam2.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 200)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(67, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Parameter 3:"
        '
        'cbParam3
        '
        Me.cbParam3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbParam3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbParam3.FormattingEnabled = True
        Me.cbParam3.Location = New System.Drawing.Point(4, 221)
        Me.cbParam3.Name = "cbParam3"
        Me.cbParam3.Size = New System.Drawing.Size(323, 21)
        Me.cbParam3.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 53)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Chart type 1:"
        '
        'cbChart1
        '
        Me.cbChart1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbChart1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChart1.FormattingEnabled = True
        Me.cbChart1.Location = New System.Drawing.Point(4, 74)
        Me.cbChart1.Name = "cbChart1"
        Me.cbChart1.Size = New System.Drawing.Size(323, 21)
        Me.cbChart1.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(4, 151)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 13)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Chart type 2:"
        '
        'cbChart2
        '
        Me.cbChart2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbChart2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChart2.FormattingEnabled = True
        Me.cbChart2.Location = New System.Drawing.Point(4, 172)
        Me.cbChart2.Name = "cbChart2"
        Me.cbChart2.Size = New System.Drawing.Size(323, 21)
        Me.cbChart2.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(4, 249)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(67, 13)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Chart type 3:"
        '
        'cbChart3
        '
        Me.cbChart3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbChart3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChart3.FormattingEnabled = True
        Me.cbChart3.Location = New System.Drawing.Point(4, 270)
        Me.cbChart3.Name = "cbChart3"
        Me.cbChart3.Size = New System.Drawing.Size(323, 21)
        Me.cbChart3.TabIndex = 6
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cbLimitValuesII, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(4, 427)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(323, 30)
        Me.TableLayoutPanel6.TabIndex = 14
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(4, 8)
        Me.Label26.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Limit values:"
        '
        'cbLimitValuesII
        '
        Me.cbLimitValuesII.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbLimitValuesII.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLimitValuesII.FormattingEnabled = True
        Me.cbLimitValuesII.Location = New System.Drawing.Point(101, 4)
        Me.cbLimitValuesII.Name = "cbLimitValuesII"
        Me.cbLimitValuesII.Size = New System.Drawing.Size(218, 21)
        Me.cbLimitValuesII.TabIndex = 1
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.cbDepthII, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(4, 464)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(323, 30)
        Me.TableLayoutPanel8.TabIndex = 15
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Enabled = False
        Me.Label28.Location = New System.Drawing.Point(4, 6)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Depth:"
        '
        'cbDepthII
        '
        Me.cbDepthII.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDepthII.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepthII.Enabled = False
        Me.cbDepthII.FormattingEnabled = True
        Me.cbDepthII.Location = New System.Drawing.Point(101, 4)
        Me.cbDepthII.Name = "cbDepthII"
        Me.cbDepthII.Size = New System.Drawing.Size(218, 21)
        Me.cbDepthII.TabIndex = 1
        '
        'chbSeparateII
        '
        Me.chbSeparateII.AutoSize = True
        Me.chbSeparateII.Enabled = False
        Me.chbSeparateII.Location = New System.Drawing.Point(4, 501)
        Me.chbSeparateII.Name = "chbSeparateII"
        Me.chbSeparateII.Size = New System.Drawing.Size(94, 17)
        Me.chbSeparateII.TabIndex = 16
        Me.chbSeparateII.Text = "Separate axes"
        Me.chbSeparateII.UseVisualStyleBackColor = True
        '
        'chbShortDateII
        '
        Me.chbShortDateII.AutoSize = True
        Me.chbShortDateII.Location = New System.Drawing.Point(4, 403)
        Me.chbShortDateII.Name = "chbShortDateII"
        Me.chbShortDateII.Size = New System.Drawing.Size(144, 17)
        Me.chbShortDateII.TabIndex = 17
        Me.chbShortDateII.Text = "Short dtae (dd/MM/yyyy)"
        Me.chbShortDateII.UseVisualStyleBackColor = True
        '
        'chbInterconnectII
        '
        Me.chbInterconnectII.AutoSize = True
        Me.chbInterconnectII.Checked = True
        Me.chbInterconnectII.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbInterconnectII.Location = New System.Drawing.Point(4, 379)
        Me.chbInterconnectII.Name = "chbInterconnectII"
        Me.chbInterconnectII.Size = New System.Drawing.Size(136, 17)
        Me.chbInterconnectII.TabIndex = 18
        Me.chbInterconnectII.Text = "Interconnect data gaps"
        Me.chbInterconnectII.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.zgc1)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer5.Size = New System.Drawing.Size(665, 631)
        Me.SplitContainer5.SplitterDistance = 206
        Me.SplitContainer5.TabIndex = 0
        '
        'zgc1
        '
        Me.zgc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgc1.IsEnableSelection = True
        Me.zgc1.IsEnableVEdit = True
        Me.zgc1.Location = New System.Drawing.Point(0, 0)
        Me.zgc1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.zgc1.Name = "zgc1"
        Me.zgc1.ScrollGrace = 0R
        Me.zgc1.ScrollMaxX = 0R
        Me.zgc1.ScrollMaxY = 0R
        Me.zgc1.ScrollMaxY2 = 0R
        Me.zgc1.ScrollMinX = 0R
        Me.zgc1.ScrollMinY = 0R
        Me.zgc1.ScrollMinY2 = 0R
        Me.zgc1.Size = New System.Drawing.Size(665, 206)
        Me.zgc1.TabIndex = 1
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.zgc2)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.zgc3)
        Me.SplitContainer6.Size = New System.Drawing.Size(665, 421)
        Me.SplitContainer6.SplitterDistance = 209
        Me.SplitContainer6.TabIndex = 0
        '
        'zgc2
        '
        Me.zgc2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgc2.IsEnableSelection = True
        Me.zgc2.IsEnableVEdit = True
        Me.zgc2.Location = New System.Drawing.Point(0, 0)
        Me.zgc2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.zgc2.Name = "zgc2"
        Me.zgc2.ScrollGrace = 0R
        Me.zgc2.ScrollMaxX = 0R
        Me.zgc2.ScrollMaxY = 0R
        Me.zgc2.ScrollMaxY2 = 0R
        Me.zgc2.ScrollMinX = 0R
        Me.zgc2.ScrollMinY = 0R
        Me.zgc2.ScrollMinY2 = 0R
        Me.zgc2.Size = New System.Drawing.Size(665, 209)
        Me.zgc2.TabIndex = 1
        '
        'zgc3
        '
        Me.zgc3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgc3.IsEnableSelection = True
        Me.zgc3.IsEnableVEdit = True
        Me.zgc3.Location = New System.Drawing.Point(0, 0)
        Me.zgc3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.zgc3.Name = "zgc3"
        Me.zgc3.ScrollGrace = 0R
        Me.zgc3.ScrollMaxX = 0R
        Me.zgc3.ScrollMaxY = 0R
        Me.zgc3.ScrollMaxY2 = 0R
        Me.zgc3.ScrollMinX = 0R
        Me.zgc3.ScrollMinY = 0R
        Me.zgc3.ScrollMinY2 = 0R
        Me.zgc3.Size = New System.Drawing.Size(665, 208)
        Me.zgc3.TabIndex = 1
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowGraf, Me.tsbExportII, Me.tsbCloseII, Me.ToolStripSeparator2, Me.tsbAboutII})
        Me.ToolStrip3.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(110, 25)
        Me.ToolStrip3.TabIndex = 0
        '
        'tsbShowGraf
        '
        Me.tsbShowGraf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowGraf.Image = CType(resources.GetObject("tsbShowGraf.Image"), System.Drawing.Image)
        Me.tsbShowGraf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbShowGraf.Name = "tsbShowGraf"
        Me.tsbShowGraf.Size = New System.Drawing.Size(23, 22)
        Me.tsbShowGraf.Text = "Show graphs"
        '
        'tsbExportII
        '
        Me.tsbExportII.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExportII.Image = CType(resources.GetObject("tsbExportII.Image"), System.Drawing.Image)
        Me.tsbExportII.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportII.Name = "tsbExportII"
        Me.tsbExportII.Size = New System.Drawing.Size(23, 22)
        Me.tsbExportII.Text = "Export data"
        '
        'tsbCloseII
        '
        Me.tsbCloseII.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCloseII.Image = CType(resources.GetObject("tsbCloseII.Image"), System.Drawing.Image)
        Me.tsbCloseII.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCloseII.Name = "tsbCloseII"
        Me.tsbCloseII.Size = New System.Drawing.Size(23, 22)
        Me.tsbCloseII.Text = "Close form"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbAboutII
        '
        Me.tsbAboutII.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAboutII.Image = CType(resources.GetObject("tsbAboutII.Image"), System.Drawing.Image)
        Me.tsbAboutII.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAboutII.Name = "tsbAboutII"
        Me.tsbAboutII.Size = New System.Drawing.Size(23, 22)
        Me.tsbAboutII.Text = "ToolStripButton1"
        '
        'tpMeteo
        '
        Me.tpMeteo.Controls.Add(Me.SplitContainer8)
        Me.tpMeteo.Location = New System.Drawing.Point(4, 22)
        Me.tpMeteo.Name = "tpMeteo"
        Me.tpMeteo.Size = New System.Drawing.Size(1000, 660)
        Me.tpMeteo.TabIndex = 6
        Me.tpMeteo.Text = "Meteo"
        Me.tpMeteo.UseVisualStyleBackColor = True
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Name = "SplitContainer8"
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.TableLayoutPanel11)
        Me.SplitContainer8.Panel1MinSize = 275
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.SplitContainer9)
        Me.SplitContainer8.Panel2MinSize = 350
        Me.SplitContainer8.Size = New System.Drawing.Size(1000, 660)
        Me.SplitContainer8.SplitterDistance = 276
        Me.SplitContainer8.TabIndex = 0
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel11.ColumnCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.gbDate, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.btViewWindRoute, 0, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.Label31, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.gbMP, 0, 1)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 5
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(276, 660)
        Me.TableLayoutPanel11.TabIndex = 0
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.chbDate)
        Me.gbDate.Controls.Add(Me.dtpToWS)
        Me.gbDate.Controls.Add(Me.dtpFromWS)
        Me.gbDate.Controls.Add(Me.Label24)
        Me.gbDate.Controls.Add(Me.Label30)
        Me.gbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDate.Location = New System.Drawing.Point(4, 7)
        Me.gbDate.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(268, 78)
        Me.gbDate.TabIndex = 18
        Me.gbDate.TabStop = False
        '
        'chbDate
        '
        Me.chbDate.AutoSize = True
        Me.chbDate.BackColor = System.Drawing.Color.White
        Me.chbDate.Location = New System.Drawing.Point(6, -1)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(85, 17)
        Me.chbDate.TabIndex = 7
        Me.chbDate.Text = "Specify date"
        Me.chbDate.UseVisualStyleBackColor = False
        '
        'dtpToWS
        '
        Me.dtpToWS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpToWS.Location = New System.Drawing.Point(70, 48)
        Me.dtpToWS.Name = "dtpToWS"
        Me.dtpToWS.Size = New System.Drawing.Size(178, 20)
        Me.dtpToWS.TabIndex = 6
        '
        'dtpFromWS
        '
        Me.dtpFromWS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFromWS.Location = New System.Drawing.Point(70, 22)
        Me.dtpFromWS.Name = "dtpFromWS"
        Me.dtpFromWS.Size = New System.Drawing.Size(178, 20)
        Me.dtpFromWS.TabIndex = 5
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(11, 54)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(23, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "To:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(11, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(33, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "From:"
        '
        'btViewWindRoute
        '
        Me.btViewWindRoute.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btViewWindRoute.Location = New System.Drawing.Point(4, 214)
        Me.btViewWindRoute.Name = "btViewWindRoute"
        Me.btViewWindRoute.Size = New System.Drawing.Size(268, 23)
        Me.btViewWindRoute.TabIndex = 19
        Me.btViewWindRoute.Text = "View data ->>"
        Me.btViewWindRoute.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 190)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(110, 13)
        Me.Label31.TabIndex = 20
        Me.Label31.Text = "Min = m/s; Max = m/s"
        '
        'gbMP
        '
        Me.gbMP.Controls.Add(Me.Label35)
        Me.gbMP.Controls.Add(Me.Label34)
        Me.gbMP.Controls.Add(Me.Label33)
        Me.gbMP.Controls.Add(Me.Label32)
        Me.gbMP.Controls.Add(Me.tbWSTo)
        Me.gbMP.Controls.Add(Me.tbWSFrom)
        Me.gbMP.Controls.Add(Me.chbWindSpeed)
        Me.gbMP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMP.Location = New System.Drawing.Point(4, 95)
        Me.gbMP.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.gbMP.Name = "gbMP"
        Me.gbMP.Size = New System.Drawing.Size(268, 86)
        Me.gbMP.TabIndex = 21
        Me.gbMP.TabStop = False
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(223, 58)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(25, 13)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "m/s"
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(223, 32)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(25, 13)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "m/s"
        '
        'Label33
        '
        Me.Label33.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(82, 58)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(19, 13)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "to:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(11, 32)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(90, 13)
        Me.Label32.TabIndex = 5
        Me.Label32.Text = "Wind speed from:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbWSTo
        '
        Me.tbWSTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbWSTo.Location = New System.Drawing.Point(128, 55)
        Me.tbWSTo.Name = "tbWSTo"
        Me.tbWSTo.Size = New System.Drawing.Size(83, 20)
        Me.tbWSTo.TabIndex = 4
        '
        'tbWSFrom
        '
        Me.tbWSFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbWSFrom.Location = New System.Drawing.Point(128, 29)
        Me.tbWSFrom.Name = "tbWSFrom"
        Me.tbWSFrom.Size = New System.Drawing.Size(83, 20)
        Me.tbWSFrom.TabIndex = 3
        '
        'chbWindSpeed
        '
        Me.chbWindSpeed.AutoSize = True
        Me.chbWindSpeed.BackColor = System.Drawing.Color.White
        Me.chbWindSpeed.Location = New System.Drawing.Point(6, 0)
        Me.chbWindSpeed.Name = "chbWindSpeed"
        Me.chbWindSpeed.Size = New System.Drawing.Size(120, 17)
        Me.chbWindSpeed.TabIndex = 0
        Me.chbWindSpeed.Text = "Wind speed interval"
        Me.chbWindSpeed.UseVisualStyleBackColor = False
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer9.Panel1
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.TableLayoutPanel10)
        Me.SplitContainer9.Panel1MinSize = 280
        '
        'SplitContainer9.Panel2
        '
        Me.SplitContainer9.Panel2.Controls.Add(Me.dgvWindRoute)
        Me.SplitContainer9.Panel2MinSize = 100
        Me.SplitContainer9.Size = New System.Drawing.Size(720, 660)
        Me.SplitContainer9.SplitterDistance = 295
        Me.SplitContainer9.TabIndex = 0
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 306.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.pbWindRoute, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(720, 295)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'pbWindRoute
        '
        Me.pbWindRoute.ContextMenuStrip = Me.cmsMeteo
        Me.pbWindRoute.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbWindRoute.Location = New System.Drawing.Point(210, 4)
        Me.pbWindRoute.Name = "pbWindRoute"
        Me.pbWindRoute.Size = New System.Drawing.Size(300, 287)
        Me.pbWindRoute.TabIndex = 0
        Me.pbWindRoute.TabStop = False
        '
        'cmsMeteo
        '
        Me.cmsMeteo.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsMeteo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChangeColor, Me.tsmiIncrease, Me.tsmiDecrease, Me.tsmiSaveAs})
        Me.cmsMeteo.Name = "cmsMeteo"
        Me.cmsMeteo.Size = New System.Drawing.Size(155, 92)
        '
        'tsmiChangeColor
        '
        Me.tsmiChangeColor.Name = "tsmiChangeColor"
        Me.tsmiChangeColor.Size = New System.Drawing.Size(154, 22)
        Me.tsmiChangeColor.Text = "Change color..."
        '
        'tsmiIncrease
        '
        Me.tsmiIncrease.Name = "tsmiIncrease"
        Me.tsmiIncrease.Size = New System.Drawing.Size(154, 22)
        Me.tsmiIncrease.Text = "Increase fonts"
        '
        'tsmiDecrease
        '
        Me.tsmiDecrease.Name = "tsmiDecrease"
        Me.tsmiDecrease.Size = New System.Drawing.Size(154, 22)
        Me.tsmiDecrease.Text = "Decrease fonts"
        '
        'tsmiSaveAs
        '
        Me.tsmiSaveAs.Name = "tsmiSaveAs"
        Me.tsmiSaveAs.Size = New System.Drawing.Size(154, 22)
        Me.tsmiSaveAs.Text = "Save as..."
        '
        'dgvWindRoute
        '
        Me.dgvWindRoute.AllowUserToAddRows = False
        Me.dgvWindRoute.AllowUserToDeleteRows = False
        Me.dgvWindRoute.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWindRoute.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvWindRoute.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvWindRoute.Location = New System.Drawing.Point(0, 0)
        Me.dgvWindRoute.Name = "dgvWindRoute"
        Me.dgvWindRoute.RowHeadersWidth = 82
        Me.dgvWindRoute.Size = New System.Drawing.Size(720, 361)
        Me.dgvWindRoute.TabIndex = 0
        '
        'tpPolar
        '
        Me.tpPolar.Controls.Add(Me.SplitContainer10)
        Me.tpPolar.Location = New System.Drawing.Point(4, 22)
        Me.tpPolar.Name = "tpPolar"
        Me.tpPolar.Size = New System.Drawing.Size(1000, 660)
        Me.tpPolar.TabIndex = 7
        Me.tpPolar.Text = "Polar diagram"
        Me.tpPolar.UseVisualStyleBackColor = True
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Name = "SplitContainer10"
        '
        'SplitContainer10.Panel1
        '
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel15)
        Me.SplitContainer10.Panel1MinSize = 275
        '
        'SplitContainer10.Panel2
        '
        Me.SplitContainer10.Panel2.Controls.Add(Me.SplitContainer11)
        Me.SplitContainer10.Panel2MinSize = 350
        Me.SplitContainer10.Size = New System.Drawing.Size(1000, 660)
        Me.SplitContainer10.SplitterDistance = 276
        Me.SplitContainer10.TabIndex = 0
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.GroupBox3, 0, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.gbPolarParam, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.btShowPolar, 0, 6)
        Me.TableLayoutPanel15.Controls.Add(Me.Label40, 0, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.gbPolarLimitValues, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.Label41, 0, 4)
        Me.TableLayoutPanel15.Controls.Add(Me.Label42, 0, 5)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 8
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(276, 660)
        Me.TableLayoutPanel15.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chbPolarDate)
        Me.GroupBox3.Controls.Add(Me.dtpPolarTo)
        Me.GroupBox3.Controls.Add(Me.dtpPolarFrom)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(4, 192)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(268, 78)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        '
        'chbPolarDate
        '
        Me.chbPolarDate.AutoSize = True
        Me.chbPolarDate.BackColor = System.Drawing.Color.White
        Me.chbPolarDate.Location = New System.Drawing.Point(6, -1)
        Me.chbPolarDate.Name = "chbPolarDate"
        Me.chbPolarDate.Size = New System.Drawing.Size(85, 17)
        Me.chbPolarDate.TabIndex = 7
        Me.chbPolarDate.Text = "Specify date"
        Me.chbPolarDate.UseVisualStyleBackColor = False
        '
        'dtpPolarTo
        '
        Me.dtpPolarTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpPolarTo.Location = New System.Drawing.Point(70, 48)
        Me.dtpPolarTo.Name = "dtpPolarTo"
        Me.dtpPolarTo.Size = New System.Drawing.Size(178, 20)
        Me.dtpPolarTo.TabIndex = 6
        '
        'dtpPolarFrom
        '
        Me.dtpPolarFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpPolarFrom.Location = New System.Drawing.Point(70, 22)
        Me.dtpPolarFrom.Name = "dtpPolarFrom"
        Me.dtpPolarFrom.Size = New System.Drawing.Size(178, 20)
        Me.dtpPolarFrom.TabIndex = 5
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(11, 54)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(23, 13)
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "To:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(11, 28)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 13)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "From:"
        '
        'gbPolarParam
        '
        Me.gbPolarParam.Controls.Add(Me.cbVertical)
        Me.gbPolarParam.Controls.Add(Me.cbHorizontal)
        Me.gbPolarParam.Controls.Add(Me.Label39)
        Me.gbPolarParam.Controls.Add(Me.Label38)
        Me.gbPolarParam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbPolarParam.Location = New System.Drawing.Point(4, 4)
        Me.gbPolarParam.Name = "gbPolarParam"
        Me.gbPolarParam.Size = New System.Drawing.Size(268, 81)
        Me.gbPolarParam.TabIndex = 20
        Me.gbPolarParam.TabStop = False
        Me.gbPolarParam.Text = "Parameters"
        '
        'cbVertical
        '
        Me.cbVertical.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbVertical.FormattingEnabled = True
        Me.cbVertical.Location = New System.Drawing.Point(112, 46)
        Me.cbVertical.Name = "cbVertical"
        Me.cbVertical.Size = New System.Drawing.Size(150, 21)
        Me.cbVertical.TabIndex = 3
        '
        'cbHorizontal
        '
        Me.cbHorizontal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbHorizontal.FormattingEnabled = True
        Me.cbHorizontal.Location = New System.Drawing.Point(112, 19)
        Me.cbHorizontal.Name = "cbHorizontal"
        Me.cbHorizontal.Size = New System.Drawing.Size(150, 21)
        Me.cbHorizontal.TabIndex = 2
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(11, 49)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(66, 13)
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "Vertical axis:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(11, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 13)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Horizontal axis:"
        '
        'btShowPolar
        '
        Me.btShowPolar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowPolar.Location = New System.Drawing.Point(4, 355)
        Me.btShowPolar.Name = "btShowPolar"
        Me.btShowPolar.Size = New System.Drawing.Size(268, 23)
        Me.btShowPolar.TabIndex = 21
        Me.btShowPolar.Text = "Show polar diagram ->>"
        Me.btShowPolar.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 279)
        Me.Label40.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(70, 13)
        Me.Label40.TabIndex = 22
        Me.Label40.Text = "Min = | Max ="
        '
        'gbPolarLimitValues
        '
        Me.gbPolarLimitValues.Controls.Add(Me.rbIgnore)
        Me.gbPolarLimitValues.Controls.Add(Me.rbNominal)
        Me.gbPolarLimitValues.Controls.Add(Me.rbMultiDivide)
        Me.gbPolarLimitValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbPolarLimitValues.Location = New System.Drawing.Point(4, 92)
        Me.gbPolarLimitValues.Name = "gbPolarLimitValues"
        Me.gbPolarLimitValues.Size = New System.Drawing.Size(268, 90)
        Me.gbPolarLimitValues.TabIndex = 23
        Me.gbPolarLimitValues.TabStop = False
        Me.gbPolarLimitValues.Text = "Limit values"
        '
        'rbIgnore
        '
        Me.rbIgnore.AutoSize = True
        Me.rbIgnore.Location = New System.Drawing.Point(14, 65)
        Me.rbIgnore.Name = "rbIgnore"
        Me.rbIgnore.Size = New System.Drawing.Size(55, 17)
        Me.rbIgnore.TabIndex = 2
        Me.rbIgnore.Text = "Ignore"
        Me.rbIgnore.UseVisualStyleBackColor = True
        '
        'rbNominal
        '
        Me.rbNominal.AutoSize = True
        Me.rbNominal.Location = New System.Drawing.Point(14, 42)
        Me.rbNominal.Name = "rbNominal"
        Me.rbNominal.Size = New System.Drawing.Size(92, 17)
        Me.rbNominal.TabIndex = 1
        Me.rbNominal.Text = "Nominal value"
        Me.rbNominal.UseVisualStyleBackColor = True
        '
        'rbMultiDivide
        '
        Me.rbMultiDivide.AutoSize = True
        Me.rbMultiDivide.Checked = True
        Me.rbMultiDivide.Location = New System.Drawing.Point(14, 19)
        Me.rbMultiDivide.Name = "rbMultiDivide"
        Me.rbMultiDivide.Size = New System.Drawing.Size(102, 17)
        Me.rbMultiDivide.TabIndex = 0
        Me.rbMultiDivide.TabStop = True
        Me.rbMultiDivide.Text = "Multiple / Divide"
        Me.rbMultiDivide.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label41.Location = New System.Drawing.Point(6, 305)
        Me.Label41.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(82, 13)
        Me.Label41.TabIndex = 24
        Me.Label41.Text = "Horizontal units:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label42.Location = New System.Drawing.Point(6, 331)
        Me.Label42.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(70, 13)
        Me.Label42.TabIndex = 25
        Me.Label42.Text = "Vertical units:"
        '
        'SplitContainer11
        '
        Me.SplitContainer11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer11.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer11.Name = "SplitContainer11"
        Me.SplitContainer11.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer11.Panel1
        '
        Me.SplitContainer11.Panel1.Controls.Add(Me.TableLayoutPanel16)
        Me.SplitContainer11.Panel1MinSize = 280
        '
        'SplitContainer11.Panel2
        '
        Me.SplitContainer11.Panel2.Controls.Add(Me.dgvPolarData)
        Me.SplitContainer11.Panel2MinSize = 100
        Me.SplitContainer11.Size = New System.Drawing.Size(720, 660)
        Me.SplitContainer11.SplitterDistance = 295
        Me.SplitContainer11.TabIndex = 0
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 306.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.pbPolar, 1, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(720, 295)
        Me.TableLayoutPanel16.TabIndex = 0
        '
        'pbPolar
        '
        Me.pbPolar.ContextMenuStrip = Me.cmsMeteo
        Me.pbPolar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbPolar.Location = New System.Drawing.Point(210, 4)
        Me.pbPolar.Name = "pbPolar"
        Me.pbPolar.Size = New System.Drawing.Size(300, 287)
        Me.pbPolar.TabIndex = 0
        Me.pbPolar.TabStop = False
        '
        'dgvPolarData
        '
        Me.dgvPolarData.AllowUserToAddRows = False
        Me.dgvPolarData.AllowUserToDeleteRows = False
        Me.dgvPolarData.AllowUserToOrderColumns = True
        Me.dgvPolarData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPolarData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPolarData.Location = New System.Drawing.Point(0, 0)
        Me.dgvPolarData.Name = "dgvPolarData"
        Me.dgvPolarData.RowHeadersWidth = 82
        Me.dgvPolarData.Size = New System.Drawing.Size(720, 361)
        Me.dgvPolarData.TabIndex = 0
        '
        'tpGeochem
        '
        Me.tpGeochem.Controls.Add(Me.SplitContainer3)
        Me.tpGeochem.Location = New System.Drawing.Point(4, 22)
        Me.tpGeochem.Name = "tpGeochem"
        Me.tpGeochem.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpGeochem.Size = New System.Drawing.Size(1000, 660)
        Me.tpGeochem.TabIndex = 1
        Me.tpGeochem.Text = "Geochemistry"
        Me.tpGeochem.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.tcDiagrams)
        Me.SplitContainer3.Size = New System.Drawing.Size(994, 654)
        Me.SplitContainer3.SplitterDistance = 234
        Me.SplitContainer3.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lvDates, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btCreateGeochem, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btClear, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btShowGeochemData, 0, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(234, 654)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Select date(s):"
        '
        'lvDates
        '
        Me.lvDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDates.HideSelection = False
        Me.lvDates.Location = New System.Drawing.Point(4, 22)
        Me.lvDates.MultiSelect = False
        Me.lvDates.Name = "lvDates"
        Me.lvDates.Size = New System.Drawing.Size(226, 491)
        Me.lvDates.TabIndex = 1
        Me.lvDates.UseCompatibleStateImageBehavior = False
        '
        'btCreateGeochem
        '
        Me.btCreateGeochem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCreateGeochem.Location = New System.Drawing.Point(4, 564)
        Me.btCreateGeochem.Name = "btCreateGeochem"
        Me.btCreateGeochem.Size = New System.Drawing.Size(226, 24)
        Me.btCreateGeochem.TabIndex = 2
        Me.btCreateGeochem.Text = "Create Diagrams"
        Me.btCreateGeochem.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cbAggregate)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(4, 520)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(226, 37)
        Me.Panel2.TabIndex = 3
        '
        'cbAggregate
        '
        Me.cbAggregate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbAggregate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAggregate.FormattingEnabled = True
        Me.cbAggregate.Location = New System.Drawing.Point(109, 8)
        Me.cbAggregate.Name = "cbAggregate"
        Me.cbAggregate.Size = New System.Drawing.Size(114, 21)
        Me.cbAggregate.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Aggregate function:"
        '
        'btClear
        '
        Me.btClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btClear.Location = New System.Drawing.Point(4, 595)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(226, 24)
        Me.btClear.TabIndex = 4
        Me.btClear.Text = "Delete Stiff Diagrams"
        Me.btClear.UseVisualStyleBackColor = True
        '
        'btShowGeochemData
        '
        Me.btShowGeochemData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowGeochemData.Location = New System.Drawing.Point(4, 626)
        Me.btShowGeochemData.Name = "btShowGeochemData"
        Me.btShowGeochemData.Size = New System.Drawing.Size(226, 24)
        Me.btShowGeochemData.TabIndex = 5
        Me.btShowGeochemData.Text = "Show geochemical data"
        Me.btShowGeochemData.UseVisualStyleBackColor = True
        '
        'tcDiagrams
        '
        Me.tcDiagrams.Controls.Add(Me.tpStiff)
        Me.tcDiagrams.Controls.Add(Me.tpPiper)
        Me.tcDiagrams.Controls.Add(Me.tpDurov)
        Me.tcDiagrams.Controls.Add(Me.tpSchoeller)
        Me.tcDiagrams.Controls.Add(Me.tpLange)
        Me.tcDiagrams.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDiagrams.Location = New System.Drawing.Point(0, 0)
        Me.tcDiagrams.Name = "tcDiagrams"
        Me.tcDiagrams.SelectedIndex = 0
        Me.tcDiagrams.Size = New System.Drawing.Size(756, 654)
        Me.tcDiagrams.TabIndex = 0
        '
        'tpStiff
        '
        Me.tpStiff.Controls.Add(Me.FlowLayoutPanel1)
        Me.tpStiff.Location = New System.Drawing.Point(4, 22)
        Me.tpStiff.Name = "tpStiff"
        Me.tpStiff.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpStiff.Size = New System.Drawing.Size(748, 628)
        Me.tpStiff.TabIndex = 0
        Me.tpStiff.Text = "Stiff diagram"
        Me.tpStiff.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.ContextMenuStrip = Me.cmsGeochem
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(742, 622)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'cmsGeochem
        '
        Me.cmsGeochem.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsGeochem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmGeochem_setup, Me.tsmGeochem_save, Me.tsmDelLegend, Me.tsmAddLegend, Me.tsmShowLegend})
        Me.cmsGeochem.Name = "cmsStiff"
        Me.cmsGeochem.Size = New System.Drawing.Size(157, 114)
        '
        'tsmGeochem_setup
        '
        Me.tsmGeochem_setup.Name = "tsmGeochem_setup"
        Me.tsmGeochem_setup.Size = New System.Drawing.Size(156, 22)
        Me.tsmGeochem_setup.Text = "Setup"
        '
        'tsmGeochem_save
        '
        Me.tsmGeochem_save.Name = "tsmGeochem_save"
        Me.tsmGeochem_save.Size = New System.Drawing.Size(156, 22)
        Me.tsmGeochem_save.Text = "Save"
        '
        'tsmDelLegend
        '
        Me.tsmDelLegend.Name = "tsmDelLegend"
        Me.tsmDelLegend.Size = New System.Drawing.Size(156, 22)
        Me.tsmDelLegend.Text = "Remove legend"
        '
        'tsmAddLegend
        '
        Me.tsmAddLegend.Name = "tsmAddLegend"
        Me.tsmAddLegend.Size = New System.Drawing.Size(156, 22)
        Me.tsmAddLegend.Text = "Add legend"
        '
        'tsmShowLegend
        '
        Me.tsmShowLegend.Name = "tsmShowLegend"
        Me.tsmShowLegend.Size = New System.Drawing.Size(156, 22)
        Me.tsmShowLegend.Text = "Show legend"
        '
        'tpPiper
        '
        Me.tpPiper.Controls.Add(Me.pbPiper)
        Me.tpPiper.Location = New System.Drawing.Point(4, 22)
        Me.tpPiper.Name = "tpPiper"
        Me.tpPiper.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpPiper.Size = New System.Drawing.Size(748, 626)
        Me.tpPiper.TabIndex = 1
        Me.tpPiper.Text = "Piper diagram"
        Me.tpPiper.UseVisualStyleBackColor = True
        '
        'pbPiper
        '
        Me.pbPiper.BackColor = System.Drawing.Color.White
        Me.pbPiper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPiper.ContextMenuStrip = Me.cmsGeochem
        Me.pbPiper.Location = New System.Drawing.Point(3, 3)
        Me.pbPiper.Name = "pbPiper"
        Me.pbPiper.Size = New System.Drawing.Size(739, 640)
        Me.pbPiper.TabIndex = 0
        Me.pbPiper.TabStop = False
        '
        'tpDurov
        '
        Me.tpDurov.Controls.Add(Me.pbDurov)
        Me.tpDurov.Location = New System.Drawing.Point(4, 22)
        Me.tpDurov.Name = "tpDurov"
        Me.tpDurov.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpDurov.Size = New System.Drawing.Size(748, 626)
        Me.tpDurov.TabIndex = 2
        Me.tpDurov.Text = "Durov diagram"
        Me.tpDurov.UseVisualStyleBackColor = True
        '
        'pbDurov
        '
        Me.pbDurov.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDurov.ContextMenuStrip = Me.cmsGeochem
        Me.pbDurov.Location = New System.Drawing.Point(3, 3)
        Me.pbDurov.Name = "pbDurov"
        Me.pbDurov.Size = New System.Drawing.Size(739, 640)
        Me.pbDurov.TabIndex = 0
        Me.pbDurov.TabStop = False
        '
        'tpSchoeller
        '
        Me.tpSchoeller.Controls.Add(Me.zgSchoeller)
        Me.tpSchoeller.Location = New System.Drawing.Point(4, 22)
        Me.tpSchoeller.Name = "tpSchoeller"
        Me.tpSchoeller.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpSchoeller.Size = New System.Drawing.Size(748, 626)
        Me.tpSchoeller.TabIndex = 3
        Me.tpSchoeller.Text = "Schoeller diagram"
        Me.tpSchoeller.UseVisualStyleBackColor = True
        '
        'zgSchoeller
        '
        Me.zgSchoeller.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgSchoeller.Location = New System.Drawing.Point(3, 3)
        Me.zgSchoeller.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.zgSchoeller.Name = "zgSchoeller"
        Me.zgSchoeller.ScrollGrace = 0R
        Me.zgSchoeller.ScrollMaxX = 0R
        Me.zgSchoeller.ScrollMaxY = 0R
        Me.zgSchoeller.ScrollMaxY2 = 0R
        Me.zgSchoeller.ScrollMinX = 0R
        Me.zgSchoeller.ScrollMinY = 0R
        Me.zgSchoeller.ScrollMinY2 = 0R
        Me.zgSchoeller.Size = New System.Drawing.Size(742, 620)
        Me.zgSchoeller.TabIndex = 0
        '
        'tpLange
        '
        Me.tpLange.Controls.Add(Me.dgvLange)
        Me.tpLange.Controls.Add(Me.Label14)
        Me.tpLange.Controls.Add(Me.Label13)
        Me.tpLange.Controls.Add(Me.btCalcLange)
        Me.tpLange.Controls.Add(Me.Label12)
        Me.tpLange.Controls.Add(Me.tbTemp)
        Me.tpLange.Controls.Add(Me.tbTDS)
        Me.tpLange.Controls.Add(Me.Label11)
        Me.tpLange.Controls.Add(Me.Label10)
        Me.tpLange.Controls.Add(Me.tbpH)
        Me.tpLange.Controls.Add(Me.Label9)
        Me.tpLange.Controls.Add(Me.tbMALK)
        Me.tpLange.Controls.Add(Me.Label8)
        Me.tpLange.Controls.Add(Me.tbCa)
        Me.tpLange.Controls.Add(Me.Label7)
        Me.tpLange.Location = New System.Drawing.Point(4, 22)
        Me.tpLange.Name = "tpLange"
        Me.tpLange.Size = New System.Drawing.Size(748, 626)
        Me.tpLange.TabIndex = 4
        Me.tpLange.Text = "Langelier index"
        Me.tpLange.UseVisualStyleBackColor = True
        '
        'dgvLange
        '
        Me.dgvLange.AllowUserToAddRows = False
        Me.dgvLange.AllowUserToDeleteRows = False
        Me.dgvLange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLange.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvLange.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLange.Location = New System.Drawing.Point(26, 333)
        Me.dgvLange.Name = "dgvLange"
        Me.dgvLange.ReadOnly = True
        Me.dgvLange.RowHeadersWidth = 82
        Me.dgvLange.Size = New System.Drawing.Size(684, 246)
        Me.dgvLange.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(23, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Selected date:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(23, 294)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(122, 16)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Langelier index: "
        '
        'btCalcLange
        '
        Me.btCalcLange.Location = New System.Drawing.Point(26, 227)
        Me.btCalcLange.Name = "btCalcLange"
        Me.btCalcLange.Size = New System.Drawing.Size(97, 23)
        Me.btCalcLange.TabIndex = 11
        Me.btCalcLange.Text = "Calculate"
        Me.btCalcLange.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(23, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Selected object:"
        '
        'tbTemp
        '
        Me.tbTemp.Location = New System.Drawing.Point(216, 170)
        Me.tbTemp.Name = "tbTemp"
        Me.tbTemp.Size = New System.Drawing.Size(100, 20)
        Me.tbTemp.TabIndex = 9
        '
        'tbTDS
        '
        Me.tbTDS.Location = New System.Drawing.Point(216, 144)
        Me.tbTDS.Name = "tbTDS"
        Me.tbTDS.Size = New System.Drawing.Size(100, 20)
        Me.tbTDS.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(23, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Temperature (°C):"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(23, 147)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(134, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "TDS concentration (mg/L):"
        '
        'tbpH
        '
        Me.tbpH.Location = New System.Drawing.Point(216, 118)
        Me.tbpH.Name = "tbpH"
        Me.tbpH.Size = New System.Drawing.Size(100, 20)
        Me.tbpH.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(23, 121)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "pH:"
        '
        'tbMALK
        '
        Me.tbMALK.Location = New System.Drawing.Point(216, 92)
        Me.tbMALK.Name = "tbMALK"
        Me.tbMALK.Size = New System.Drawing.Size(100, 20)
        Me.tbMALK.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(23, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Alkalinity (mg CaCO3 / L):"
        '
        'tbCa
        '
        Me.tbCa.Location = New System.Drawing.Point(216, 66)
        Me.tbCa.Name = "tbCa"
        Me.tbCa.Size = New System.Drawing.Size(100, 20)
        Me.tbCa.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Ca2+ concentration (mg/L):"
        '
        'tpBHlog
        '
        Me.tpBHlog.Controls.Add(Me.SplitContainer7)
        Me.tpBHlog.Location = New System.Drawing.Point(4, 22)
        Me.tpBHlog.Name = "tpBHlog"
        Me.tpBHlog.Size = New System.Drawing.Size(1000, 660)
        Me.tpBHlog.TabIndex = 2
        Me.tpBHlog.Text = "Info"
        Me.tpBHlog.UseVisualStyleBackColor = True
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.TableLayoutPanel4)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.pbBHinfo)
        Me.SplitContainer7.Size = New System.Drawing.Size(1000, 660)
        Me.SplitContainer7.SplitterDistance = 427
        Me.SplitContainer7.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.dgvImages, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label29, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ProgressBar1, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.btUploadDoc, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.btWarnView, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(427, 660)
        Me.TableLayoutPanel4.TabIndex = 1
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
        Me.dgvImages.Size = New System.Drawing.Size(419, 546)
        Me.dgvImages.TabIndex = 0
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 6)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(83, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Associated files:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.Location = New System.Drawing.Point(4, 642)
        Me.ProgressBar1.Maximum = 10
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(419, 14)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 2
        '
        'btUploadDoc
        '
        Me.btUploadDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btUploadDoc.Enabled = False
        Me.btUploadDoc.Location = New System.Drawing.Point(4, 612)
        Me.btUploadDoc.Name = "btUploadDoc"
        Me.btUploadDoc.Size = New System.Drawing.Size(419, 23)
        Me.btUploadDoc.TabIndex = 3
        Me.btUploadDoc.Text = "Manage documents"
        Me.btUploadDoc.UseVisualStyleBackColor = True
        '
        'btWarnView
        '
        Me.btWarnView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btWarnView.Location = New System.Drawing.Point(4, 582)
        Me.btWarnView.Name = "btWarnView"
        Me.btWarnView.Size = New System.Drawing.Size(419, 23)
        Me.btWarnView.TabIndex = 4
        Me.btWarnView.Text = "View warning status"
        Me.btWarnView.UseVisualStyleBackColor = True
        '
        'pbBHinfo
        '
        Me.pbBHinfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBHinfo.Location = New System.Drawing.Point(0, 0)
        Me.pbBHinfo.Name = "pbBHinfo"
        Me.pbBHinfo.Size = New System.Drawing.Size(569, 660)
        Me.pbBHinfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBHinfo.TabIndex = 0
        Me.pbBHinfo.TabStop = False
        '
        'tpLinks
        '
        Me.tpLinks.Controls.Add(Me.dgvDocuments)
        Me.tpLinks.Controls.Add(Me.Label15)
        Me.tpLinks.Controls.Add(Me.cbBHs4Links)
        Me.tpLinks.Controls.Add(Me.llCUZK)
        Me.tpLinks.Location = New System.Drawing.Point(4, 22)
        Me.tpLinks.Name = "tpLinks"
        Me.tpLinks.Size = New System.Drawing.Size(1000, 660)
        Me.tpLinks.TabIndex = 3
        Me.tpLinks.Text = "Links"
        Me.tpLinks.UseVisualStyleBackColor = True
        '
        'dgvDocuments
        '
        Me.dgvDocuments.AllowUserToAddRows = False
        Me.dgvDocuments.AllowUserToDeleteRows = False
        Me.dgvDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDocuments.Location = New System.Drawing.Point(33, 112)
        Me.dgvDocuments.Name = "dgvDocuments"
        Me.dgvDocuments.RowHeadersWidth = 82
        Me.dgvDocuments.Size = New System.Drawing.Size(938, 269)
        Me.dgvDocuments.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(30, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Label15"
        '
        'cbBHs4Links
        '
        Me.cbBHs4Links.FormattingEnabled = True
        Me.cbBHs4Links.Location = New System.Drawing.Point(33, 32)
        Me.cbBHs4Links.Name = "cbBHs4Links"
        Me.cbBHs4Links.Size = New System.Drawing.Size(296, 21)
        Me.cbBHs4Links.TabIndex = 1
        '
        'llCUZK
        '
        Me.llCUZK.AutoSize = True
        Me.llCUZK.Location = New System.Drawing.Point(30, 69)
        Me.llCUZK.Name = "llCUZK"
        Me.llCUZK.Size = New System.Drawing.Size(193, 13)
        Me.llCUZK.TabIndex = 0
        Me.llCUZK.TabStop = True
        Me.llCUZK.Text = "Český úřad zeměměřičský a katastrální"
        '
        'tpCoords
        '
        Me.tpCoords.Controls.Add(Me.TableLayoutPanel9)
        Me.tpCoords.Location = New System.Drawing.Point(4, 22)
        Me.tpCoords.Name = "tpCoords"
        Me.tpCoords.Size = New System.Drawing.Size(1000, 660)
        Me.tpCoords.TabIndex = 5
        Me.tpCoords.Text = "Coordinates"
        Me.tpCoords.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.dgvCoords, 0, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(1000, 660)
        Me.TableLayoutPanel9.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Coordinates:"
        '
        'dgvCoords
        '
        Me.dgvCoords.AllowUserToAddRows = False
        Me.dgvCoords.AllowUserToDeleteRows = False
        Me.dgvCoords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCoords.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvCoords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCoords.Location = New System.Drawing.Point(4, 29)
        Me.dgvCoords.Name = "dgvCoords"
        Me.dgvCoords.ReadOnly = True
        Me.dgvCoords.RowHeadersWidth = 82
        Me.dgvCoords.Size = New System.Drawing.Size(992, 627)
        Me.dgvCoords.TabIndex = 0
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
        Me.cmsDelFile.Size = New System.Drawing.Size(108, 26)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(107, 22)
        Me.tsmiDelete.Text = "Delete"
        '
        'bWorkerSFTP
        '
        Me.bWorkerSFTP.WorkerReportsProgress = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOperating})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip2.Size = New System.Drawing.Size(1008, 25)
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tsmiOperating
        '
        Me.tsmiOperating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsmiOperating.Name = "tsmiOperating"
        Me.tsmiOperating.Size = New System.Drawing.Size(121, 25)
        '
        'fBHinfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.tcBHinfo)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.HelpButton = True
        Me.MinimumSize = New System.Drawing.Size(957, 587)
        Me.Name = "fBHinfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Borehole info"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tcBHinfo.ResumeLayout(False)
        Me.tpTimeseries.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tcParameter.ResumeLayout(False)
        Me.tpAir.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.tpSoil.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.tpWater.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tpTimeseriesII.ResumeLayout(False)
        Me.ToolStripContainer2.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer2.ResumeLayout(False)
        Me.ToolStripContainer2.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.tpMeteo.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        Me.gbMP.ResumeLayout(False)
        Me.gbMP.PerformLayout()
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        CType(Me.pbWindRoute, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMeteo.ResumeLayout(False)
        CType(Me.dgvWindRoute, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPolar.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbPolarParam.ResumeLayout(False)
        Me.gbPolarParam.PerformLayout()
        Me.gbPolarLimitValues.ResumeLayout(False)
        Me.gbPolarLimitValues.PerformLayout()
        Me.SplitContainer11.Panel1.ResumeLayout(False)
        Me.SplitContainer11.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer11.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        CType(Me.pbPolar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPolarData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGeochem.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tcDiagrams.ResumeLayout(False)
        Me.tpStiff.ResumeLayout(False)
        Me.cmsGeochem.ResumeLayout(False)
        Me.tpPiper.ResumeLayout(False)
        CType(Me.pbPiper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDurov.ResumeLayout(False)
        CType(Me.pbDurov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSchoeller.ResumeLayout(False)
        Me.tpLange.ResumeLayout(False)
        Me.tpLange.PerformLayout()
        CType(Me.dgvLange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBHlog.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBHinfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLinks.ResumeLayout(False)
        Me.tpLinks.PerformLayout()
        CType(Me.dgvDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCoords.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.dgvCoords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelFile.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
