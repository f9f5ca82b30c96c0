Partial Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fGTMGeolDok))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiReload = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiViewPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslKec = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvImages = New System.Windows.Forms.DataGridView()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbFaceNum = New System.Windows.Forms.TextBox()
        Me.tbTechCl = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiBTXNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBlockNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbMPFace = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbTunnelMouth = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbMPBTX = New System.Windows.Forms.TextBox()
        Me.tbStrokeLen = New System.Windows.Forms.TextBox()
        Me.cbTunnelTube = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbSheetNum = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbStope = New System.Windows.Forms.ComboBox()
        Me.btEditTube = New System.Windows.Forms.Button()
        Me.btEditMouth = New System.Windows.Forms.Button()
        Me.btEditStope = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btEditAuthor = New System.Windows.Forms.Button()
        Me.cbAuthor = New System.Windows.Forms.ComboBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.tbGeolClass = New System.Windows.Forms.TextBox()
        Me.dtpDateTime = New System.Windows.Forms.DateTimePicker()
        Me.btEditObj = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rtbGeolDesc = New System.Windows.Forms.RichTextBox()
        Me.rtbComments = New System.Windows.Forms.RichTextBox()
        Me.tpDiscont = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvDiskont = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.tbSchmidt = New System.Windows.Forms.TextBox()
        Me.tbOverbreak = New System.Windows.Forms.TextBox()
        Me.tbFreeLen = New System.Windows.Forms.TextBox()
        Me.tbThickHangWall = New System.Windows.Forms.TextBox()
        Me.cbStability = New System.Windows.Forms.ComboBox()
        Me.chbOverbreak = New System.Windows.Forms.CheckBox()
        Me.tpSurvey = New System.Windows.Forms.TabPage()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.btCalcThickness = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.pbAzimut = New System.Windows.Forms.PictureBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.tbAzimuth = New System.Windows.Forms.TextBox()
        Me.tbAvgDistance = New System.Windows.Forms.TextBox()
        Me.tbSurveyProfileID = New System.Windows.Forms.TextBox()
        Me.tbTunnelmeter = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.tbZ = New System.Windows.Forms.TextBox()
        Me.tbY = New System.Windows.Forms.TextBox()
        Me.tbX = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tpBlasting = New System.Windows.Forms.TabPage()
        Me.gbOutflow = New System.Windows.Forms.GroupBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.tbOutflow = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.gbBlasting = New System.Windows.Forms.GroupBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.tbMaxWeightExpl = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.dtpBlast = New System.Windows.Forms.DateTimePicker()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.tbNumBlast = New System.Windows.Forms.TextBox()
        Me.tpR1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvR1 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbR1_rating = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tpR2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tbR2_rating = New System.Windows.Forms.TextBox()
        Me.dgvR2 = New System.Windows.Forms.DataGridView()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.tpR3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.tbR3_rating = New System.Windows.Forms.TextBox()
        Me.dgvR3 = New System.Windows.Forms.DataGridView()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tpR4_disc = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tbR4_rating_disc = New System.Windows.Forms.TextBox()
        Me.dgvR4_disc = New System.Windows.Forms.DataGridView()
        Me.tpR4_sep = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.tbR4_rating_sep = New System.Windows.Forms.TextBox()
        Me.dgvR4_sep = New System.Windows.Forms.DataGridView()
        Me.tpR4_roug = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tbR4_rating_roug = New System.Windows.Forms.TextBox()
        Me.dgvR4_roug = New System.Windows.Forms.DataGridView()
        Me.tpR4_inf = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.tbR4_rating_inf = New System.Windows.Forms.TextBox()
        Me.dgvR4_inf = New System.Windows.Forms.DataGridView()
        Me.tpR4_wea = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tbR4_rating_wea = New System.Windows.Forms.TextBox()
        Me.dgvR4_wea = New System.Windows.Forms.DataGridView()
        Me.tpR5 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tbR5_rating = New System.Windows.Forms.TextBox()
        Me.dgvR5 = New System.Windows.Forms.DataGridView()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tpR6 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tbR6_rating = New System.Windows.Forms.TextBox()
        Me.dgvR6 = New System.Windows.Forms.DataGridView()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpRMR = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvRMR = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblRMRsys = New System.Windows.Forms.Label()
        Me.lblRMRbas = New System.Windows.Forms.Label()
        Me.lblGSI = New System.Windows.Forms.Label()
        Me.tpClass = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblClass = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btSearch = New System.Windows.Forms.ToolStripButton()
        Me.btReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btAddSketch = New System.Windows.Forms.ToolStripButton()
        Me.btAddPhoto = New System.Windows.Forms.ToolStripButton()
        Me.btCheck = New System.Windows.Forms.ToolStripButton()
        Me.btSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btOpenXML = New System.Windows.Forms.ToolStripButton()
        Me.btSaveXML = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btClose = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiInsertRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopySelectedRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPasteCopiedRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ttBTXvsBlock = New System.Windows.Forms.ToolTip(Me.components)
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.tpDiscont.SuspendLayout()
        Me.TableLayoutPanel30.SuspendLayout()
        CType(Me.dgvDiskont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.tpSurvey.SuspendLayout()
        CType(Me.pbAzimut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBlasting.SuspendLayout()
        Me.gbOutflow.SuspendLayout()
        Me.gbBlasting.SuspendLayout()
        Me.tpR1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.dgvR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.tpR2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        CType(Me.dgvR2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR3.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        CType(Me.dgvR3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR4_disc.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        CType(Me.dgvR4_disc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR4_sep.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        CType(Me.dgvR4_sep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR4_roug.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        CType(Me.dgvR4_roug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR4_inf.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        CType(Me.dgvR4_inf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR4_wea.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        CType(Me.dgvR4_wea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR5.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        CType(Me.dgvR5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpR6.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        CType(Me.dgvR6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tpRMR.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        CType(Me.dgvRMR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel27.SuspendLayout()
        Me.tpClass.SuspendLayout()
        Me.TableLayoutPanel29.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(418, 484)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiReload, Me.tsmiDelete, Me.tsmiDownload, Me.tsmiViewPDF})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(129, 92)
        '
        'tsmiReload
        '
        Me.tsmiReload.Name = "tsmiReload"
        Me.tsmiReload.Size = New System.Drawing.Size(128, 22)
        Me.tsmiReload.Text = "Reload"
        Me.tsmiReload.Visible = False
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(128, 22)
        Me.tsmiDelete.Text = "Delete"
        '
        'tsmiDownload
        '
        Me.tsmiDownload.Name = "tsmiDownload"
        Me.tsmiDownload.Size = New System.Drawing.Size(128, 22)
        Me.tsmiDownload.Text = "Download"
        '
        'tsmiViewPDF
        '
        Me.tsmiViewPDF.Name = "tsmiViewPDF"
        Me.tsmiViewPDF.Size = New System.Drawing.Size(128, 22)
        Me.tsmiViewPDF.Text = "View PDF"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslKec, Me.pBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 707)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslKec
        '
        Me.tsslKec.Name = "tsslKec"
        Me.tsslKec.Size = New System.Drawing.Size(428, 17)
        Me.tsslKec.Spring = True
        Me.tsslKec.Text = "Ready..."
        Me.tsslKec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pBar
        '
        Me.pBar.AutoSize = False
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(563, 16)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 426
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer1.Panel2MinSize = 250
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 682)
        Me.SplitContainer1.SplitterDistance = 426
        Me.SplitContainer1.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dgvImages, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label57, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(426, 682)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(418, 484)
        Me.Panel1.TabIndex = 2
        '
        'dgvImages
        '
        Me.dgvImages.AllowDrop = True
        Me.dgvImages.AllowUserToAddRows = False
        Me.dgvImages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImages.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvImages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvImages.Location = New System.Drawing.Point(4, 520)
        Me.dgvImages.MultiSelect = False
        Me.dgvImages.Name = "dgvImages"
        Me.dgvImages.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvImages.Size = New System.Drawing.Size(418, 158)
        Me.dgvImages.TabIndex = 5
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(6, 6)
        Me.Label57.Margin = New System.Windows.Forms.Padding(5)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(45, 13)
        Me.Label57.TabIndex = 6
        Me.Label57.Text = "Label57"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl2, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(578, 682)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.TabControl1.Controls.Add(Me.tpGeneral)
        Me.TabControl1.Controls.Add(Me.tpDiscont)
        Me.TabControl1.Controls.Add(Me.tpSurvey)
        Me.TabControl1.Controls.Add(Me.tpBlasting)
        Me.TabControl1.Controls.Add(Me.tpR1)
        Me.TabControl1.Controls.Add(Me.tpR2)
        Me.TabControl1.Controls.Add(Me.tpR3)
        Me.TabControl1.Controls.Add(Me.tpR4_disc)
        Me.TabControl1.Controls.Add(Me.tpR4_sep)
        Me.TabControl1.Controls.Add(Me.tpR4_roug)
        Me.TabControl1.Controls.Add(Me.tpR4_inf)
        Me.TabControl1.Controls.Add(Me.tpR4_wea)
        Me.TabControl1.Controls.Add(Me.tpR5)
        Me.TabControl1.Controls.Add(Me.tpR6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(4, 64)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(570, 402)
        Me.TabControl1.TabIndex = 4
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopy, Me.tsmiCopyHead, Me.tsmiCopyNoHead, Me.tsmiPaste})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(191, 114)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Size = New System.Drawing.Size(190, 22)
        Me.tsmiSelectAll.Text = "Select all"
        '
        'tsmiCopy
        '
        Me.tsmiCopy.Name = "tsmiCopy"
        Me.tsmiCopy.Size = New System.Drawing.Size(190, 22)
        Me.tsmiCopy.Text = "Copy"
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
        'tsmiPaste
        '
        Me.tsmiPaste.Name = "tsmiPaste"
        Me.tsmiPaste.Size = New System.Drawing.Size(190, 22)
        Me.tsmiPaste.Text = "Paste"
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.TableLayoutPanel4)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(562, 376)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General info"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.rtbGeolDesc, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.rtbComments, 0, 4)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 218.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.tbFaceNum, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tbTechCl, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tbMPFace, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cbTunnelMouth, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.tbMPBTX, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tbStrokeLen, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cbTunnelTube, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.tbSheetNum, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cbStope, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.btEditTube, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.btEditMouth, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.btEditStope, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label20, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.btEditAuthor, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.cbAuthor, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label64, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.tbGeolClass, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.dtpDateTime, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.btEditObj, 3, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 8
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(544, 208)
        Me.TableLayoutPanel3.TabIndex = 23
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 135)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Stope:"
        '
        'tbFaceNum
        '
        Me.tbFaceNum.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbFaceNum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbFaceNum.Location = New System.Drawing.Point(139, 3)
        Me.tbFaceNum.Name = "tbFaceNum"
        Me.tbFaceNum.Size = New System.Drawing.Size(130, 20)
        Me.tbFaceNum.TabIndex = 6
        '
        'tbTechCl
        '
        Me.tbTechCl.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbTechCl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbTechCl.Location = New System.Drawing.Point(139, 55)
        Me.tbTechCl.Name = "tbTechCl"
        Me.tbTechCl.Size = New System.Drawing.Size(130, 20)
        Me.tbTechCl.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Azure
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.ContextMenuStrip = Me.ContextMenuStrip4
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(130, 20)
        Me.Panel2.TabIndex = 7
        Me.ttBTXvsBlock.SetToolTip(Me.Panel2, "BlaBla")
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiBTXNumber, Me.tsmiBlockNumber})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(149, 48)
        '
        'tsmiBTXNumber
        '
        Me.tsmiBTXNumber.Checked = True
        Me.tsmiBTXNumber.CheckOnClick = True
        Me.tsmiBTXNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiBTXNumber.Name = "tsmiBTXNumber"
        Me.tsmiBTXNumber.Size = New System.Drawing.Size(148, 22)
        Me.tsmiBTXNumber.Text = "BTX number"
        '
        'tsmiBlockNumber
        '
        Me.tsmiBlockNumber.Name = "tsmiBlockNumber"
        Me.tsmiBlockNumber.Size = New System.Drawing.Size(148, 22)
        Me.tsmiBlockNumber.Text = "Block number"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ContextMenuStrip = Me.ContextMenuStrip4
        Me.Label2.Location = New System.Drawing.Point(1, 2)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Face number:"
        '
        'tbMPFace
        '
        Me.tbMPFace.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbMPFace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMPFace.Location = New System.Drawing.Point(139, 29)
        Me.tbMPFace.Name = "tbMPFace"
        Me.tbMPFace.Size = New System.Drawing.Size(130, 20)
        Me.tbMPFace.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 57)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Technological class:"
        '
        'cbTunnelMouth
        '
        Me.cbTunnelMouth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbTunnelMouth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelMouth.FormattingEnabled = True
        Me.cbTunnelMouth.Location = New System.Drawing.Point(139, 107)
        Me.cbTunnelMouth.Name = "cbTunnelMouth"
        Me.cbTunnelMouth.Size = New System.Drawing.Size(130, 21)
        Me.cbTunnelMouth.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(277, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "BTX Metric Point:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 31)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Face Metric Point:"
        '
        'tbMPBTX
        '
        Me.tbMPBTX.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbMPBTX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMPBTX.Location = New System.Drawing.Point(411, 3)
        Me.tbMPBTX.Name = "tbMPBTX"
        Me.tbMPBTX.Size = New System.Drawing.Size(130, 20)
        Me.tbMPBTX.TabIndex = 7
        '
        'tbStrokeLen
        '
        Me.tbStrokeLen.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbStrokeLen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbStrokeLen.Location = New System.Drawing.Point(411, 29)
        Me.tbStrokeLen.Name = "tbStrokeLen"
        Me.tbStrokeLen.Size = New System.Drawing.Size(130, 20)
        Me.tbStrokeLen.TabIndex = 9
        '
        'cbTunnelTube
        '
        Me.cbTunnelTube.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbTunnelTube.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelTube.FormattingEnabled = True
        Me.cbTunnelTube.Location = New System.Drawing.Point(139, 81)
        Me.cbTunnelTube.Name = "cbTunnelTube"
        Me.cbTunnelTube.Size = New System.Drawing.Size(130, 21)
        Me.cbTunnelTube.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 83)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Tunnel tube:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(277, 57)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Doc. sheet num:"
        '
        'tbSheetNum
        '
        Me.tbSheetNum.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbSheetNum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSheetNum.Location = New System.Drawing.Point(411, 55)
        Me.tbSheetNum.Name = "tbSheetNum"
        Me.tbSheetNum.Size = New System.Drawing.Size(130, 20)
        Me.tbSheetNum.TabIndex = 11
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(277, 31)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(73, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Stroke length:"
        '
        'cbStope
        '
        Me.cbStope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbStope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStope.FormattingEnabled = True
        Me.cbStope.Location = New System.Drawing.Point(139, 133)
        Me.cbStope.Name = "cbStope"
        Me.cbStope.Size = New System.Drawing.Size(130, 21)
        Me.cbStope.TabIndex = 16
        '
        'btEditTube
        '
        Me.btEditTube.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditTube.Location = New System.Drawing.Point(275, 81)
        Me.btEditTube.Name = "btEditTube"
        Me.btEditTube.Size = New System.Drawing.Size(130, 20)
        Me.btEditTube.TabIndex = 13
        Me.btEditTube.Text = "Edit..."
        Me.btEditTube.UseVisualStyleBackColor = True
        '
        'btEditMouth
        '
        Me.btEditMouth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditMouth.Location = New System.Drawing.Point(275, 107)
        Me.btEditMouth.Name = "btEditMouth"
        Me.btEditMouth.Size = New System.Drawing.Size(130, 20)
        Me.btEditMouth.TabIndex = 15
        Me.btEditMouth.Text = "Edit..."
        Me.btEditMouth.UseVisualStyleBackColor = True
        '
        'btEditStope
        '
        Me.btEditStope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditStope.Location = New System.Drawing.Point(275, 133)
        Me.btEditStope.Name = "btEditStope"
        Me.btEditStope.Size = New System.Drawing.Size(130, 20)
        Me.btEditStope.TabIndex = 17
        Me.btEditStope.Text = "Edit..."
        Me.btEditStope.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 109)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Tunnel mouth:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 187)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Date:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 161)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 13)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Documented by:"
        '
        'btEditAuthor
        '
        Me.btEditAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditAuthor.Location = New System.Drawing.Point(275, 159)
        Me.btEditAuthor.Name = "btEditAuthor"
        Me.btEditAuthor.Size = New System.Drawing.Size(130, 20)
        Me.btEditAuthor.TabIndex = 19
        Me.btEditAuthor.Text = "Edit..."
        Me.btEditAuthor.UseVisualStyleBackColor = True
        '
        'cbAuthor
        '
        Me.cbAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAuthor.FormattingEnabled = True
        Me.cbAuthor.Location = New System.Drawing.Point(139, 159)
        Me.cbAuthor.Name = "cbAuthor"
        Me.cbAuthor.Size = New System.Drawing.Size(130, 21)
        Me.cbAuthor.TabIndex = 18
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(277, 187)
        Me.Label64.Margin = New System.Windows.Forms.Padding(5)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(123, 13)
        Me.Label64.TabIndex = 22
        Me.Label64.Text = "Geological classification:"
        '
        'tbGeolClass
        '
        Me.tbGeolClass.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbGeolClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbGeolClass.Location = New System.Drawing.Point(411, 185)
        Me.tbGeolClass.Name = "tbGeolClass"
        Me.tbGeolClass.Size = New System.Drawing.Size(130, 20)
        Me.tbGeolClass.TabIndex = 23
        '
        'dtpDateTime
        '
        Me.dtpDateTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTime.Location = New System.Drawing.Point(139, 185)
        Me.dtpDateTime.Name = "dtpDateTime"
        Me.dtpDateTime.Size = New System.Drawing.Size(130, 20)
        Me.dtpDateTime.TabIndex = 24
        '
        'btEditObj
        '
        Me.btEditObj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditObj.Enabled = False
        Me.btEditObj.Location = New System.Drawing.Point(411, 81)
        Me.btEditObj.Name = "btEditObj"
        Me.btEditObj.Size = New System.Drawing.Size(130, 20)
        Me.btEditObj.TabIndex = 25
        Me.btEditObj.Text = "Edit object..."
        Me.btEditObj.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 225)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(182, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Description of geological composition"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 300)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Comments / Recommendations"
        '
        'rtbGeolDesc
        '
        Me.rtbGeolDesc.ContextMenuStrip = Me.ContextMenuStrip3
        Me.rtbGeolDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbGeolDesc.Location = New System.Drawing.Point(4, 248)
        Me.rtbGeolDesc.Name = "rtbGeolDesc"
        Me.rtbGeolDesc.Size = New System.Drawing.Size(548, 43)
        Me.rtbGeolDesc.TabIndex = 21
        Me.rtbGeolDesc.Text = ""
        '
        'rtbComments
        '
        Me.rtbComments.ContextMenuStrip = Me.ContextMenuStrip3
        Me.rtbComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbComments.Location = New System.Drawing.Point(4, 323)
        Me.rtbComments.Name = "rtbComments"
        Me.rtbComments.Size = New System.Drawing.Size(548, 43)
        Me.rtbComments.TabIndex = 22
        Me.rtbComments.Text = ""
        '
        'tpDiscont
        '
        Me.tpDiscont.Controls.Add(Me.TableLayoutPanel30)
        Me.tpDiscont.Location = New System.Drawing.Point(4, 22)
        Me.tpDiscont.Name = "tpDiscont"
        Me.tpDiscont.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDiscont.Size = New System.Drawing.Size(562, 376)
        Me.tpDiscont.TabIndex = 12
        Me.tpDiscont.Text = "Discontinuities"
        Me.tpDiscont.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.ColumnCount = 1
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.dgvDiskont, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.TableLayoutPanel8, 0, 1)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.RowCount = 2
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 77.1978!))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.8022!))
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel30.TabIndex = 1
        '
        'dgvDiskont
        '
        Me.dgvDiskont.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDiskont.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvDiskont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDiskont.Location = New System.Drawing.Point(3, 3)
        Me.dgvDiskont.Name = "dgvDiskont"
        Me.dgvDiskont.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDiskont.Size = New System.Drawing.Size(550, 279)
        Me.dgvDiskont.TabIndex = 0
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 4
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label58, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.Label60, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label61, 2, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.tbSchmidt, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.tbOverbreak, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.tbFreeLen, 3, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.tbThickHangWall, 3, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.cbStability, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.chbOverbreak, 0, 2)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 288)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(550, 79)
        Me.TableLayoutPanel8.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(5, 5)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Stability"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(5, 31)
        Me.Label58.Margin = New System.Windows.Forms.Padding(5)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(45, 13)
        Me.Label58.TabIndex = 1
        Me.Label58.Text = "Schmidt"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(307, 5)
        Me.Label60.Margin = New System.Windows.Forms.Padding(5)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(77, 13)
        Me.Label60.TabIndex = 3
        Me.Label60.Text = "Free length (m)"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(307, 31)
        Me.Label61.Margin = New System.Windows.Forms.Padding(5)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(147, 13)
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "Thickness of hanging wall (m)"
        '
        'tbSchmidt
        '
        Me.tbSchmidt.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbSchmidt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSchmidt.Location = New System.Drawing.Point(184, 29)
        Me.tbSchmidt.Name = "tbSchmidt"
        Me.tbSchmidt.Size = New System.Drawing.Size(115, 20)
        Me.tbSchmidt.TabIndex = 6
        '
        'tbOverbreak
        '
        Me.tbOverbreak.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbOverbreak.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOverbreak.Location = New System.Drawing.Point(184, 55)
        Me.tbOverbreak.Name = "tbOverbreak"
        Me.tbOverbreak.Size = New System.Drawing.Size(115, 20)
        Me.tbOverbreak.TabIndex = 7
        '
        'tbFreeLen
        '
        Me.tbFreeLen.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbFreeLen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbFreeLen.Location = New System.Drawing.Point(470, 3)
        Me.tbFreeLen.Name = "tbFreeLen"
        Me.tbFreeLen.Size = New System.Drawing.Size(77, 20)
        Me.tbFreeLen.TabIndex = 8
        '
        'tbThickHangWall
        '
        Me.tbThickHangWall.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbThickHangWall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbThickHangWall.Location = New System.Drawing.Point(470, 29)
        Me.tbThickHangWall.Name = "tbThickHangWall"
        Me.tbThickHangWall.Size = New System.Drawing.Size(77, 20)
        Me.tbThickHangWall.TabIndex = 9
        '
        'cbStability
        '
        Me.cbStability.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbStability.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStability.FormattingEnabled = True
        Me.cbStability.Location = New System.Drawing.Point(184, 3)
        Me.cbStability.Name = "cbStability"
        Me.cbStability.Size = New System.Drawing.Size(115, 21)
        Me.cbStability.TabIndex = 10
        '
        'chbOverbreak
        '
        Me.chbOverbreak.AutoSize = True
        Me.chbOverbreak.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chbOverbreak.Location = New System.Drawing.Point(5, 57)
        Me.chbOverbreak.Margin = New System.Windows.Forms.Padding(5)
        Me.chbOverbreak.Name = "chbOverbreak"
        Me.chbOverbreak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbOverbreak.Size = New System.Drawing.Size(99, 17)
        Me.chbOverbreak.TabIndex = 11
        Me.chbOverbreak.Text = "Overbreak (m3)"
        Me.chbOverbreak.UseVisualStyleBackColor = True
        '
        'tpSurvey
        '
        Me.tpSurvey.Controls.Add(Me.LinkLabel1)
        Me.tpSurvey.Controls.Add(Me.Label63)
        Me.tpSurvey.Controls.Add(Me.btCalcThickness)
        Me.tpSurvey.Controls.Add(Me.Label62)
        Me.tpSurvey.Controls.Add(Me.pbAzimut)
        Me.tpSurvey.Controls.Add(Me.Label56)
        Me.tpSurvey.Controls.Add(Me.Label55)
        Me.tpSurvey.Controls.Add(Me.Label54)
        Me.tpSurvey.Controls.Add(Me.Label53)
        Me.tpSurvey.Controls.Add(Me.Label52)
        Me.tpSurvey.Controls.Add(Me.Label51)
        Me.tpSurvey.Controls.Add(Me.tbAzimuth)
        Me.tpSurvey.Controls.Add(Me.tbAvgDistance)
        Me.tpSurvey.Controls.Add(Me.tbSurveyProfileID)
        Me.tpSurvey.Controls.Add(Me.tbTunnelmeter)
        Me.tpSurvey.Controls.Add(Me.Label50)
        Me.tpSurvey.Controls.Add(Me.Label49)
        Me.tpSurvey.Controls.Add(Me.Label48)
        Me.tpSurvey.Controls.Add(Me.Label47)
        Me.tpSurvey.Controls.Add(Me.tbZ)
        Me.tpSurvey.Controls.Add(Me.tbY)
        Me.tpSurvey.Controls.Add(Me.tbX)
        Me.tpSurvey.Controls.Add(Me.Label18)
        Me.tpSurvey.Controls.Add(Me.Label17)
        Me.tpSurvey.Controls.Add(Me.Label16)
        Me.tpSurvey.Location = New System.Drawing.Point(4, 22)
        Me.tpSurvey.Name = "tpSurvey"
        Me.tpSurvey.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSurvey.Size = New System.Drawing.Size(562, 376)
        Me.tpSurvey.TabIndex = 1
        Me.tpSurvey.Text = "Survey info"
        Me.tpSurvey.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(260, 247)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(59, 13)
        Me.LinkLabel1.TabIndex = 24
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(212, 247)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(30, 13)
        Me.Label63.TabIndex = 23
        Me.Label63.Text = "---- m"
        '
        'btCalcThickness
        '
        Me.btCalcThickness.Location = New System.Drawing.Point(19, 242)
        Me.btCalcThickness.Name = "btCalcThickness"
        Me.btCalcThickness.Size = New System.Drawing.Size(143, 23)
        Me.btCalcThickness.TabIndex = 22
        Me.btCalcThickness.Text = "Calculate thickness"
        Me.btCalcThickness.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(16, 213)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(45, 13)
        Me.Label62.TabIndex = 21
        Me.Label62.Text = "Label62"
        '
        'pbAzimut
        '
        Me.pbAzimut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAzimut.Location = New System.Drawing.Point(298, 95)
        Me.pbAzimut.Name = "pbAzimut"
        Me.pbAzimut.Size = New System.Drawing.Size(100, 100)
        Me.pbAzimut.TabIndex = 20
        Me.pbAzimut.TabStop = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(248, 174)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(11, 13)
        Me.Label56.TabIndex = 19
        Me.Label56.Text = "°"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(248, 148)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(15, 13)
        Me.Label55.TabIndex = 18
        Me.Label55.Text = "m"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(248, 18)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(102, 13)
        Me.Label54.TabIndex = 17
        Me.Label54.Text = "m (eg. -404470,214)"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(248, 44)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(108, 13)
        Me.Label53.TabIndex = 16
        Me.Label53.Text = "m (eg. -1188142,547)"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(248, 70)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(15, 13)
        Me.Label52.TabIndex = 15
        Me.Label52.Text = "m"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(248, 96)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(15, 13)
        Me.Label51.TabIndex = 14
        Me.Label51.Text = "m"
        '
        'tbAzimuth
        '
        Me.tbAzimuth.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbAzimuth.Location = New System.Drawing.Point(142, 171)
        Me.tbAzimuth.Name = "tbAzimuth"
        Me.tbAzimuth.Size = New System.Drawing.Size(100, 20)
        Me.tbAzimuth.TabIndex = 13
        '
        'tbAvgDistance
        '
        Me.tbAvgDistance.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbAvgDistance.Location = New System.Drawing.Point(142, 145)
        Me.tbAvgDistance.Name = "tbAvgDistance"
        Me.tbAvgDistance.Size = New System.Drawing.Size(100, 20)
        Me.tbAvgDistance.TabIndex = 12
        '
        'tbSurveyProfileID
        '
        Me.tbSurveyProfileID.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbSurveyProfileID.Location = New System.Drawing.Point(142, 119)
        Me.tbSurveyProfileID.Name = "tbSurveyProfileID"
        Me.tbSurveyProfileID.Size = New System.Drawing.Size(100, 20)
        Me.tbSurveyProfileID.TabIndex = 11
        '
        'tbTunnelmeter
        '
        Me.tbTunnelmeter.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbTunnelmeter.Location = New System.Drawing.Point(142, 93)
        Me.tbTunnelmeter.Name = "tbTunnelmeter"
        Me.tbTunnelmeter.Size = New System.Drawing.Size(100, 20)
        Me.tbTunnelmeter.TabIndex = 10
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(16, 174)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(102, 13)
        Me.Label50.TabIndex = 9
        Me.Label50.Text = "Excavation azimuth:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(16, 148)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(93, 13)
        Me.Label49.TabIndex = 8
        Me.Label49.Text = "Average distance:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(16, 122)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 13)
        Me.Label48.TabIndex = 7
        Me.Label48.Text = "Profile ID:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(16, 96)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(69, 13)
        Me.Label47.TabIndex = 6
        Me.Label47.Text = "Tunnelmeter:"
        '
        'tbZ
        '
        Me.tbZ.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbZ.Location = New System.Drawing.Point(142, 67)
        Me.tbZ.Name = "tbZ"
        Me.tbZ.Size = New System.Drawing.Size(100, 20)
        Me.tbZ.TabIndex = 5
        '
        'tbY
        '
        Me.tbY.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbY.Location = New System.Drawing.Point(142, 41)
        Me.tbY.Name = "tbY"
        Me.tbY.Size = New System.Drawing.Size(100, 20)
        Me.tbY.TabIndex = 4
        '
        'tbX
        '
        Me.tbX.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbX.Location = New System.Drawing.Point(142, 15)
        Me.tbX.Name = "tbX"
        Me.tbX.Size = New System.Drawing.Size(100, 20)
        Me.tbX.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(17, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Z:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 44)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(17, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Y:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(17, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "X:"
        '
        'tpBlasting
        '
        Me.tpBlasting.Controls.Add(Me.gbOutflow)
        Me.tpBlasting.Controls.Add(Me.gbBlasting)
        Me.tpBlasting.Location = New System.Drawing.Point(4, 22)
        Me.tpBlasting.Name = "tpBlasting"
        Me.tpBlasting.Size = New System.Drawing.Size(562, 376)
        Me.tpBlasting.TabIndex = 13
        Me.tpBlasting.Text = "Blasting/Outflows"
        Me.tpBlasting.UseVisualStyleBackColor = True
        '
        'gbOutflow
        '
        Me.gbOutflow.Controls.Add(Me.Label70)
        Me.gbOutflow.Controls.Add(Me.Label69)
        Me.gbOutflow.Controls.Add(Me.tbOutflow)
        Me.gbOutflow.Controls.Add(Me.Label68)
        Me.gbOutflow.Location = New System.Drawing.Point(16, 147)
        Me.gbOutflow.Name = "gbOutflow"
        Me.gbOutflow.Size = New System.Drawing.Size(421, 100)
        Me.gbOutflow.TabIndex = 7
        Me.gbOutflow.TabStop = False
        Me.gbOutflow.Text = "Outflow"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label70.Location = New System.Drawing.Point(17, 76)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(219, 13)
        Me.Label70.TabIndex = 3
        Me.Label70.Text = "** The minimum recordable value is 0.1 l/min."
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label69.Location = New System.Drawing.Point(17, 63)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(215, 13)
        Me.Label69.TabIndex = 2
        Me.Label69.Text = "* If the value is not filled, 0 l/min is assumed."
        '
        'tbOutflow
        '
        Me.tbOutflow.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbOutflow.Location = New System.Drawing.Point(304, 26)
        Me.tbOutflow.Name = "tbOutflow"
        Me.tbOutflow.Size = New System.Drawing.Size(100, 20)
        Me.tbOutflow.TabIndex = 1
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(17, 29)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(165, 13)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Total documented outflow (l/min):"
        '
        'gbBlasting
        '
        Me.gbBlasting.Controls.Add(Me.Label65)
        Me.gbBlasting.Controls.Add(Me.tbMaxWeightExpl)
        Me.gbBlasting.Controls.Add(Me.Label66)
        Me.gbBlasting.Controls.Add(Me.dtpBlast)
        Me.gbBlasting.Controls.Add(Me.Label67)
        Me.gbBlasting.Controls.Add(Me.tbNumBlast)
        Me.gbBlasting.Location = New System.Drawing.Point(16, 13)
        Me.gbBlasting.Name = "gbBlasting"
        Me.gbBlasting.Size = New System.Drawing.Size(421, 112)
        Me.gbBlasting.TabIndex = 6
        Me.gbBlasting.TabStop = False
        Me.gbBlasting.Text = "Blasting"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(17, 27)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(98, 13)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "Number of blasting:"
        '
        'tbMaxWeightExpl
        '
        Me.tbMaxWeightExpl.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbMaxWeightExpl.Location = New System.Drawing.Point(304, 76)
        Me.tbMaxWeightExpl.Name = "tbMaxWeightExpl"
        Me.tbMaxWeightExpl.Size = New System.Drawing.Size(100, 20)
        Me.tbMaxWeightExpl.TabIndex = 5
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(17, 53)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(114, 13)
        Me.Label66.TabIndex = 1
        Me.Label66.Text = "Blasting date and time:"
        '
        'dtpBlast
        '
        Me.dtpBlast.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBlast.Location = New System.Drawing.Point(204, 50)
        Me.dtpBlast.Name = "dtpBlast"
        Me.dtpBlast.Size = New System.Drawing.Size(200, 20)
        Me.dtpBlast.TabIndex = 4
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(17, 79)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(221, 13)
        Me.Label67.TabIndex = 2
        Me.Label67.Text = "Maximum weight of explosives per time stage:"
        '
        'tbNumBlast
        '
        Me.tbNumBlast.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbNumBlast.Location = New System.Drawing.Point(304, 24)
        Me.tbNumBlast.Name = "tbNumBlast"
        Me.tbNumBlast.Size = New System.Drawing.Size(100, 20)
        Me.tbNumBlast.TabIndex = 3
        '
        'tpR1
        '
        Me.tpR1.Controls.Add(Me.TableLayoutPanel6)
        Me.tpR1.Location = New System.Drawing.Point(4, 22)
        Me.tpR1.Name = "tpR1"
        Me.tpR1.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR1.Size = New System.Drawing.Size(562, 376)
        Me.tpR1.TabIndex = 2
        Me.tpR1.Text = "R1"
        Me.tpR1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.dgvR1, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label21, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label36, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'dgvR1
        '
        Me.dgvR1.AllowUserToAddRows = False
        Me.dgvR1.AllowUserToDeleteRows = False
        Me.dgvR1.AllowUserToResizeRows = False
        Me.dgvR1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR1.Location = New System.Drawing.Point(3, 62)
        Me.dgvR1.Name = "dgvR1"
        Me.dgvR1.Size = New System.Drawing.Size(550, 265)
        Me.dgvR1.TabIndex = 0
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.tbR1_rating, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 5)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Rating:"
        '
        'tbR1_rating
        '
        Me.tbR1_rating.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR1_rating.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR1_rating.Location = New System.Drawing.Point(91, 3)
        Me.tbR1_rating.Name = "tbR1_rating"
        Me.tbR1_rating.Size = New System.Drawing.Size(456, 20)
        Me.tbR1_rating.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(5, 335)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(45, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Label21"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label36.Location = New System.Drawing.Point(5, 5)
        Me.Label36.Margin = New System.Windows.Forms.Padding(5)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(52, 13)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Label36"
        '
        'tpR2
        '
        Me.tpR2.Controls.Add(Me.TableLayoutPanel9)
        Me.tpR2.Location = New System.Drawing.Point(4, 22)
        Me.tpR2.Name = "tpR2"
        Me.tpR2.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR2.Size = New System.Drawing.Size(562, 376)
        Me.tpR2.TabIndex = 3
        Me.tpR2.Text = "R2"
        Me.tpR2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel10, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.dgvR2, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Label24, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.Label37, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 4
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.tbR2_rating, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(5, 5)
        Me.Label23.Margin = New System.Windows.Forms.Padding(5)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Rating:"
        '
        'tbR2_rating
        '
        Me.tbR2_rating.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR2_rating.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR2_rating.Location = New System.Drawing.Point(91, 3)
        Me.tbR2_rating.Name = "tbR2_rating"
        Me.tbR2_rating.Size = New System.Drawing.Size(456, 20)
        Me.tbR2_rating.TabIndex = 1
        '
        'dgvR2
        '
        Me.dgvR2.AllowUserToAddRows = False
        Me.dgvR2.AllowUserToDeleteRows = False
        Me.dgvR2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR2.Location = New System.Drawing.Point(3, 62)
        Me.dgvR2.Name = "dgvR2"
        Me.dgvR2.Size = New System.Drawing.Size(550, 265)
        Me.dgvR2.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(5, 335)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 13)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Label24"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label37.Location = New System.Drawing.Point(5, 5)
        Me.Label37.Margin = New System.Windows.Forms.Padding(5)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(52, 13)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "Label37"
        '
        'tpR3
        '
        Me.tpR3.Controls.Add(Me.TableLayoutPanel11)
        Me.tpR3.Location = New System.Drawing.Point(4, 22)
        Me.tpR3.Name = "tpR3"
        Me.tpR3.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR3.Size = New System.Drawing.Size(562, 376)
        Me.tpR3.TabIndex = 4
        Me.tpR3.Text = "R3"
        Me.tpR3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel12, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.dgvR3, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.Label38, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 4
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel11.TabIndex = 0
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.tbR3_rating, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel12.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(5, 5)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Rating:"
        '
        'tbR3_rating
        '
        Me.tbR3_rating.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR3_rating.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR3_rating.Location = New System.Drawing.Point(91, 3)
        Me.tbR3_rating.Name = "tbR3_rating"
        Me.tbR3_rating.Size = New System.Drawing.Size(456, 20)
        Me.tbR3_rating.TabIndex = 1
        '
        'dgvR3
        '
        Me.dgvR3.AllowUserToAddRows = False
        Me.dgvR3.AllowUserToDeleteRows = False
        Me.dgvR3.AllowUserToResizeRows = False
        Me.dgvR3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR3.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR3.Location = New System.Drawing.Point(3, 62)
        Me.dgvR3.Name = "dgvR3"
        Me.dgvR3.Size = New System.Drawing.Size(550, 265)
        Me.dgvR3.TabIndex = 1
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label38.Location = New System.Drawing.Point(5, 5)
        Me.Label38.Margin = New System.Windows.Forms.Padding(5)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(52, 13)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Label38"
        '
        'tpR4_disc
        '
        Me.tpR4_disc.Controls.Add(Me.TableLayoutPanel13)
        Me.tpR4_disc.Location = New System.Drawing.Point(4, 22)
        Me.tpR4_disc.Name = "tpR4_disc"
        Me.tpR4_disc.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR4_disc.Size = New System.Drawing.Size(562, 376)
        Me.tpR4_disc.TabIndex = 5
        Me.tpR4_disc.Text = "R4:1"
        Me.tpR4_disc.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.TableLayoutPanel14, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.dgvR4_disc, 0, 2)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 4
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel13.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label26.Location = New System.Drawing.Point(5, 5)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Label26"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.Label27, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.tbR4_rating_disc, 1, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel14.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(5, 5)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Rating:"
        '
        'tbR4_rating_disc
        '
        Me.tbR4_rating_disc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR4_rating_disc.Location = New System.Drawing.Point(91, 3)
        Me.tbR4_rating_disc.Name = "tbR4_rating_disc"
        Me.tbR4_rating_disc.Size = New System.Drawing.Size(456, 20)
        Me.tbR4_rating_disc.TabIndex = 1
        '
        'dgvR4_disc
        '
        Me.dgvR4_disc.AllowUserToAddRows = False
        Me.dgvR4_disc.AllowUserToDeleteRows = False
        Me.dgvR4_disc.AllowUserToResizeRows = False
        Me.dgvR4_disc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR4_disc.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR4_disc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR4_disc.Location = New System.Drawing.Point(3, 62)
        Me.dgvR4_disc.Name = "dgvR4_disc"
        Me.dgvR4_disc.Size = New System.Drawing.Size(550, 265)
        Me.dgvR4_disc.TabIndex = 2
        '
        'tpR4_sep
        '
        Me.tpR4_sep.Controls.Add(Me.TableLayoutPanel15)
        Me.tpR4_sep.Location = New System.Drawing.Point(4, 22)
        Me.tpR4_sep.Name = "tpR4_sep"
        Me.tpR4_sep.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR4_sep.Size = New System.Drawing.Size(562, 376)
        Me.tpR4_sep.TabIndex = 6
        Me.tpR4_sep.Text = "R4:2"
        Me.tpR4_sep.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.TableLayoutPanel16, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.dgvR4_sep, 0, 2)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 4
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel15.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label28.Location = New System.Drawing.Point(5, 5)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(52, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Label28"
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label29, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.tbR4_rating_sep, 1, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel16.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(5, 5)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(41, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Rating:"
        '
        'tbR4_rating_sep
        '
        Me.tbR4_rating_sep.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR4_rating_sep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR4_rating_sep.Location = New System.Drawing.Point(91, 3)
        Me.tbR4_rating_sep.Name = "tbR4_rating_sep"
        Me.tbR4_rating_sep.Size = New System.Drawing.Size(456, 20)
        Me.tbR4_rating_sep.TabIndex = 1
        '
        'dgvR4_sep
        '
        Me.dgvR4_sep.AllowUserToAddRows = False
        Me.dgvR4_sep.AllowUserToDeleteRows = False
        Me.dgvR4_sep.AllowUserToResizeRows = False
        Me.dgvR4_sep.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR4_sep.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR4_sep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR4_sep.Location = New System.Drawing.Point(3, 62)
        Me.dgvR4_sep.Name = "dgvR4_sep"
        Me.dgvR4_sep.Size = New System.Drawing.Size(550, 265)
        Me.dgvR4_sep.TabIndex = 2
        '
        'tpR4_roug
        '
        Me.tpR4_roug.Controls.Add(Me.TableLayoutPanel17)
        Me.tpR4_roug.Location = New System.Drawing.Point(4, 22)
        Me.tpR4_roug.Name = "tpR4_roug"
        Me.tpR4_roug.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR4_roug.Size = New System.Drawing.Size(562, 376)
        Me.tpR4_roug.TabIndex = 7
        Me.tpR4_roug.Text = "R4:3"
        Me.tpR4_roug.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 1
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.Label30, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel18, 0, 1)
        Me.TableLayoutPanel17.Controls.Add(Me.dgvR4_roug, 0, 2)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 4
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel17.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label30.Location = New System.Drawing.Point(5, 5)
        Me.Label30.Margin = New System.Windows.Forms.Padding(5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(52, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Label30"
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.tbR4_rating_roug, 1, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel18.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(5, 5)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Rating:"
        '
        'tbR4_rating_roug
        '
        Me.tbR4_rating_roug.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR4_rating_roug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR4_rating_roug.Location = New System.Drawing.Point(91, 3)
        Me.tbR4_rating_roug.Name = "tbR4_rating_roug"
        Me.tbR4_rating_roug.Size = New System.Drawing.Size(456, 20)
        Me.tbR4_rating_roug.TabIndex = 1
        '
        'dgvR4_roug
        '
        Me.dgvR4_roug.AllowUserToAddRows = False
        Me.dgvR4_roug.AllowUserToDeleteRows = False
        Me.dgvR4_roug.AllowUserToResizeRows = False
        Me.dgvR4_roug.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR4_roug.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR4_roug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR4_roug.Location = New System.Drawing.Point(3, 62)
        Me.dgvR4_roug.Name = "dgvR4_roug"
        Me.dgvR4_roug.Size = New System.Drawing.Size(550, 265)
        Me.dgvR4_roug.TabIndex = 2
        '
        'tpR4_inf
        '
        Me.tpR4_inf.Controls.Add(Me.TableLayoutPanel19)
        Me.tpR4_inf.Location = New System.Drawing.Point(4, 22)
        Me.tpR4_inf.Name = "tpR4_inf"
        Me.tpR4_inf.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR4_inf.Size = New System.Drawing.Size(562, 376)
        Me.tpR4_inf.TabIndex = 8
        Me.tpR4_inf.Text = "R4:4"
        Me.tpR4_inf.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 1
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.Label32, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.TableLayoutPanel20, 0, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.dgvR4_inf, 0, 2)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 4
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel19.TabIndex = 3
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label32.Location = New System.Drawing.Point(5, 5)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(52, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Label32"
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Label33, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.tbR4_rating_inf, 1, 0)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel20.TabIndex = 1
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(5, 5)
        Me.Label33.Margin = New System.Windows.Forms.Padding(5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 13)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Rating:"
        '
        'tbR4_rating_inf
        '
        Me.tbR4_rating_inf.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR4_rating_inf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR4_rating_inf.Location = New System.Drawing.Point(91, 3)
        Me.tbR4_rating_inf.Name = "tbR4_rating_inf"
        Me.tbR4_rating_inf.Size = New System.Drawing.Size(456, 20)
        Me.tbR4_rating_inf.TabIndex = 1
        '
        'dgvR4_inf
        '
        Me.dgvR4_inf.AllowUserToAddRows = False
        Me.dgvR4_inf.AllowUserToDeleteRows = False
        Me.dgvR4_inf.AllowUserToResizeRows = False
        Me.dgvR4_inf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR4_inf.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR4_inf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR4_inf.Location = New System.Drawing.Point(3, 62)
        Me.dgvR4_inf.Name = "dgvR4_inf"
        Me.dgvR4_inf.Size = New System.Drawing.Size(550, 265)
        Me.dgvR4_inf.TabIndex = 2
        '
        'tpR4_wea
        '
        Me.tpR4_wea.Controls.Add(Me.TableLayoutPanel21)
        Me.tpR4_wea.Location = New System.Drawing.Point(4, 22)
        Me.tpR4_wea.Name = "tpR4_wea"
        Me.tpR4_wea.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR4_wea.Size = New System.Drawing.Size(562, 376)
        Me.tpR4_wea.TabIndex = 9
        Me.tpR4_wea.Text = "R4:5"
        Me.tpR4_wea.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.ColumnCount = 1
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.TableLayoutPanel22, 0, 1)
        Me.TableLayoutPanel21.Controls.Add(Me.dgvR4_wea, 0, 2)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 4
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel21.TabIndex = 4
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label34.Location = New System.Drawing.Point(5, 5)
        Me.Label34.Margin = New System.Windows.Forms.Padding(5)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(52, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Label34"
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.ColumnCount = 2
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.Label35, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.tbR4_rating_wea, 1, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel22.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(5, 5)
        Me.Label35.Margin = New System.Windows.Forms.Padding(5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(41, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Rating:"
        '
        'tbR4_rating_wea
        '
        Me.tbR4_rating_wea.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR4_rating_wea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR4_rating_wea.Location = New System.Drawing.Point(91, 3)
        Me.tbR4_rating_wea.Name = "tbR4_rating_wea"
        Me.tbR4_rating_wea.Size = New System.Drawing.Size(456, 20)
        Me.tbR4_rating_wea.TabIndex = 1
        '
        'dgvR4_wea
        '
        Me.dgvR4_wea.AllowUserToAddRows = False
        Me.dgvR4_wea.AllowUserToDeleteRows = False
        Me.dgvR4_wea.AllowUserToResizeRows = False
        Me.dgvR4_wea.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR4_wea.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR4_wea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR4_wea.Location = New System.Drawing.Point(3, 62)
        Me.dgvR4_wea.Name = "dgvR4_wea"
        Me.dgvR4_wea.Size = New System.Drawing.Size(550, 265)
        Me.dgvR4_wea.TabIndex = 2
        '
        'tpR5
        '
        Me.tpR5.Controls.Add(Me.TableLayoutPanel23)
        Me.tpR5.Location = New System.Drawing.Point(4, 22)
        Me.tpR5.Name = "tpR5"
        Me.tpR5.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR5.Size = New System.Drawing.Size(562, 376)
        Me.tpR5.TabIndex = 10
        Me.tpR5.Text = "R5"
        Me.tpR5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.ColumnCount = 1
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel24, 0, 1)
        Me.TableLayoutPanel23.Controls.Add(Me.dgvR5, 0, 2)
        Me.TableLayoutPanel23.Controls.Add(Me.Label40, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Label41, 0, 3)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 4
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel23.TabIndex = 1
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label39, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.tbR5_rating, 1, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel24.TabIndex = 0
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(5, 5)
        Me.Label39.Margin = New System.Windows.Forms.Padding(5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(41, 13)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Rating:"
        '
        'tbR5_rating
        '
        Me.tbR5_rating.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR5_rating.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR5_rating.Location = New System.Drawing.Point(91, 3)
        Me.tbR5_rating.Name = "tbR5_rating"
        Me.tbR5_rating.Size = New System.Drawing.Size(456, 20)
        Me.tbR5_rating.TabIndex = 1
        '
        'dgvR5
        '
        Me.dgvR5.AllowUserToAddRows = False
        Me.dgvR5.AllowUserToDeleteRows = False
        Me.dgvR5.AllowUserToResizeRows = False
        Me.dgvR5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR5.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR5.Location = New System.Drawing.Point(3, 62)
        Me.dgvR5.Name = "dgvR5"
        Me.dgvR5.Size = New System.Drawing.Size(550, 265)
        Me.dgvR5.TabIndex = 1
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label40.Location = New System.Drawing.Point(5, 5)
        Me.Label40.Margin = New System.Windows.Forms.Padding(5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(52, 13)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = "Label40"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(5, 335)
        Me.Label41.Margin = New System.Windows.Forms.Padding(5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(45, 13)
        Me.Label41.TabIndex = 3
        Me.Label41.Text = "Label41"
        '
        'tpR6
        '
        Me.tpR6.Controls.Add(Me.TableLayoutPanel25)
        Me.tpR6.Location = New System.Drawing.Point(4, 22)
        Me.tpR6.Name = "tpR6"
        Me.tpR6.Padding = New System.Windows.Forms.Padding(3)
        Me.tpR6.Size = New System.Drawing.Size(562, 376)
        Me.tpR6.TabIndex = 11
        Me.tpR6.Text = "R6"
        Me.tpR6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.ColumnCount = 1
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel26, 0, 1)
        Me.TableLayoutPanel25.Controls.Add(Me.dgvR6, 0, 2)
        Me.TableLayoutPanel25.Controls.Add(Me.Label43, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Label44, 0, 3)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 4
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(556, 370)
        Me.TableLayoutPanel25.TabIndex = 2
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.ColumnCount = 2
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.Label42, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.tbR6_rating, 1, 0)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(3, 28)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(550, 28)
        Me.TableLayoutPanel26.TabIndex = 0
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(5, 5)
        Me.Label42.Margin = New System.Windows.Forms.Padding(5)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(41, 13)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "Rating:"
        '
        'tbR6_rating
        '
        Me.tbR6_rating.ContextMenuStrip = Me.ContextMenuStrip3
        Me.tbR6_rating.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbR6_rating.Location = New System.Drawing.Point(91, 3)
        Me.tbR6_rating.Name = "tbR6_rating"
        Me.tbR6_rating.Size = New System.Drawing.Size(456, 20)
        Me.tbR6_rating.TabIndex = 1
        '
        'dgvR6
        '
        Me.dgvR6.AllowUserToAddRows = False
        Me.dgvR6.AllowUserToDeleteRows = False
        Me.dgvR6.AllowUserToResizeRows = False
        Me.dgvR6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR6.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvR6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvR6.Location = New System.Drawing.Point(3, 62)
        Me.dgvR6.Name = "dgvR6"
        Me.dgvR6.Size = New System.Drawing.Size(550, 265)
        Me.dgvR6.TabIndex = 1
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label43.Location = New System.Drawing.Point(5, 5)
        Me.Label43.Margin = New System.Windows.Forms.Padding(5)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(52, 13)
        Me.Label43.TabIndex = 2
        Me.Label43.Text = "Label43"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(5, 335)
        Me.Label44.Margin = New System.Windows.Forms.Padding(5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(45, 13)
        Me.Label44.TabIndex = 3
        Me.Label44.Text = "Label44"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 41)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Coordinate system"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.cbArea, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cbMonit, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label71, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(570, 28)
        Me.TableLayoutPanel5.TabIndex = 30
        '
        'cbArea
        '
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(80, 4)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(176, 21)
        Me.cbArea.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Area:"
        '
        'cbMonit
        '
        Me.cbMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.FormattingEnabled = True
        Me.cbMonit.Location = New System.Drawing.Point(389, 4)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(177, 21)
        Me.cbMonit.TabIndex = 6
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(265, 6)
        Me.Label71.Margin = New System.Windows.Forms.Padding(5)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(98, 13)
        Me.Label71.TabIndex = 7
        Me.Label71.Text = "Type of Monitoring:"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpRMR)
        Me.TabControl2.Controls.Add(Me.tpClass)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(4, 473)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(570, 205)
        Me.TabControl2.TabIndex = 31
        '
        'tpRMR
        '
        Me.tpRMR.Controls.Add(Me.TableLayoutPanel28)
        Me.tpRMR.Location = New System.Drawing.Point(4, 22)
        Me.tpRMR.Name = "tpRMR"
        Me.tpRMR.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRMR.Size = New System.Drawing.Size(562, 179)
        Me.tpRMR.TabIndex = 0
        Me.tpRMR.Text = "RMR - Bieniawski"
        Me.tpRMR.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.ColumnCount = 2
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 71.76259!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.23741!))
        Me.TableLayoutPanel28.Controls.Add(Me.dgvRMR, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TableLayoutPanel27, 1, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(556, 173)
        Me.TableLayoutPanel28.TabIndex = 1
        '
        'dgvRMR
        '
        Me.dgvRMR.AllowUserToAddRows = False
        Me.dgvRMR.AllowUserToDeleteRows = False
        Me.dgvRMR.AllowUserToResizeRows = False
        Me.dgvRMR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRMR.ContextMenuStrip = Me.ContextMenuStrip3
        Me.dgvRMR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRMR.Location = New System.Drawing.Point(3, 3)
        Me.dgvRMR.Name = "dgvRMR"
        Me.dgvRMR.Size = New System.Drawing.Size(392, 167)
        Me.dgvRMR.TabIndex = 0
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel27.ColumnCount = 1
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.Label22, 0, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.Label45, 0, 2)
        Me.TableLayoutPanel27.Controls.Add(Me.Label46, 0, 4)
        Me.TableLayoutPanel27.Controls.Add(Me.lblRMRsys, 0, 1)
        Me.TableLayoutPanel27.Controls.Add(Me.lblRMRbas, 0, 3)
        Me.TableLayoutPanel27.Controls.Add(Me.lblGSI, 0, 5)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(401, 3)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.RowCount = 6
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(152, 167)
        Me.TableLayoutPanel27.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 4)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(102, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "RMR System (1989)"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(4, 59)
        Me.Label45.Margin = New System.Windows.Forms.Padding(3)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(60, 13)
        Me.Label45.TabIndex = 1
        Me.Label45.Text = "RMR basic"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(4, 114)
        Me.Label46.Margin = New System.Windows.Forms.Padding(3)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(130, 13)
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "GSI = RMR basic (Dry) - 5"
        '
        'lblRMRsys
        '
        Me.lblRMRsys.AutoSize = True
        Me.lblRMRsys.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRMRsys.Location = New System.Drawing.Point(6, 27)
        Me.lblRMRsys.Margin = New System.Windows.Forms.Padding(5)
        Me.lblRMRsys.Name = "lblRMRsys"
        Me.lblRMRsys.Size = New System.Drawing.Size(105, 18)
        Me.lblRMRsys.TabIndex = 3
        Me.lblRMRsys.Text = "RMR system"
        '
        'lblRMRbas
        '
        Me.lblRMRbas.AutoSize = True
        Me.lblRMRbas.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRMRbas.Location = New System.Drawing.Point(6, 82)
        Me.lblRMRbas.Margin = New System.Windows.Forms.Padding(5)
        Me.lblRMRbas.Name = "lblRMRbas"
        Me.lblRMRbas.Size = New System.Drawing.Size(91, 18)
        Me.lblRMRbas.TabIndex = 4
        Me.lblRMRbas.Text = "RMR basic"
        '
        'lblGSI
        '
        Me.lblGSI.AutoSize = True
        Me.lblGSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGSI.Location = New System.Drawing.Point(6, 137)
        Me.lblGSI.Margin = New System.Windows.Forms.Padding(5)
        Me.lblGSI.Name = "lblGSI"
        Me.lblGSI.Size = New System.Drawing.Size(36, 18)
        Me.lblGSI.TabIndex = 5
        Me.lblGSI.Text = "GSI"
        '
        'tpClass
        '
        Me.tpClass.Controls.Add(Me.TableLayoutPanel29)
        Me.tpClass.Location = New System.Drawing.Point(4, 22)
        Me.tpClass.Name = "tpClass"
        Me.tpClass.Padding = New System.Windows.Forms.Padding(3)
        Me.tpClass.Size = New System.Drawing.Size(562, 179)
        Me.tpClass.TabIndex = 1
        Me.tpClass.Text = "Bieniawski classification"
        Me.tpClass.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.ColumnCount = 1
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.lblClass, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.RowCount = 2
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.11173!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 79.88827!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(556, 173)
        Me.TableLayoutPanel29.TabIndex = 0
        '
        'lblClass
        '
        Me.lblClass.AutoSize = True
        Me.lblClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblClass.Location = New System.Drawing.Point(5, 5)
        Me.lblClass.Margin = New System.Windows.Forms.Padding(5)
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(51, 18)
        Me.lblClass.TabIndex = 0
        Me.lblClass.Text = "Class"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 37)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(550, 133)
        Me.DataGridView1.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSearch, Me.btReport, Me.ToolStripSeparator4, Me.btAddSketch, Me.btAddPhoto, Me.btCheck, Me.btSave, Me.ToolStripSeparator1, Me.btOpenXML, Me.btSaveXML, Me.ToolStripSeparator2, Me.btClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btSearch
        '
        Me.btSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btSearch.Image = CType(resources.GetObject("btSearch.Image"), System.Drawing.Image)
        Me.btSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(23, 22)
        Me.btSearch.Text = "Search"
        '
        'btReport
        '
        Me.btReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btReport.Image = CType(resources.GetObject("btReport.Image"), System.Drawing.Image)
        Me.btReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btReport.Name = "btReport"
        Me.btReport.Size = New System.Drawing.Size(23, 22)
        Me.btReport.Text = "Report"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btAddSketch
        '
        Me.btAddSketch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btAddSketch.Image = CType(resources.GetObject("btAddSketch.Image"), System.Drawing.Image)
        Me.btAddSketch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAddSketch.Name = "btAddSketch"
        Me.btAddSketch.Size = New System.Drawing.Size(23, 22)
        Me.btAddSketch.Text = "Add Sketch"
        '
        'btAddPhoto
        '
        Me.btAddPhoto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btAddPhoto.Image = CType(resources.GetObject("btAddPhoto.Image"), System.Drawing.Image)
        Me.btAddPhoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAddPhoto.Name = "btAddPhoto"
        Me.btAddPhoto.Size = New System.Drawing.Size(23, 22)
        Me.btAddPhoto.Text = "Add Photo Documentation"
        '
        'btCheck
        '
        Me.btCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btCheck.Image = CType(resources.GetObject("btCheck.Image"), System.Drawing.Image)
        Me.btCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCheck.Name = "btCheck"
        Me.btCheck.Size = New System.Drawing.Size(23, 22)
        Me.btCheck.Text = "ToolStripButton1"
        '
        'btSave
        '
        Me.btSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(23, 22)
        Me.btSave.Text = "ToolStripButton2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btOpenXML
        '
        Me.btOpenXML.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btOpenXML.Image = CType(resources.GetObject("btOpenXML.Image"), System.Drawing.Image)
        Me.btOpenXML.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btOpenXML.Name = "btOpenXML"
        Me.btOpenXML.Size = New System.Drawing.Size(23, 22)
        Me.btOpenXML.Text = "ToolStripButton1"
        '
        'btSaveXML
        '
        Me.btSaveXML.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btSaveXML.Image = CType(resources.GetObject("btSaveXML.Image"), System.Drawing.Image)
        Me.btSaveXML.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSaveXML.Name = "btSaveXML"
        Me.btSaveXML.Size = New System.Drawing.Size(23, 22)
        Me.btSaveXML.Text = "ToolStripButton2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btClose
        '
        Me.btClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btClose.Image = CType(resources.GetObject("btClose.Image"), System.Drawing.Image)
        Me.btClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(23, 22)
        Me.btClose.Text = "Close"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        '
        'bWorker
        '
        Me.bWorker.WorkerReportsProgress = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiInsertRow, Me.tsmiDeleteRow, Me.tsmiCopySelectedRow, Me.tsmiPasteCopiedRow})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(181, 92)
        '
        'tsmiInsertRow
        '
        Me.tsmiInsertRow.Name = "tsmiInsertRow"
        Me.tsmiInsertRow.Size = New System.Drawing.Size(180, 22)
        Me.tsmiInsertRow.Text = "Insert row"
        '
        'tsmiDeleteRow
        '
        Me.tsmiDeleteRow.Name = "tsmiDeleteRow"
        Me.tsmiDeleteRow.Size = New System.Drawing.Size(180, 22)
        Me.tsmiDeleteRow.Text = "Delete Selected Row"
        '
        'tsmiCopySelectedRow
        '
        Me.tsmiCopySelectedRow.Name = "tsmiCopySelectedRow"
        Me.tsmiCopySelectedRow.Size = New System.Drawing.Size(180, 22)
        Me.tsmiCopySelectedRow.Text = "Copy Selected Row"
        '
        'tsmiPasteCopiedRow
        '
        Me.tsmiPasteCopiedRow.Name = "tsmiPasteCopiedRow"
        Me.tsmiPasteCopiedRow.Size = New System.Drawing.Size(180, 22)
        Me.tsmiPasteCopiedRow.Text = "Paste copied row"
        '
        'ttBTXvsBlock
        '
        Me.ttBTXvsBlock.ShowAlways = True
        '
        'bWorkerSFTP
        '
        Me.bWorkerSFTP.WorkerReportsProgress = True
        '
        'fGTMGeolDok
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MinimumSize = New System.Drawing.Size(1024, 768)
        Me.Name = "fGTMGeolDok"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fGTMGeolDok"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.tpDiscont.ResumeLayout(False)
        Me.TableLayoutPanel30.ResumeLayout(False)
        CType(Me.dgvDiskont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.tpSurvey.ResumeLayout(False)
        Me.tpSurvey.PerformLayout()
        CType(Me.pbAzimut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBlasting.ResumeLayout(False)
        Me.gbOutflow.ResumeLayout(False)
        Me.gbOutflow.PerformLayout()
        Me.gbBlasting.ResumeLayout(False)
        Me.gbBlasting.PerformLayout()
        Me.tpR1.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.dgvR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.tpR2.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        CType(Me.dgvR2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR3.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        CType(Me.dgvR3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR4_disc.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        CType(Me.dgvR4_disc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR4_sep.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        CType(Me.dgvR4_sep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR4_roug.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        CType(Me.dgvR4_roug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR4_inf.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        CType(Me.dgvR4_inf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR4_wea.ResumeLayout(False)
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        CType(Me.dgvR4_wea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR5.ResumeLayout(False)
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        CType(Me.dgvR5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpR6.ResumeLayout(False)
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        CType(Me.dgvR6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.tpRMR.ResumeLayout(False)
        Me.TableLayoutPanel28.ResumeLayout(False)
        CType(Me.dgvRMR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.TableLayoutPanel27.PerformLayout()
        Me.tpClass.ResumeLayout(False)
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
