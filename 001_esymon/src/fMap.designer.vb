Partial Class fMap
    Inherits System.Windows.Forms.Form

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMap))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbtSelect = New System.Windows.Forms.ToolStripButton()
        Me.tbtNone = New System.Windows.Forms.ToolStripButton()
        Me.tbtIdentify = New System.Windows.Forms.ToolStripButton()
        Me.tbtSelectPoly = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtCreate = New System.Windows.Forms.ToolStripButton()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtPan = New System.Windows.Forms.ToolStripButton()
        Me.tbtZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.tbtZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.tbtMeasure = New System.Windows.Forms.ToolStripButton()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtAddLyr = New System.Windows.Forms.ToolStripButton()
        Me.tbtRemLyr = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmiMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIdentify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPolySelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPan = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMeasure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAddLyr = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRemLyr = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiFindObject = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAdjSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiContactAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiData = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiEditTyOfMon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditObj = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecalcGWL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditAuthor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditRecipients = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportDocs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLastChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiGeolDok = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiKonvergence = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConvergWarning = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConvergDemage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWeather = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInclinometry = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHGmonit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSeismicMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDilatometry = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeformometry = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDocuPnts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTiltMeas = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDynaMeas = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGeodezie = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExtenzometrie = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsComboMonitor = New System.Windows.Forms.ToolStripComboBox()
        Me.tsmiMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsComboArea = New System.Windows.Forms.ToolStripComboBox()
        Me.tsmiArea = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiData4Grid = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInterpolation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSnapShot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDiskont = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCoordFaces = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportGeolDok = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConvergProt = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBlastings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiInclinoOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiEnviroData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPrecipTotals = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAboveLimit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiGenSelObj = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddArea = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCheckMissingFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUnsafeEdits = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOffline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGeolDokOffline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvLegend = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmiZoom2Lyr = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmiLyrProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmiAttrTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmiRemLyr = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbBackMap = New System.Windows.Forms.ComboBox()
        Me.chbBackMap = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbWMS = New System.Windows.Forms.ComboBox()
        Me.lvSelection = New System.Windows.Forms.ListView()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chbSelection = New System.Windows.Forms.CheckBox()
        Me.btShowGraph = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btDown = New System.Windows.Forms.Button()
        Me.btUp = New System.Windows.Forms.Button()
        Me.pbScale = New System.Windows.Forms.PictureBox()
        Me.AxMap1 = New AxMapWinGIS.AxMap()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pbScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMap1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 707)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtSelect, Me.tbtNone, Me.tbtIdentify, Me.tbtSelectPoly, Me.ToolStripSeparator15, Me.tbtCreate, Me.tsSep1, Me.tbtPan, Me.tbtZoomIn, Me.tbtZoomOut, Me.tbtMeasure, Me.tsSep2, Me.tbtAddLyr, Me.tbtRemLyr})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbtSelect
        '
        Me.tbtSelect.CheckOnClick = True
        Me.tbtSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtSelect.Image = CType(resources.GetObject("tbtSelect.Image"), System.Drawing.Image)
        Me.tbtSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtSelect.Name = "tbtSelect"
        Me.tbtSelect.Size = New System.Drawing.Size(23, 22)
        Me.tbtSelect.Text = "Select"
        '
        'tbtNone
        '
        Me.tbtNone.CheckOnClick = True
        Me.tbtNone.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtNone.Image = CType(resources.GetObject("tbtNone.Image"), System.Drawing.Image)
        Me.tbtNone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtNone.Name = "tbtNone"
        Me.tbtNone.Size = New System.Drawing.Size(23, 22)
        Me.tbtNone.Text = "None"
        '
        'tbtIdentify
        '
        Me.tbtIdentify.CheckOnClick = True
        Me.tbtIdentify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtIdentify.Image = CType(resources.GetObject("tbtIdentify.Image"), System.Drawing.Image)
        Me.tbtIdentify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtIdentify.Name = "tbtIdentify"
        Me.tbtIdentify.Size = New System.Drawing.Size(23, 22)
        Me.tbtIdentify.Text = "Identify"
        Me.tbtIdentify.Visible = False
        '
        'tbtSelectPoly
        '
        Me.tbtSelectPoly.CheckOnClick = True
        Me.tbtSelectPoly.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtSelectPoly.Image = CType(resources.GetObject("tbtSelectPoly.Image"), System.Drawing.Image)
        Me.tbtSelectPoly.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtSelectPoly.Name = "tbtSelectPoly"
        Me.tbtSelectPoly.Size = New System.Drawing.Size(23, 22)
        Me.tbtSelectPoly.Text = "Select by polygon"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'tbtCreate
        '
        Me.tbtCreate.CheckOnClick = True
        Me.tbtCreate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtCreate.Image = CType(resources.GetObject("tbtCreate.Image"), System.Drawing.Image)
        Me.tbtCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtCreate.Name = "tbtCreate"
        Me.tbtCreate.Size = New System.Drawing.Size(23, 22)
        Me.tbtCreate.Text = "Create point"
        Me.tbtCreate.ToolTipText = "Create point"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 25)
        '
        'tbtPan
        '
        Me.tbtPan.CheckOnClick = True
        Me.tbtPan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtPan.Image = CType(resources.GetObject("tbtPan.Image"), System.Drawing.Image)
        Me.tbtPan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtPan.Name = "tbtPan"
        Me.tbtPan.Size = New System.Drawing.Size(23, 22)
        Me.tbtPan.Text = "Pan"
        '
        'tbtZoomIn
        '
        Me.tbtZoomIn.CheckOnClick = True
        Me.tbtZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtZoomIn.Image = CType(resources.GetObject("tbtZoomIn.Image"), System.Drawing.Image)
        Me.tbtZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtZoomIn.Name = "tbtZoomIn"
        Me.tbtZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.tbtZoomIn.Text = "ZoomIn"
        '
        'tbtZoomOut
        '
        Me.tbtZoomOut.CheckOnClick = True
        Me.tbtZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtZoomOut.Image = CType(resources.GetObject("tbtZoomOut.Image"), System.Drawing.Image)
        Me.tbtZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtZoomOut.Name = "tbtZoomOut"
        Me.tbtZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.tbtZoomOut.Text = "ZoomOut"
        '
        'tbtMeasure
        '
        Me.tbtMeasure.CheckOnClick = True
        Me.tbtMeasure.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtMeasure.Image = CType(resources.GetObject("tbtMeasure.Image"), System.Drawing.Image)
        Me.tbtMeasure.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtMeasure.Name = "tbtMeasure"
        Me.tbtMeasure.Size = New System.Drawing.Size(23, 22)
        Me.tbtMeasure.Text = "Measure"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 25)
        '
        'tbtAddLyr
        '
        Me.tbtAddLyr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtAddLyr.Image = CType(resources.GetObject("tbtAddLyr.Image"), System.Drawing.Image)
        Me.tbtAddLyr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtAddLyr.Name = "tbtAddLyr"
        Me.tbtAddLyr.Size = New System.Drawing.Size(23, 22)
        Me.tbtAddLyr.Text = "Add layer"
        '
        'tbtRemLyr
        '
        Me.tbtRemLyr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtRemLyr.Image = CType(resources.GetObject("tbtRemLyr.Image"), System.Drawing.Image)
        Me.tbtRemLyr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtRemLyr.Name = "tbtRemLyr"
        Me.tbtRemLyr.Size = New System.Drawing.Size(23, 22)
        Me.tbtRemLyr.Text = "Remove layer"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMap, Me.tsmiData, Me.tsComboMonitor, Me.tsmiMonitor, Me.tsComboArea, Me.tsmiArea, Me.tsmiExport, Me.tsmiAdmin, Me.tsmiOffline, Me.tsmiAbout, Me.tsmiTest})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmiMap
        '
        Me.tsmiMap.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNone, Me.tsmiIdentify, Me.tsmiSelect, Me.tsmiPolySelect, Me.ToolStripSeparator3, Me.tsmiCreate, Me.ToolStripSeparator16, Me.tsmiPan, Me.tsmiZoomIn, Me.tsmiZoomOut, Me.tsmiMeasure, Me.ToolStripSeparator4, Me.tsmiAddLyr, Me.tsmiRemLyr, Me.ToolStripSeparator5, Me.tsmiFindObject, Me.ToolStripSeparator14, Me.tsmiAdjSelect, Me.tsmiOptions, Me.tsmiContactAdmin})
        Me.tsmiMap.Name = "tsmiMap"
        Me.tsmiMap.Size = New System.Drawing.Size(43, 23)
        Me.tsmiMap.Text = "Map"
        '
        'tsmiNone
        '
        Me.tsmiNone.Checked = True
        Me.tsmiNone.CheckOnClick = True
        Me.tsmiNone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiNone.Name = "tsmiNone"
        Me.tsmiNone.Size = New System.Drawing.Size(151, 22)
        Me.tsmiNone.Text = "None"
        Me.tsmiNone.Visible = False
        '
        'tsmiIdentify
        '
        Me.tsmiIdentify.CheckOnClick = True
        Me.tsmiIdentify.Name = "tsmiIdentify"
        Me.tsmiIdentify.Size = New System.Drawing.Size(151, 22)
        Me.tsmiIdentify.Text = "Identify"
        Me.tsmiIdentify.Visible = False
        '
        'tsmiSelect
        '
        Me.tsmiSelect.CheckOnClick = True
        Me.tsmiSelect.Name = "tsmiSelect"
        Me.tsmiSelect.Size = New System.Drawing.Size(151, 22)
        Me.tsmiSelect.Text = "Select"
        '
        'tsmiPolySelect
        '
        Me.tsmiPolySelect.CheckOnClick = True
        Me.tsmiPolySelect.Name = "tsmiPolySelect"
        Me.tsmiPolySelect.Size = New System.Drawing.Size(151, 22)
        Me.tsmiPolySelect.Text = "Polygon select"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(148, 6)
        '
        'tsmiCreate
        '
        Me.tsmiCreate.CheckOnClick = True
        Me.tsmiCreate.Name = "tsmiCreate"
        Me.tsmiCreate.Size = New System.Drawing.Size(151, 22)
        Me.tsmiCreate.Text = "Create point"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(148, 6)
        '
        'tsmiPan
        '
        Me.tsmiPan.CheckOnClick = True
        Me.tsmiPan.Name = "tsmiPan"
        Me.tsmiPan.Size = New System.Drawing.Size(151, 22)
        Me.tsmiPan.Text = "Pan"
        '
        'tsmiZoomIn
        '
        Me.tsmiZoomIn.CheckOnClick = True
        Me.tsmiZoomIn.Name = "tsmiZoomIn"
        Me.tsmiZoomIn.Size = New System.Drawing.Size(151, 22)
        Me.tsmiZoomIn.Text = "ZoomIn"
        '
        'tsmiZoomOut
        '
        Me.tsmiZoomOut.CheckOnClick = True
        Me.tsmiZoomOut.Name = "tsmiZoomOut"
        Me.tsmiZoomOut.Size = New System.Drawing.Size(151, 22)
        Me.tsmiZoomOut.Text = "ZoomOut"
        '
        'tsmiMeasure
        '
        Me.tsmiMeasure.CheckOnClick = True
        Me.tsmiMeasure.Name = "tsmiMeasure"
        Me.tsmiMeasure.Size = New System.Drawing.Size(151, 22)
        Me.tsmiMeasure.Text = "Measure"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(148, 6)
        '
        'tsmiAddLyr
        '
        Me.tsmiAddLyr.Name = "tsmiAddLyr"
        Me.tsmiAddLyr.Size = New System.Drawing.Size(151, 22)
        Me.tsmiAddLyr.Text = "Add layer"
        '
        'tsmiRemLyr
        '
        Me.tsmiRemLyr.Name = "tsmiRemLyr"
        Me.tsmiRemLyr.Size = New System.Drawing.Size(151, 22)
        Me.tsmiRemLyr.Text = "Remove layer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(148, 6)
        '
        'tsmiFindObject
        '
        Me.tsmiFindObject.Name = "tsmiFindObject"
        Me.tsmiFindObject.Size = New System.Drawing.Size(151, 22)
        Me.tsmiFindObject.Text = "Find object"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(148, 6)
        '
        'tsmiAdjSelect
        '
        Me.tsmiAdjSelect.Checked = True
        Me.tsmiAdjSelect.CheckOnClick = True
        Me.tsmiAdjSelect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiAdjSelect.Name = "tsmiAdjSelect"
        Me.tsmiAdjSelect.Size = New System.Drawing.Size(151, 22)
        Me.tsmiAdjSelect.Text = "Překlad"
        '
        'tsmiOptions
        '
        Me.tsmiOptions.Name = "tsmiOptions"
        Me.tsmiOptions.Size = New System.Drawing.Size(151, 22)
        Me.tsmiOptions.Text = "Options"
        '
        'tsmiContactAdmin
        '
        Me.tsmiContactAdmin.Name = "tsmiContactAdmin"
        Me.tsmiContactAdmin.Size = New System.Drawing.Size(151, 22)
        Me.tsmiContactAdmin.Text = "Contact admin"
        '
        'tsmiData
        '
        Me.tsmiData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportData, Me.tsmiImportClipboard, Me.ToolStripSeparator1, Me.tsmiEditTyOfMon, Me.tsmiEditObj, Me.tsmiRecalcGWL, Me.tsmiEditAuthor, Me.tsmiEditRecipients, Me.ToolStripSeparator2, Me.tsmiDocuments, Me.tsmiImportDocs, Me.tsmiLastChanges, Me.ToolStripSeparator6, Me.tsmiGeolDok, Me.tsmiKonvergence, Me.tsmiWeather, Me.tsmiInclinometry, Me.tsmiHGmonit, Me.tsmiSeismicMonitor, Me.tsmiDilatometry, Me.tsmiDeformometry, Me.tsmiDocuPnts, Me.tsmiTiltMeas, Me.tsmiDynaMeas, Me.tsmiGeodezie, Me.tsmiExtenzometrie})
        Me.tsmiData.Name = "tsmiData"
        Me.tsmiData.Size = New System.Drawing.Size(43, 23)
        Me.tsmiData.Text = "Data"
        '
        'tsmiImportData
        '
        Me.tsmiImportData.Name = "tsmiImportData"
        Me.tsmiImportData.Size = New System.Drawing.Size(226, 22)
        Me.tsmiImportData.Text = "Import data from text file"
        '
        'tsmiImportClipboard
        '
        Me.tsmiImportClipboard.Name = "tsmiImportClipboard"
        Me.tsmiImportClipboard.Size = New System.Drawing.Size(226, 22)
        Me.tsmiImportClipboard.Text = "Import data from clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(223, 6)
        '
        'tsmiEditTyOfMon
        '
        Me.tsmiEditTyOfMon.Name = "tsmiEditTyOfMon"
        Me.tsmiEditTyOfMon.Size = New System.Drawing.Size(226, 22)
        Me.tsmiEditTyOfMon.Text = "Edit Type of monitoring"
        '
        'tsmiEditObj
        '
        Me.tsmiEditObj.Name = "tsmiEditObj"
        Me.tsmiEditObj.Size = New System.Drawing.Size(226, 22)
        Me.tsmiEditObj.Text = "Edit objects"
        '
        'tsmiRecalcGWL
        '
        Me.tsmiRecalcGWL.Name = "tsmiRecalcGWL"
        Me.tsmiRecalcGWL.Size = New System.Drawing.Size(226, 22)
        Me.tsmiRecalcGWL.Text = "Recalculate WL"
        '
        'tsmiEditAuthor
        '
        Me.tsmiEditAuthor.Name = "tsmiEditAuthor"
        Me.tsmiEditAuthor.Size = New System.Drawing.Size(226, 22)
        Me.tsmiEditAuthor.Text = "Edit Author"
        '
        'tsmiEditRecipients
        '
        Me.tsmiEditRecipients.Name = "tsmiEditRecipients"
        Me.tsmiEditRecipients.Size = New System.Drawing.Size(226, 22)
        Me.tsmiEditRecipients.Text = "Edit Recipients"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(223, 6)
        '
        'tsmiDocuments
        '
        Me.tsmiDocuments.Name = "tsmiDocuments"
        Me.tsmiDocuments.Size = New System.Drawing.Size(226, 22)
        Me.tsmiDocuments.Text = "Documents"
        '
        'tsmiImportDocs
        '
        Me.tsmiImportDocs.Name = "tsmiImportDocs"
        Me.tsmiImportDocs.Size = New System.Drawing.Size(226, 22)
        Me.tsmiImportDocs.Text = "Import documents"
        '
        'tsmiLastChanges
        '
        Me.tsmiLastChanges.Name = "tsmiLastChanges"
        Me.tsmiLastChanges.Size = New System.Drawing.Size(226, 22)
        Me.tsmiLastChanges.Text = "Last Edits"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(223, 6)
        '
        'tsmiGeolDok
        '
        Me.tsmiGeolDok.Name = "tsmiGeolDok"
        Me.tsmiGeolDok.Size = New System.Drawing.Size(226, 22)
        Me.tsmiGeolDok.Text = "Geologická dokumentace"
        '
        'tsmiKonvergence
        '
        Me.tsmiKonvergence.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiConvergWarning, Me.tsmiConvergDemage})
        Me.tsmiKonvergence.Name = "tsmiKonvergence"
        Me.tsmiKonvergence.Size = New System.Drawing.Size(226, 22)
        Me.tsmiKonvergence.Text = "Konvergenční měření"
        '
        'tsmiConvergWarning
        '
        Me.tsmiConvergWarning.Name = "tsmiConvergWarning"
        Me.tsmiConvergWarning.Size = New System.Drawing.Size(119, 22)
        Me.tsmiConvergWarning.Text = "Warning"
        '
        'tsmiConvergDemage
        '
        Me.tsmiConvergDemage.Name = "tsmiConvergDemage"
        Me.tsmiConvergDemage.Size = New System.Drawing.Size(119, 22)
        Me.tsmiConvergDemage.Text = "Demage"
        '
        'tsmiWeather
        '
        Me.tsmiWeather.Name = "tsmiWeather"
        Me.tsmiWeather.Size = New System.Drawing.Size(226, 22)
        Me.tsmiWeather.Text = "Weater monitoring"
        '
        'tsmiInclinometry
        '
        Me.tsmiInclinometry.Name = "tsmiInclinometry"
        Me.tsmiInclinometry.Size = New System.Drawing.Size(226, 22)
        Me.tsmiInclinometry.Text = "Inclinometry"
        '
        'tsmiHGmonit
        '
        Me.tsmiHGmonit.Name = "tsmiHGmonit"
        Me.tsmiHGmonit.Size = New System.Drawing.Size(226, 22)
        Me.tsmiHGmonit.Text = "HG monitoring"
        '
        'tsmiSeismicMonitor
        '
        Me.tsmiSeismicMonitor.Name = "tsmiSeismicMonitor"
        Me.tsmiSeismicMonitor.Size = New System.Drawing.Size(226, 22)
        Me.tsmiSeismicMonitor.Text = "Seismic monitoring"
        '
        'tsmiDilatometry
        '
        Me.tsmiDilatometry.Name = "tsmiDilatometry"
        Me.tsmiDilatometry.Size = New System.Drawing.Size(226, 22)
        Me.tsmiDilatometry.Text = "Dilatometry"
        '
        'tsmiDeformometry
        '
        Me.tsmiDeformometry.Name = "tsmiDeformometry"
        Me.tsmiDeformometry.Size = New System.Drawing.Size(226, 22)
        Me.tsmiDeformometry.Text = "Deformometry"
        '
        'tsmiDocuPnts
        '
        Me.tsmiDocuPnts.Name = "tsmiDocuPnts"
        Me.tsmiDocuPnts.Size = New System.Drawing.Size(226, 22)
        Me.tsmiDocuPnts.Text = "Documentation points"
        '
        'tsmiTiltMeas
        '
        Me.tsmiTiltMeas.Name = "tsmiTiltMeas"
        Me.tsmiTiltMeas.Size = New System.Drawing.Size(226, 22)
        Me.tsmiTiltMeas.Text = "Tilt measurement"
        '
        'tsmiDynaMeas
        '
        Me.tsmiDynaMeas.Name = "tsmiDynaMeas"
        Me.tsmiDynaMeas.Size = New System.Drawing.Size(226, 22)
        Me.tsmiDynaMeas.Text = "Dynamometry measurement"
        '
        'tsmiGeodezie
        '
        Me.tsmiGeodezie.Name = "tsmiGeodezie"
        Me.tsmiGeodezie.Size = New System.Drawing.Size(226, 22)
        Me.tsmiGeodezie.Text = "Surveying"
        '
        'tsmiExtenzometrie
        '
        Me.tsmiExtenzometrie.Name = "tsmiExtenzometrie"
        Me.tsmiExtenzometrie.Size = New System.Drawing.Size(226, 22)
        Me.tsmiExtenzometrie.Text = "Extenzometrie"
        '
        'tsComboMonitor
        '
        Me.tsComboMonitor.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsComboMonitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboMonitor.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.tsComboMonitor.Name = "tsComboMonitor"
        Me.tsComboMonitor.Size = New System.Drawing.Size(200, 23)
        '
        'tsmiMonitor
        '
        Me.tsmiMonitor.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsmiMonitor.Name = "tsmiMonitor"
        Me.tsmiMonitor.Size = New System.Drawing.Size(82, 23)
        Me.tsmiMonitor.Text = "Monitoring:"
        '
        'tsComboArea
        '
        Me.tsComboArea.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsComboArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsComboArea.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.tsComboArea.Name = "tsComboArea"
        Me.tsComboArea.Size = New System.Drawing.Size(160, 23)
        '
        'tsmiArea
        '
        Me.tsmiArea.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsmiArea.Name = "tsmiArea"
        Me.tsmiArea.Size = New System.Drawing.Size(46, 23)
        Me.tsmiArea.Text = "Area:"
        '
        'tsmiExport
        '
        Me.tsmiExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiData4Grid, Me.tsmiInterpolation, Me.ToolStripSeparator8, Me.tsmiSnapShot, Me.ToolStripSeparator7, Me.tsmiDiskont, Me.tsmiCoordFaces, Me.tsmiExportGeolDok, Me.tsmiConvergProt, Me.tsmiBlastings, Me.ToolStripSeparator12, Me.tsmiInclinoOut, Me.ToolStripSeparator13, Me.tsmiEnviroData, Me.ToolStripSeparator9, Me.tsmiPrecipTotals, Me.ToolStripSeparator10, Me.tsmiAboveLimit, Me.ToolStripSeparator11, Me.tsmiGenSelObj})
        Me.tsmiExport.Name = "tsmiExport"
        Me.tsmiExport.Size = New System.Drawing.Size(53, 23)
        Me.tsmiExport.Text = "Export"
        '
        'tsmiData4Grid
        '
        Me.tsmiData4Grid.Name = "tsmiData4Grid"
        Me.tsmiData4Grid.Size = New System.Drawing.Size(203, 22)
        Me.tsmiData4Grid.Text = "Data for grid"
        '
        'tsmiInterpolation
        '
        Me.tsmiInterpolation.Name = "tsmiInterpolation"
        Me.tsmiInterpolation.Size = New System.Drawing.Size(203, 22)
        Me.tsmiInterpolation.Text = "Interpolation"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiSnapShot
        '
        Me.tsmiSnapShot.Name = "tsmiSnapShot"
        Me.tsmiSnapShot.Size = New System.Drawing.Size(203, 22)
        Me.tsmiSnapShot.Text = "Snap shot"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiDiskont
        '
        Me.tsmiDiskont.Name = "tsmiDiskont"
        Me.tsmiDiskont.Size = New System.Drawing.Size(203, 22)
        Me.tsmiDiskont.Text = "Diskontinuities"
        '
        'tsmiCoordFaces
        '
        Me.tsmiCoordFaces.Name = "tsmiCoordFaces"
        Me.tsmiCoordFaces.Size = New System.Drawing.Size(203, 22)
        Me.tsmiCoordFaces.Text = "Coordinates of faces"
        '
        'tsmiExportGeolDok
        '
        Me.tsmiExportGeolDok.Name = "tsmiExportGeolDok"
        Me.tsmiExportGeolDok.Size = New System.Drawing.Size(203, 22)
        Me.tsmiExportGeolDok.Text = "Documentation of faces"
        '
        'tsmiConvergProt
        '
        Me.tsmiConvergProt.Name = "tsmiConvergProt"
        Me.tsmiConvergProt.Size = New System.Drawing.Size(203, 22)
        Me.tsmiConvergProt.Text = "Converg. protocols"
        '
        'tsmiBlastings
        '
        Me.tsmiBlastings.Name = "tsmiBlastings"
        Me.tsmiBlastings.Size = New System.Drawing.Size(203, 22)
        Me.tsmiBlastings.Text = "Blastings"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiInclinoOut
        '
        Me.tsmiInclinoOut.Name = "tsmiInclinoOut"
        Me.tsmiInclinoOut.Size = New System.Drawing.Size(203, 22)
        Me.tsmiInclinoOut.Text = "Inclinometry"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiEnviroData
        '
        Me.tsmiEnviroData.Name = "tsmiEnviroData"
        Me.tsmiEnviroData.Size = New System.Drawing.Size(203, 22)
        Me.tsmiEnviroData.Text = "Environmental data"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiPrecipTotals
        '
        Me.tsmiPrecipTotals.Name = "tsmiPrecipTotals"
        Me.tsmiPrecipTotals.Size = New System.Drawing.Size(203, 22)
        Me.tsmiPrecipTotals.Text = "Precipitation totals"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiAboveLimit
        '
        Me.tsmiAboveLimit.Name = "tsmiAboveLimit"
        Me.tsmiAboveLimit.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAboveLimit.Text = "Above limit values"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiGenSelObj
        '
        Me.tsmiGenSelObj.Name = "tsmiGenSelObj"
        Me.tsmiGenSelObj.Size = New System.Drawing.Size(203, 22)
        Me.tsmiGenSelObj.Text = "General Select of objects"
        '
        'tsmiAdmin
        '
        Me.tsmiAdmin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiEditUser, Me.tsmiAddArea, Me.tsmiCheckMissingFiles, Me.tsmiUnsafeEdits})
        Me.tsmiAdmin.Name = "tsmiAdmin"
        Me.tsmiAdmin.Size = New System.Drawing.Size(55, 23)
        Me.tsmiAdmin.Text = "Admin"
        '
        'tsmiEditUser
        '
        Me.tsmiEditUser.Name = "tsmiEditUser"
        Me.tsmiEditUser.Size = New System.Drawing.Size(175, 22)
        Me.tsmiEditUser.Text = "Edit user"
        '
        'tsmiAddArea
        '
        Me.tsmiAddArea.Name = "tsmiAddArea"
        Me.tsmiAddArea.Size = New System.Drawing.Size(175, 22)
        Me.tsmiAddArea.Text = "Edit area"
        '
        'tsmiCheckMissingFiles
        '
        Me.tsmiCheckMissingFiles.Name = "tsmiCheckMissingFiles"
        Me.tsmiCheckMissingFiles.Size = New System.Drawing.Size(175, 22)
        Me.tsmiCheckMissingFiles.Text = "Check missing files"
        '
        'tsmiUnsafeEdits
        '
        Me.tsmiUnsafeEdits.Name = "tsmiUnsafeEdits"
        Me.tsmiUnsafeEdits.Size = New System.Drawing.Size(175, 22)
        Me.tsmiUnsafeEdits.Text = "Unsafe edits"
        '
        'tsmiOffline
        '
        Me.tsmiOffline.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGeolDokOffline})
        Me.tsmiOffline.Name = "tsmiOffline"
        Me.tsmiOffline.Size = New System.Drawing.Size(55, 23)
        Me.tsmiOffline.Text = "Offline"
        '
        'tsmiGeolDokOffline
        '
        Me.tsmiGeolDokOffline.Name = "tsmiGeolDokOffline"
        Me.tsmiGeolDokOffline.Size = New System.Drawing.Size(215, 22)
        Me.tsmiGeolDokOffline.Text = "Geological documentation"
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(24, 23)
        Me.tsmiAbout.Text = "?"
        '
        'tsmiTest
        '
        Me.tsmiTest.Name = "tsmiTest"
        Me.tsmiTest.Size = New System.Drawing.Size(38, 23)
        Me.tsmiTest.Text = "test"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 50)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 200
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbScale)
        Me.SplitContainer1.Panel2.Controls.Add(Me.AxMap1)
        Me.SplitContainer1.Panel2MinSize = 500
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 657)
        Me.SplitContainer1.SplitterDistance = 270
        Me.SplitContainer1.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lvLegend, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cbBackMap, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chbBackMap, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbWMS, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lvSelection, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(270, 657)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 113)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Layers"
        '
        'lvLegend
        '
        Me.lvLegend.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvLegend.HideSelection = False
        Me.lvLegend.Location = New System.Drawing.Point(4, 134)
        Me.lvLegend.MultiSelect = False
        Me.lvLegend.Name = "lvLegend"
        Me.lvLegend.Size = New System.Drawing.Size(262, 287)
        Me.lvLegend.TabIndex = 1
        Me.lvLegend.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmiZoom2Lyr, Me.cmiLyrProp, Me.cmiAttrTab, Me.cmiRemLyr})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(152, 92)
        '
        'cmiZoom2Lyr
        '
        Me.cmiZoom2Lyr.Name = "cmiZoom2Lyr"
        Me.cmiZoom2Lyr.Size = New System.Drawing.Size(151, 22)
        Me.cmiZoom2Lyr.Text = "Zoom to Layer"
        '
        'cmiLyrProp
        '
        Me.cmiLyrProp.Name = "cmiLyrProp"
        Me.cmiLyrProp.Size = New System.Drawing.Size(151, 22)
        Me.cmiLyrProp.Text = "Properties"
        '
        'cmiAttrTab
        '
        Me.cmiAttrTab.Name = "cmiAttrTab"
        Me.cmiAttrTab.Size = New System.Drawing.Size(151, 22)
        Me.cmiAttrTab.Text = "Atribute table"
        '
        'cmiRemLyr
        '
        Me.cmiRemLyr.Name = "cmiRemLyr"
        Me.cmiRemLyr.Size = New System.Drawing.Size(151, 22)
        Me.cmiRemLyr.Text = "Remove Layer"
        '
        'cbBackMap
        '
        Me.cbBackMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbBackMap.FormattingEnabled = True
        Me.cbBackMap.Location = New System.Drawing.Point(4, 30)
        Me.cbBackMap.Name = "cbBackMap"
        Me.cbBackMap.Size = New System.Drawing.Size(262, 21)
        Me.cbBackMap.TabIndex = 4
        '
        'chbBackMap
        '
        Me.chbBackMap.AutoSize = True
        Me.chbBackMap.Checked = True
        Me.chbBackMap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbBackMap.Location = New System.Drawing.Point(4, 4)
        Me.chbBackMap.Name = "chbBackMap"
        Me.chbBackMap.Size = New System.Drawing.Size(107, 17)
        Me.chbBackMap.TabIndex = 5
        Me.chbBackMap.Text = "Background map"
        Me.chbBackMap.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 61)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "WMS sevices"
        '
        'cbWMS
        '
        Me.cbWMS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbWMS.FormattingEnabled = True
        Me.cbWMS.Location = New System.Drawing.Point(4, 82)
        Me.cbWMS.Name = "cbWMS"
        Me.cbWMS.Size = New System.Drawing.Size(262, 21)
        Me.cbWMS.TabIndex = 7
        '
        'lvSelection
        '
        Me.lvSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSelection.HideSelection = False
        Me.lvSelection.Location = New System.Drawing.Point(4, 501)
        Me.lvSelection.Name = "lvSelection"
        Me.lvSelection.Size = New System.Drawing.Size(262, 152)
        Me.lvSelection.TabIndex = 8
        Me.lvSelection.UseCompatibleStateImageBehavior = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chbSelection, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btShowGraph, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 463)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(262, 31)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'chbSelection
        '
        Me.chbSelection.AutoSize = True
        Me.chbSelection.Location = New System.Drawing.Point(5, 7)
        Me.chbSelection.Margin = New System.Windows.Forms.Padding(4, 6, 4, 4)
        Me.chbSelection.Name = "chbSelection"
        Me.chbSelection.Size = New System.Drawing.Size(70, 17)
        Me.chbSelection.TabIndex = 9
        Me.chbSelection.Text = "Selection"
        Me.chbSelection.UseVisualStyleBackColor = True
        '
        'btShowGraph
        '
        Me.btShowGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowGraph.Location = New System.Drawing.Point(134, 4)
        Me.btShowGraph.Name = "btShowGraph"
        Me.btShowGraph.Size = New System.Drawing.Size(124, 23)
        Me.btShowGraph.TabIndex = 10
        Me.btShowGraph.Text = "Show graph"
        Me.btShowGraph.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btDown)
        Me.Panel1.Controls.Add(Me.btUp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 428)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(262, 28)
        Me.Panel1.TabIndex = 2
        '
        'btDown
        '
        Me.btDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDown.Location = New System.Drawing.Point(184, 3)
        Me.btDown.Name = "btDown"
        Me.btDown.Size = New System.Drawing.Size(75, 23)
        Me.btDown.TabIndex = 1
        Me.btDown.Text = "Move Down"
        Me.btDown.UseVisualStyleBackColor = True
        '
        'btUp
        '
        Me.btUp.Location = New System.Drawing.Point(3, 3)
        Me.btUp.Name = "btUp"
        Me.btUp.Size = New System.Drawing.Size(75, 23)
        Me.btUp.TabIndex = 0
        Me.btUp.Text = "Move Up"
        Me.btUp.UseVisualStyleBackColor = True
        '
        'pbScale
        '
        Me.pbScale.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbScale.Location = New System.Drawing.Point(655, 202)
        Me.pbScale.Name = "pbScale"
        Me.pbScale.Size = New System.Drawing.Size(60, 140)
        Me.pbScale.TabIndex = 1
        Me.pbScale.TabStop = False
        Me.pbScale.Visible = False
        '
        'AxMap1
        '
        Me.AxMap1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxMap1.Enabled = True
        Me.AxMap1.Location = New System.Drawing.Point(0, 0)
        Me.AxMap1.Name = "AxMap1"
        Me.AxMap1.OcxState = CType(resources.GetObject("AxMap1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMap1.Size = New System.Drawing.Size(734, 657)
        Me.AxMap1.TabIndex = 0
        '
        'fMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(947, 556)
        Me.Name = "fMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eSymon"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.pbScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMap1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
