Partial Class fHGEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbAuthor = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btEditAuthor = New System.Windows.Forms.Button()
        Me.TableLayoutPanel43 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.dgvValueTypes = New System.Windows.Forms.DataGridView()
        Me.btShowParams = New System.Windows.Forms.Button()
        Me.btShowObjects = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpEditBHs = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpAddSingle = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbX = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbY = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbRL = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDatRL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDesc = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbDepth = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbStationing = New System.Windows.Forms.TextBox()
        Me.tpAddBatch = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvBatchBHs = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.btPaste = New System.Windows.Forms.Button()
        Me.btAddBHs = New System.Windows.Forms.Button()
        Me.btClear = New System.Windows.Forms.Button()
        Me.tpDatalogger = New System.Windows.Forms.TabPage()
        Me.tcDatalogger = New System.Windows.Forms.TabControl()
        Me.tpGeneralDatalog = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel44 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel45 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cbObjectDatalogger = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel46 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cbDepthDatalogger = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel47 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tbDepthDatalogger = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel48 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.tbEquation = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel49 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dgvVariables = New System.Windows.Forms.DataGridView()
        Me.dgvConstants = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel50 = New System.Windows.Forms.TableLayoutPanel()
        Me.btTestEquation = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel55 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cbDataloggerValueType = New System.Windows.Forms.ComboBox()
        Me.btSaveDatalogger = New System.Windows.Forms.Button()
        Me.tpFiedlerDatalog = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel54 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel59 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.cbObjectFiedler = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel60 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cbDepthFiedler = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel61 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.tbDepthFiedler = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel62 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbFiedlerValueType = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.tbFiedlerID = New System.Windows.Forms.TextBox()
        Me.gbFiedlerFlowLogger = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel63 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel64 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbFiedlerWeirType = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.btFiedlerWeirPic = New System.Windows.Forms.Button()
        Me.TableLayoutPanel65 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbFiedlerS = New System.Windows.Forms.TextBox()
        Me.tbFiedlerWeirWidth = New System.Windows.Forms.TextBox()
        Me.tbFiedlerChannelWidth = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel69 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbFiedlerMax = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.tbFiedlerMin = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel70 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.nudFiedlerChannelNumFlow = New System.Windows.Forms.NumericUpDown()
        Me.chbFiedlerFlow = New System.Windows.Forms.CheckBox()
        Me.btSaveFiedlerDatalog = New System.Windows.Forms.Button()
        Me.gbFiedlerWarning = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel71 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.tbFiedlerWarningMin = New System.Windows.Forms.TextBox()
        Me.tbFiedlerWarningMax = New System.Windows.Forms.TextBox()
        Me.chbFiedlerWarning = New System.Windows.Forms.CheckBox()
        Me.gbFiedlerTemp = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel66 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.nudFiedlerChannelNumTemp = New System.Windows.Forms.NumericUpDown()
        Me.chbFiedlerTemp = New System.Windows.Forms.CheckBox()
        Me.gbFiedlerLevel = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel67 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudFiedlerChannelNumLevel = New System.Windows.Forms.NumericUpDown()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.chbFiedlerLevel = New System.Windows.Forms.CheckBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.tbSommerDatalog = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel74 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel75 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.cbObjectSommer = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel76 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.cbDepthSommer = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel77 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.tbDepthSommer = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel78 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbSommerValueType = New System.Windows.Forms.ComboBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.tbSommerID = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel83 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.nudSommerChannelNumFlow = New System.Windows.Forms.NumericUpDown()
        Me.cbSommerUnitFlow = New System.Windows.Forms.ComboBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.chbSommerFlow = New System.Windows.Forms.CheckBox()
        Me.btSaveSommerDatalog = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel85 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.nudSommerChannelNumTemp = New System.Windows.Forms.NumericUpDown()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.cbSommerUnitTemp = New System.Windows.Forms.ComboBox()
        Me.chbSommerTemp = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel79 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel86 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudSommerCHannelNumLevel = New System.Windows.Forms.NumericUpDown()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.cbSommerUnitLevel = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel84 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.tbSommerWarningMin = New System.Windows.Forms.TextBox()
        Me.tbSommerWarningMax = New System.Windows.Forms.TextBox()
        Me.chbSommerWarning = New System.Windows.Forms.CheckBox()
        Me.chbSommerLevel = New System.Windows.Forms.CheckBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.tpDelete = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvObject = New System.Windows.Forms.DataGridView()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbObject = New System.Windows.Forms.ComboBox()
        Me.tpLimits = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel68 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbLimitType = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel73 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbEditExistingLimitType = New System.Windows.Forms.RadioButton()
        Me.cbLimitType = New System.Windows.Forms.ComboBox()
        Me.rbCreateNewLimitType = New System.Windows.Forms.RadioButton()
        Me.btDeleteLimit = New System.Windows.Forms.Button()
        Me.tbNewLimitType = New System.Windows.Forms.TextBox()
        Me.btRefresh = New System.Windows.Forms.Button()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.chbSelAllLimitType = New System.Windows.Forms.CheckBox()
        Me.lvParamsLimitType = New System.Windows.Forms.ListView()
        Me.lvObjectsLimitType = New System.Windows.Forms.ListView()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.gbLimits = New System.Windows.Forms.GroupBox()
        Me.tbMaximumLimit = New System.Windows.Forms.TextBox()
        Me.tbMinimumLimit = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.dgvLimits = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel72 = New System.Windows.Forms.TableLayoutPanel()
        Me.btSaveLimits = New System.Windows.Forms.Button()
        Me.btCreateTable = New System.Windows.Forms.Button()
        Me.btClearTableLimits = New System.Windows.Forms.Button()
        Me.tpData = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.tpAddNewHydro = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbPH = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tbO2 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel35 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.tbH = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbCond = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel39 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbTDS = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtpNewData = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbObjectNewData = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.gbWeirData = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvWeir = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.btSaveWeir = New System.Windows.Forms.Button()
        Me.TableLayoutPanel42 = New System.Windows.Forms.TableLayoutPanel()
        Me.btInfo = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbWeirType = New System.Windows.Forms.ComboBox()
        Me.btCalcSlave = New System.Windows.Forms.Button()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbTemp = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel31 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tbORP = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel33 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.rtbComment = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.btSaveNewData = New System.Windows.Forms.Button()
        Me.btCheckNewData = New System.Windows.Forms.Button()
        Me.TableLayoutPanel34 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbQ = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel32 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tbMethod = New System.Windows.Forms.TextBox()
        Me.tpOffline_1 = New System.Windows.Forms.TabPage()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.tpHGData = New System.Windows.Forms.TabPage()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.tpAddHGdata = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel36 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel37 = New System.Windows.Forms.TableLayoutPanel()
        Me.btCheckHGdata = New System.Windows.Forms.Button()
        Me.btSaveHGdata = New System.Windows.Forms.Button()
        Me.btPasHGdata = New System.Windows.Forms.Button()
        Me.btCleHGdata = New System.Windows.Forms.Button()
        Me.dgvHGdata = New System.Windows.Forms.DataGridView()
        Me.tpOffline = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel81 = New System.Windows.Forms.TableLayoutPanel()
        Me.chlbObjektyOffline = New System.Windows.Forms.CheckedListBox()
        Me.chbSelectAllOffline = New System.Windows.Forms.CheckBox()
        Me.btSaveOffline = New System.Windows.Forms.Button()
        Me.chbCheckDepth = New System.Windows.Forms.CheckBox()
        Me.tpDataloggerData = New System.Windows.Forms.TabPage()
        Me.TabControl6 = New System.Windows.Forms.TabControl()
        Me.tpAddDataloggerData = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel52 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel53 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cbObjectDataloggerData = New System.Windows.Forms.ComboBox()
        Me.TabControl7 = New System.Windows.Forms.TabControl()
        Me.tpDatalogger_1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel57 = New System.Windows.Forms.TableLayoutPanel()
        Me.btOpenDataloggerFile = New System.Windows.Forms.Button()
        Me.btOrganizeData = New System.Windows.Forms.Button()
        Me.dgvDataloggerData = New System.Windows.Forms.DataGridView()
        Me.tpDatalogger_2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel58 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvOrganizedData = New System.Windows.Forms.DataGridView()
        Me.btDatalogDataImport = New System.Windows.Forms.Button()
        Me.btDatalogCheckData = New System.Windows.Forms.Button()
        Me.TableLayoutPanel56 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.tbMethodDatalog = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel51 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.rtbEquation = New System.Windows.Forms.RichTextBox()
        Me.tpChemData = New System.Windows.Forms.TabPage()
        Me.TabControl5 = New System.Windows.Forms.TabControl()
        Me.tpAddNewChem = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel40 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel41 = New System.Windows.Forms.TableLayoutPanel()
        Me.btCheChemData = New System.Windows.Forms.Button()
        Me.btSavChemData = New System.Windows.Forms.Button()
        Me.btPasChemData = New System.Windows.Forms.Button()
        Me.btCleChemData = New System.Windows.Forms.Button()
        Me.dgvChemData = New System.Windows.Forms.DataGridView()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel80 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.cbMaterial = New System.Windows.Forms.ComboBox()
        Me.tpEditDelData = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbObj2EditDel = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbDate2EditDel = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dgvData2EditDel = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel38 = New System.Windows.Forms.TableLayoutPanel()
        Me.btDeleteData = New System.Windows.Forms.Button()
        Me.btCheckEditData = New System.Windows.Forms.Button()
        Me.btSaveEditData = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.bWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.bWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel43.SuspendLayout()
        CType(Me.dgvValueTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpEditBHs.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tpAddSingle.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.tpAddBatch.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgvBatchBHs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.tpDatalogger.SuspendLayout()
        Me.tcDatalogger.SuspendLayout()
        Me.tpGeneralDatalog.SuspendLayout()
        Me.TableLayoutPanel44.SuspendLayout()
        Me.TableLayoutPanel45.SuspendLayout()
        Me.TableLayoutPanel46.SuspendLayout()
        Me.TableLayoutPanel47.SuspendLayout()
        Me.TableLayoutPanel48.SuspendLayout()
        Me.TableLayoutPanel49.SuspendLayout()
        CType(Me.dgvVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvConstants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel50.SuspendLayout()
        Me.TableLayoutPanel55.SuspendLayout()
        Me.tpFiedlerDatalog.SuspendLayout()
        Me.TableLayoutPanel54.SuspendLayout()
        Me.TableLayoutPanel59.SuspendLayout()
        Me.TableLayoutPanel60.SuspendLayout()
        Me.TableLayoutPanel61.SuspendLayout()
        Me.TableLayoutPanel62.SuspendLayout()
        Me.gbFiedlerFlowLogger.SuspendLayout()
        Me.TableLayoutPanel63.SuspendLayout()
        Me.TableLayoutPanel64.SuspendLayout()
        Me.TableLayoutPanel65.SuspendLayout()
        Me.TableLayoutPanel69.SuspendLayout()
        Me.TableLayoutPanel70.SuspendLayout()
        CType(Me.nudFiedlerChannelNumFlow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFiedlerWarning.SuspendLayout()
        Me.TableLayoutPanel71.SuspendLayout()
        Me.gbFiedlerTemp.SuspendLayout()
        Me.TableLayoutPanel66.SuspendLayout()
        CType(Me.nudFiedlerChannelNumTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFiedlerLevel.SuspendLayout()
        Me.TableLayoutPanel67.SuspendLayout()
        CType(Me.nudFiedlerChannelNumLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbSommerDatalog.SuspendLayout()
        Me.TableLayoutPanel74.SuspendLayout()
        Me.TableLayoutPanel75.SuspendLayout()
        Me.TableLayoutPanel76.SuspendLayout()
        Me.TableLayoutPanel77.SuspendLayout()
        Me.TableLayoutPanel78.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel83.SuspendLayout()
        CType(Me.nudSommerChannelNumFlow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel85.SuspendLayout()
        CType(Me.nudSommerChannelNumTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel79.SuspendLayout()
        Me.TableLayoutPanel86.SuspendLayout()
        CType(Me.nudSommerCHannelNumLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel84.SuspendLayout()
        Me.tpDelete.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        CType(Me.dgvObject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.tpLimits.SuspendLayout()
        Me.TableLayoutPanel68.SuspendLayout()
        Me.gbLimitType.SuspendLayout()
        Me.TableLayoutPanel73.SuspendLayout()
        Me.gbLimits.SuspendLayout()
        CType(Me.dgvLimits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel72.SuspendLayout()
        Me.tpData.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.tpAddNewHydro.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel30.SuspendLayout()
        Me.TableLayoutPanel29.SuspendLayout()
        Me.TableLayoutPanel35.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        Me.TableLayoutPanel39.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.gbWeirData.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        CType(Me.dgvWeir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel42.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.TableLayoutPanel31.SuspendLayout()
        Me.TableLayoutPanel33.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel34.SuspendLayout()
        Me.TableLayoutPanel32.SuspendLayout()
        Me.tpOffline_1.SuspendLayout()
        Me.tpHGData.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.tpAddHGdata.SuspendLayout()
        Me.TableLayoutPanel36.SuspendLayout()
        Me.TableLayoutPanel37.SuspendLayout()
        CType(Me.dgvHGdata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOffline.SuspendLayout()
        Me.TableLayoutPanel81.SuspendLayout()
        Me.tpDataloggerData.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.tpAddDataloggerData.SuspendLayout()
        Me.TableLayoutPanel52.SuspendLayout()
        Me.TableLayoutPanel53.SuspendLayout()
        Me.TabControl7.SuspendLayout()
        Me.tpDatalogger_1.SuspendLayout()
        Me.TableLayoutPanel57.SuspendLayout()
        CType(Me.dgvDataloggerData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDatalogger_2.SuspendLayout()
        Me.TableLayoutPanel58.SuspendLayout()
        CType(Me.dgvOrganizedData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel56.SuspendLayout()
        Me.TableLayoutPanel51.SuspendLayout()
        Me.tpChemData.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.tpAddNewChem.SuspendLayout()
        Me.TableLayoutPanel40.SuspendLayout()
        Me.TableLayoutPanel41.SuspendLayout()
        CType(Me.dgvChemData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel80.SuspendLayout()
        Me.tpEditDelData.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.TableLayoutPanel27.SuspendLayout()
        CType(Me.dgvData2EditDel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel38.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.SplitContainer1.Panel1MinSize = 300
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 300
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 704)
        Me.SplitContainer1.SplitterDistance = 385
        Me.SplitContainer1.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel19, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel43, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btShowParams, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btShowObjects, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(385, 704)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cbMonit, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(377, 29)
        Me.TableLayoutPanel6.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Type of Monitoring:"
        '
        'cbMonit
        '
        Me.cbMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.FormattingEnabled = True
        Me.cbMonit.Location = New System.Drawing.Point(154, 4)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(219, 21)
        Me.cbMonit.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cbArea, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(377, 29)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cbArea
        '
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(154, 4)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(219, 21)
        Me.cbArea.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Area:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 78)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "CRS:"
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel19.ColumnCount = 3
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.cbAuthor, 1, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.btEditAuthor, 2, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(4, 117)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(377, 29)
        Me.TableLayoutPanel19.TabIndex = 15
        '
        'cbAuthor
        '
        Me.cbAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAuthor.FormattingEnabled = True
        Me.cbAuthor.Location = New System.Drawing.Point(154, 4)
        Me.cbAuthor.Name = "cbAuthor"
        Me.cbAuthor.Size = New System.Drawing.Size(161, 21)
        Me.cbAuthor.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Documented by:"
        '
        'btEditAuthor
        '
        Me.btEditAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditAuthor.Location = New System.Drawing.Point(322, 4)
        Me.btEditAuthor.Name = "btEditAuthor"
        Me.btEditAuthor.Size = New System.Drawing.Size(51, 21)
        Me.btEditAuthor.TabIndex = 2
        Me.btEditAuthor.Text = "..."
        Me.btEditAuthor.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel43
        '
        Me.TableLayoutPanel43.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel43.ColumnCount = 1
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.dgvValueTypes, 0, 1)
        Me.TableLayoutPanel43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel43.Location = New System.Drawing.Point(4, 153)
        Me.TableLayoutPanel43.Name = "TableLayoutPanel43"
        Me.TableLayoutPanel43.RowCount = 2
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.Size = New System.Drawing.Size(377, 144)
        Me.TableLayoutPanel43.TabIndex = 16
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 6)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(123, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Acceptable Value Types"
        '
        'dgvValueTypes
        '
        Me.dgvValueTypes.AllowUserToAddRows = False
        Me.dgvValueTypes.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvValueTypes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvValueTypes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvValueTypes.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvValueTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvValueTypes.Location = New System.Drawing.Point(4, 30)
        Me.dgvValueTypes.MultiSelect = False
        Me.dgvValueTypes.Name = "dgvValueTypes"
        Me.dgvValueTypes.ReadOnly = True
        Me.dgvValueTypes.RowHeadersWidth = 82
        Me.dgvValueTypes.Size = New System.Drawing.Size(369, 110)
        Me.dgvValueTypes.TabIndex = 1
        '
        'btShowParams
        '
        Me.btShowParams.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowParams.Location = New System.Drawing.Point(4, 304)
        Me.btShowParams.Name = "btShowParams"
        Me.btShowParams.Size = New System.Drawing.Size(377, 23)
        Me.btShowParams.TabIndex = 17
        Me.btShowParams.Text = "Show table of parameters"
        Me.btShowParams.UseVisualStyleBackColor = True
        '
        'btShowObjects
        '
        Me.btShowObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowObjects.Location = New System.Drawing.Point(4, 334)
        Me.btShowObjects.Name = "btShowObjects"
        Me.btShowObjects.Size = New System.Drawing.Size(377, 23)
        Me.btShowObjects.TabIndex = 18
        Me.btShowObjects.Text = "Show table of objects"
        Me.btShowObjects.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpEditBHs)
        Me.TabControl1.Controls.Add(Me.tpLimits)
        Me.TabControl1.Controls.Add(Me.tpData)
        Me.TabControl1.Controls.Add(Me.tpHGData)
        Me.TabControl1.Controls.Add(Me.tpDataloggerData)
        Me.TabControl1.Controls.Add(Me.tpChemData)
        Me.TabControl1.Controls.Add(Me.tpEditDelData)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(619, 704)
        Me.TabControl1.TabIndex = 0
        '
        'tpEditBHs
        '
        Me.tpEditBHs.Controls.Add(Me.TabControl2)
        Me.tpEditBHs.Location = New System.Drawing.Point(4, 22)
        Me.tpEditBHs.Name = "tpEditBHs"
        Me.tpEditBHs.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpEditBHs.Size = New System.Drawing.Size(611, 678)
        Me.tpEditBHs.TabIndex = 0
        Me.tpEditBHs.Text = "Edit boreholes"
        Me.tpEditBHs.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpAddSingle)
        Me.TabControl2.Controls.Add(Me.tpAddBatch)
        Me.TabControl2.Controls.Add(Me.tpDatalogger)
        Me.TabControl2.Controls.Add(Me.tpDelete)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(3, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(605, 672)
        Me.TabControl2.TabIndex = 1
        '
        'tpAddSingle
        '
        Me.tpAddSingle.Controls.Add(Me.TableLayoutPanel4)
        Me.tpAddSingle.Location = New System.Drawing.Point(4, 22)
        Me.tpAddSingle.Name = "tpAddSingle"
        Me.tpAddSingle.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpAddSingle.Size = New System.Drawing.Size(597, 646)
        Me.tpAddSingle.TabIndex = 0
        Me.tpAddSingle.Text = "Single"
        Me.tpAddSingle.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btCreate, 0, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel8, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel9, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel10, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel11, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel21, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel22, 0, 6)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 10
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(591, 640)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'btCreate
        '
        Me.btCreate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCreate.Location = New System.Drawing.Point(4, 276)
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(583, 27)
        Me.btCreate.TabIndex = 100
        Me.btCreate.Text = "+ Add object"
        Me.btCreate.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbName, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel5.TabIndex = 23
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 6)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Object name:"
        '
        'tbName
        '
        Me.tbName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbName.Location = New System.Drawing.Point(237, 4)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(342, 20)
        Me.tbName.TabIndex = 3
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.tbX, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(4, 38)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel7.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Longitude:"
        '
        'tbX
        '
        Me.tbX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbX.Location = New System.Drawing.Point(237, 4)
        Me.tbX.Name = "tbX"
        Me.tbX.Size = New System.Drawing.Size(342, 20)
        Me.tbX.TabIndex = 4
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.tbY, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(4, 72)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel8.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Latitude:"
        '
        'tbY
        '
        Me.tbY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbY.Location = New System.Drawing.Point(237, 4)
        Me.tbY.Name = "tbY"
        Me.tbY.Size = New System.Drawing.Size(342, 20)
        Me.tbY.TabIndex = 5
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.tbRL, 1, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(4, 106)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel9.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 6)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Reference level:"
        '
        'tbRL
        '
        Me.tbRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRL.Location = New System.Drawing.Point(237, 4)
        Me.tbRL.Name = "tbRL"
        Me.tbRL.Size = New System.Drawing.Size(342, 20)
        Me.tbRL.TabIndex = 6
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.tbDatRL, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(4, 140)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel10.TabIndex = 27
        '
        'tbDatRL
        '
        Me.tbDatRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDatRL.Location = New System.Drawing.Point(237, 4)
        Me.tbDatRL.Name = "tbDatRL"
        Me.tbDatRL.Size = New System.Drawing.Size(342, 20)
        Me.tbDatRL.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Date:"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.tbDesc, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(4, 242)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel11.TabIndex = 28
        '
        'tbDesc
        '
        Me.tbDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDesc.Location = New System.Drawing.Point(237, 4)
        Me.tbDesc.Name = "tbDesc"
        Me.tbDesc.Size = New System.Drawing.Size(342, 20)
        Me.tbDesc.TabIndex = 91
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 6)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
