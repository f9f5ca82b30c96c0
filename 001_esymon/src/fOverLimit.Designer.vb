Partial Class fOverLimit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbLimitType = New System.Windows.Forms.ComboBox()
        Me.btView = New System.Windows.Forms.Button()
        Me.gbAlert = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvObjekty = New System.Windows.Forms.ListView()
        Me.lvRecipients = New System.Windows.Forms.ListView()
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.btAlert = New System.Windows.Forms.Button()
        Me.btEditRecip = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpLimit = New System.Windows.Forms.TabPage()
        Me.dgvMinMax = New System.Windows.Forms.DataGridView()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpEnviro = New System.Windows.Forms.TabPage()
        Me.tpInclino = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbInclinoArea = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbInclinoMonit = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chbInclinoDate = New System.Windows.Forms.CheckBox()
        Me.dtpInclinoTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpInclinoFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btInclinoView = New System.Windows.Forms.Button()
        Me.gbInclinoAlert = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvInclinoObjects = New System.Windows.Forms.ListView()
        Me.lvInclinoRecipients = New System.Windows.Forms.ListView()
        Me.chbInclinoSelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.btInclinoAlert = New System.Windows.Forms.Button()
        Me.btInclinoEditRecip = New System.Windows.Forms.Button()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.tpInclinoLimit = New System.Windows.Forms.TabPage()
        Me.dgvInclinoLimits = New System.Windows.Forms.DataGridView()
        Me.tpConverg = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chbConvergDate = New System.Windows.Forms.CheckBox()
        Me.dtpConvergTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpConvergFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.gbConvergAlert = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvConvergRecipients = New System.Windows.Forms.ListView()
        Me.chbConvergSelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.btConvergAlert = New System.Windows.Forms.Button()
        Me.btConvergEditRecip = New System.Windows.Forms.Button()
        Me.gbAreaMonit = New System.Windows.Forms.GroupBox()
        Me.cbConvergArea = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbConvergMonit = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbGTM = New System.Windows.Forms.GroupBox()
        Me.tbPNTname = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.gbMP = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbMPTo = New System.Windows.Forms.TextBox()
        Me.tbMPFrom = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chbMP = New System.Windows.Forms.CheckBox()
        Me.cbTunnelMouth = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbTunnelTube = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.btConvergView = New System.Windows.Forms.Button()
        Me.chbRecalculate = New System.Windows.Forms.CheckBox()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.tpConvergLimit = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvWarning = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dgvOveview = New System.Windows.Forms.DataGridView()
        Me.dgvTop10 = New System.Windows.Forms.DataGridView()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tpSurvey = New System.Windows.Forms.TabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbSurveyAlert = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvSurveyRecipients = New System.Windows.Forms.ListView()
        Me.chbSurveySelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.btSurveyAlert = New System.Windows.Forms.Button()
        Me.btSurveyEditRecip = New System.Windows.Forms.Button()
        Me.gbSurveyAreaMonit = New System.Windows.Forms.GroupBox()
        Me.cbSurveyArea = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbSurveyMonit = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btSurveyView = New System.Windows.Forms.Button()
        Me.TabControl5 = New System.Windows.Forms.TabControl()
        Me.tpSurveyLimit = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvSurveyWarning = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.dgvSurveyOverview = New System.Windows.Forms.DataGridView()
        Me.dgvSurveyTop10 = New System.Windows.Forms.DataGridView()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tpSurveyMissing = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvSurveyMissing = New System.Windows.Forms.DataGridView()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cbSurveyLimTyp = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.btSurveySQL = New System.Windows.Forms.Button()
        Me.rtbSurveySQL = New System.Windows.Forms.RichTextBox()
        Me.tpExtensometry = New System.Windows.Forms.TabPage()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbExtensoAlert = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvExtensoRecipients = New System.Windows.Forms.ListView()
        Me.chbExtensoSelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.btExtensoAlert = New System.Windows.Forms.Button()
        Me.btExtensoEditRecip = New System.Windows.Forms.Button()
        Me.gbExtensoAreaMonit = New System.Windows.Forms.GroupBox()
        Me.cbExtensoArea = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbExtensoMonit = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btExtensoView = New System.Windows.Forms.Button()
        Me.TabControl6 = New System.Windows.Forms.TabControl()
        Me.tpExtensoLimit = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvExtensoWarning = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.dgvExtensoOverview = New System.Windows.Forms.DataGridView()
        Me.dgvExtensoTop10 = New System.Windows.Forms.DataGridView()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.gbAlert.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpLimit.SuspendLayout()
        CType(Me.dgvMinMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.tpEnviro.SuspendLayout()
        Me.tpInclino.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbInclinoAlert.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.tpInclinoLimit.SuspendLayout()
        CType(Me.dgvInclinoLimits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpConverg.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbConvergAlert.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.gbAreaMonit.SuspendLayout()
        Me.gbGTM.SuspendLayout()
        Me.gbMP.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.tpConvergLimit.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.dgvWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel10.SuspendLayout()
        CType(Me.dgvOveview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTop10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSurvey.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.gbSurveyAlert.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.gbSurveyAreaMonit.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.tpSurveyLimit.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        CType(Me.dgvSurveyWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel20.SuspendLayout()
        CType(Me.dgvSurveyOverview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSurveyTop10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSurveyMissing.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        CType(Me.dgvSurveyMissing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel29.SuspendLayout()
        Me.tpExtensometry.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.gbExtensoAlert.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.gbExtensoAreaMonit.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.tpExtensoLimit.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        CType(Me.dgvExtensoWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel27.SuspendLayout()
        CType(Me.dgvExtensoOverview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvExtensoTop10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.ProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 704)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(391, 20)
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.Text = "Ready..."
        Me.myStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.AutoSize = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(600, 19)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 250
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 250
        Me.SplitContainer1.Size = New System.Drawing.Size(994, 672)
        Me.SplitContainer1.SplitterDistance = 383
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.gbDate, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btView, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.gbAlert, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 348.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(383, 672)
        Me.TableLayoutPanel1.TabIndex = 0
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
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(375, 29)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'cbArea
        '
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(153, 4)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(218, 21)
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
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(375, 29)
        Me.TableLayoutPanel6.TabIndex = 8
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
        Me.cbMonit.Location = New System.Drawing.Point(153, 4)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(218, 21)
        Me.cbMonit.TabIndex = 1
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.chbDate)
        Me.gbDate.Controls.Add(Me.dtpTo)
        Me.gbDate.Controls.Add(Me.dtpFrom)
        Me.gbDate.Controls.Add(Me.Label6)
        Me.gbDate.Controls.Add(Me.Label7)
        Me.gbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDate.Location = New System.Drawing.Point(4, 112)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(375, 78)
        Me.gbDate.TabIndex = 18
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
        'dtpTo
        '
        Me.dtpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTo.Location = New System.Drawing.Point(70, 48)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(285, 20)
        Me.dtpTo.TabIndex = 6
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFrom.Location = New System.Drawing.Point(70, 22)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(285, 20)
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
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cbLimitType, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 76)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(375, 29)
        Me.TableLayoutPanel3.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Type of limits:"
        '
        'cbLimitType
        '
        Me.cbLimitType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbLimitType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLimitType.FormattingEnabled = True
        Me.cbLimitType.Location = New System.Drawing.Point(153, 4)
        Me.cbLimitType.Name = "cbLimitType"
        Me.cbLimitType.Size = New System.Drawing.Size(218, 21)
        Me.cbLimitType.TabIndex = 1
        '
        'btView
        '
        Me.btView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btView.Location = New System.Drawing.Point(4, 197)
        Me.btView.Name = "btView"
        Me.btView.Size = New System.Drawing.Size(375, 23)
        Me.btView.TabIndex = 20
        Me.btView.Text = "View above limit values ->>"
        Me.btView.UseVisualStyleBackColor = True
        '
        'gbAlert
        '
        Me.gbAlert.Controls.Add(Me.TableLayoutPanel23)
        Me.gbAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAlert.Location = New System.Drawing.Point(4, 227)
        Me.gbAlert.Name = "gbAlert"
        Me.gbAlert.Size = New System.Drawing.Size(375, 342)
        Me.gbAlert.TabIndex = 21
        Me.gbAlert.TabStop = False
        Me.gbAlert.Text = "Red Alert"
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel23.ColumnCount = 1
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.lvObjekty, 0, 1)
        Me.TableLayoutPanel23.Controls.Add(Me.lvRecipients, 0, 2)
        Me.TableLayoutPanel23.Controls.Add(Me.chbSelectAll, 0, 3)
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel24, 0, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 4
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(369, 323)
        Me.TableLayoutPanel23.TabIndex = 0
        '
        'lvObjekty
        '
        Me.lvObjekty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvObjekty.HideSelection = False
        Me.lvObjekty.Location = New System.Drawing.Point(4, 45)
        Me.lvObjekty.Name = "lvObjekty"
        Me.lvObjekty.Size = New System.Drawing.Size(361, 119)
        Me.lvObjekty.TabIndex = 1
        Me.lvObjekty.UseCompatibleStateImageBehavior = False
        '
        'lvRecipients
        '
        Me.lvRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRecipients.HideSelection = False
        Me.lvRecipients.Location = New System.Drawing.Point(4, 171)
        Me.lvRecipients.Name = "lvRecipients"
        Me.lvRecipients.Size = New System.Drawing.Size(361, 119)
        Me.lvRecipients.TabIndex = 2
        Me.lvRecipients.UseCompatibleStateImageBehavior = False
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Location = New System.Drawing.Point(6, 299)
        Me.chbSelectAll.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(170, 17)
        Me.chbSelectAll.TabIndex = 3
        Me.chbSelectAll.Text = "Select/Deselect All Recipients"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.btAlert, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.btEditRecip, 1, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(361, 34)
        Me.TableLayoutPanel24.TabIndex = 4
        '
        'btAlert
        '
        Me.btAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btAlert.Location = New System.Drawing.Point(4, 4)
        Me.btAlert.Name = "btAlert"
        Me.btAlert.Size = New System.Drawing.Size(208, 26)
        Me.btAlert.TabIndex = 0
        Me.btAlert.Text = "Red Alert!!!"
        Me.btAlert.UseVisualStyleBackColor = False
        '
        'btEditRecip
        '
        Me.btEditRecip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditRecip.Location = New System.Drawing.Point(219, 4)
        Me.btEditRecip.Name = "btEditRecip"
        Me.btEditRecip.Size = New System.Drawing.Size(138, 26)
        Me.btEditRecip.TabIndex = 1
        Me.btEditRecip.Text = "Edit Recipients"
        Me.btEditRecip.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpLimit)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(607, 672)
        Me.TabControl1.TabIndex = 0
        '
        'tpLimit
        '
        Me.tpLimit.Controls.Add(Me.dgvMinMax)
        Me.tpLimit.Location = New System.Drawing.Point(4, 22)
        Me.tpLimit.Name = "tpLimit"
        Me.tpLimit.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpLimit.Size = New System.Drawing.Size(599, 646)
        Me.tpLimit.TabIndex = 0
        Me.tpLimit.Text = "Above/Below limit values"
        Me.tpLimit.UseVisualStyleBackColor = True
        '
        'dgvMinMax
        '
        Me.dgvMinMax.AllowUserToAddRows = False
        Me.dgvMinMax.AllowUserToDeleteRows = False
        Me.dgvMinMax.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMinMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMinMax.Location = New System.Drawing.Point(3, 3)
        Me.dgvMinMax.Name = "dgvMinMax"
        Me.dgvMinMax.RowHeadersWidth = 82
        Me.dgvMinMax.Size = New System.Drawing.Size(593, 640)
        Me.dgvMinMax.TabIndex = 0
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpEnviro)
        Me.TabControl2.Controls.Add(Me.tpInclino)
        Me.TabControl2.Controls.Add(Me.tpConverg)
        Me.TabControl2.Controls.Add(Me.tpSurvey)
        Me.TabControl2.Controls.Add(Me.tpExtensometry)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1008, 704)
        Me.TabControl2.TabIndex = 2
        '
        'tpEnviro
        '
        Me.tpEnviro.Controls.Add(Me.SplitContainer1)
        Me.tpEnviro.Location = New System.Drawing.Point(4, 22)
        Me.tpEnviro.Name = "tpEnviro"
        Me.tpEnviro.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpEnviro.Size = New System.Drawing.Size(1000, 678)
        Me.tpEnviro.TabIndex = 0
        Me.tpEnviro.Text = "Environmental monitoring"
        Me.tpEnviro.UseVisualStyleBackColor = True
        '
        'tpInclino
        '
        Me.tpInclino.Controls.Add(Me.SplitContainer2)
        Me.tpInclino.Location = New System.Drawing.Point(4, 22)
        Me.tpInclino.Name = "tpInclino"
        Me.tpInclino.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpInclino.Size = New System.Drawing.Size(1000, 681)
        Me.tpInclino.TabIndex = 1
        Me.tpInclino.Text = "Inclinometry"
        Me.tpInclino.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel8)
        Me.SplitContainer2.Panel1MinSize = 250
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl4)
        Me.SplitContainer2.Panel2MinSize = 250
        Me.SplitContainer2.Size = New System.Drawing.Size(994, 675)
        Me.SplitContainer2.SplitterDistance = 383
        Me.SplitContainer2.TabIndex = 0
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.TableLayoutPanel11, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TableLayoutPanel12, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.GroupBox1, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.btInclinoView, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.gbInclinoAlert, 0, 4)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 6
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 348.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(383, 675)
        Me.TableLayoutPanel8.TabIndex = 1
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.cbInclinoArea, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(375, 29)
        Me.TableLayoutPanel11.TabIndex = 1
        '
        'cbInclinoArea
        '
        Me.cbInclinoArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbInclinoArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInclinoArea.FormattingEnabled = True
        Me.cbInclinoArea.Location = New System.Drawing.Point(153, 4)
        Me.cbInclinoArea.Name = "cbInclinoArea"
        Me.cbInclinoArea.Size = New System.Drawing.Size(218, 21)
        Me.cbInclinoArea.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 6)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Area:"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.cbInclinoMonit, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(375, 29)
        Me.TableLayoutPanel12.TabIndex = 8
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 6)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(98, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Type of Monitoring:"
        '
        'cbInclinoMonit
        '
        Me.cbInclinoMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbInclinoMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInclinoMonit.FormattingEnabled = True
        Me.cbInclinoMonit.Location = New System.Drawing.Point(153, 4)
        Me.cbInclinoMonit.Name = "cbInclinoMonit"
        Me.cbInclinoMonit.Size = New System.Drawing.Size(218, 21)
        Me.cbInclinoMonit.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chbInclinoDate)
        Me.GroupBox1.Controls.Add(Me.dtpInclinoTo)
        Me.GroupBox1.Controls.Add(Me.dtpInclinoFrom)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(375, 78)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'chbInclinoDate
        '
        Me.chbInclinoDate.AutoSize = True
        Me.chbInclinoDate.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chbInclinoDate.Location = New System.Drawing.Point(6, -1)
        Me.chbInclinoDate.Name = "chbInclinoDate"
        Me.chbInclinoDate.Size = New System.Drawing.Size(85, 17)
        Me.chbInclinoDate.TabIndex = 7
        Me.chbInclinoDate.Text = "Specify date"
        Me.chbInclinoDate.UseVisualStyleBackColor = False
        '
        'dtpInclinoTo
        '
        Me.dtpInclinoTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpInclinoTo.Location = New System.Drawing.Point(70, 48)
        Me.dtpInclinoTo.Name = "dtpInclinoTo"
        Me.dtpInclinoTo.Size = New System.Drawing.Size(285, 20)
        Me.dtpInclinoTo.TabIndex = 6
        '
        'dtpInclinoFrom
        '
        Me.dtpInclinoFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpInclinoFrom.Location = New System.Drawing.Point(70, 22)
        Me.dtpInclinoFrom.Name = "dtpInclinoFrom"
        Me.dtpInclinoFrom.Size = New System.Drawing.Size(285, 20)
        Me.dtpInclinoFrom.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(23, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "To:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(11, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(33, 13)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "From:"
        '
        'btInclinoView
        '
        Me.btInclinoView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btInclinoView.Location = New System.Drawing.Point(4, 161)
        Me.btInclinoView.Name = "btInclinoView"
        Me.btInclinoView.Size = New System.Drawing.Size(375, 23)
        Me.btInclinoView.TabIndex = 20
        Me.btInclinoView.Text = "View above limit values ->>"
        Me.btInclinoView.UseVisualStyleBackColor = True
        '
        'gbInclinoAlert
        '
        Me.gbInclinoAlert.Controls.Add(Me.TableLayoutPanel14)
        Me.gbInclinoAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbInclinoAlert.Location = New System.Drawing.Point(4, 191)
        Me.gbInclinoAlert.Name = "gbInclinoAlert"
        Me.gbInclinoAlert.Size = New System.Drawing.Size(375, 342)
        Me.gbInclinoAlert.TabIndex = 21
        Me.gbInclinoAlert.TabStop = False
        Me.gbInclinoAlert.Text = "Red Alert"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.lvInclinoObjects, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.lvInclinoRecipients, 0, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.chbInclinoSelectAll, 0, 3)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel15, 0, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 4
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(369, 323)
        Me.TableLayoutPanel14.TabIndex = 0
        '
        'lvInclinoObjects
        '
        Me.lvInclinoObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvInclinoObjects.HideSelection = False
        Me.lvInclinoObjects.Location = New System.Drawing.Point(4, 45)
        Me.lvInclinoObjects.Name = "lvInclinoObjects"
        Me.lvInclinoObjects.Size = New System.Drawing.Size(361, 119)
        Me.lvInclinoObjects.TabIndex = 1
        Me.lvInclinoObjects.UseCompatibleStateImageBehavior = False
        '
        'lvInclinoRecipients
        '
        Me.lvInclinoRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvInclinoRecipients.HideSelection = False
        Me.lvInclinoRecipients.Location = New System.Drawing.Point(4, 171)
        Me.lvInclinoRecipients.Name = "lvInclinoRecipients"
        Me.lvInclinoRecipients.Size = New System.Drawing.Size(361, 119)
        Me.lvInclinoRecipients.TabIndex = 2
        Me.lvInclinoRecipients.UseCompatibleStateImageBehavior = False
        '
        'chbInclinoSelectAll
        '
        Me.chbInclinoSelectAll.AutoSize = True
        Me.chbInclinoSelectAll.Location = New System.Drawing.Point(6, 299)
        Me.chbInclinoSelectAll.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbInclinoSelectAll.Name = "chbInclinoSelectAll"
        Me.chbInclinoSelectAll.Size = New System.Drawing.Size(170, 17)
        Me.chbInclinoSelectAll.TabIndex = 3
        Me.chbInclinoSelectAll.Text = "Select/Deselect All Recipients"
        Me.chbInclinoSelectAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.btInclinoAlert, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.btInclinoEditRecip, 1, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(361, 34)
        Me.TableLayoutPanel15.TabIndex = 4
        '
        'btInclinoAlert
        '
        Me.btInclinoAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btInclinoAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btInclinoAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btInclinoAlert.Location = New System.Drawing.Point(4, 4)
        Me.btInclinoAlert.Name = "btInclinoAlert"
        Me.btInclinoAlert.Size = New System.Drawing.Size(208, 26)
        Me.btInclinoAlert.TabIndex = 0
        Me.btInclinoAlert.Text = "Red Alert!!!"
        Me.btInclinoAlert.UseVisualStyleBackColor = False
        '
        'btInclinoEditRecip
        '
        Me.btInclinoEditRecip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btInclinoEditRecip.Location = New System.Drawing.Point(219, 4)
        Me.btInclinoEditRecip.Name = "btInclinoEditRecip"
        Me.btInclinoEditRecip.Size = New System.Drawing.Size(138, 26)
        Me.btInclinoEditRecip.TabIndex = 1
        Me.btInclinoEditRecip.Text = "Edit Recipients"
        Me.btInclinoEditRecip.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.tpInclinoLimit)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Location = New System.Drawing.Point(0, 0)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(607, 675)
        Me.TabControl4.TabIndex = 0
        '
        'tpInclinoLimit
        '
        Me.tpInclinoLimit.Controls.Add(Me.dgvInclinoLimits)
        Me.tpInclinoLimit.Location = New System.Drawing.Point(4, 22)
        Me.tpInclinoLimit.Name = "tpInclinoLimit"
        Me.tpInclinoLimit.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpInclinoLimit.Size = New System.Drawing.Size(599, 649)
        Me.tpInclinoLimit.TabIndex = 0
        Me.tpInclinoLimit.Text = "Above-limit values"
        Me.tpInclinoLimit.UseVisualStyleBackColor = True
        '
        'dgvInclinoLimits
        '
        Me.dgvInclinoLimits.AllowUserToAddRows = False
        Me.dgvInclinoLimits.AllowUserToDeleteRows = False
        Me.dgvInclinoLimits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInclinoLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvInclinoLimits.Location = New System.Drawing.Point(3, 3)
        Me.dgvInclinoLimits.Name = "dgvInclinoLimits"
        Me.dgvInclinoLimits.RowHeadersWidth = 82
        Me.dgvInclinoLimits.Size = New System.Drawing.Size(593, 643)
        Me.dgvInclinoLimits.TabIndex = 0
        '
        'tpConverg
        '
        Me.tpConverg.Controls.Add(Me.SplitContainer3)
        Me.tpConverg.Location = New System.Drawing.Point(4, 22)
        Me.tpConverg.Name = "tpConverg"
        Me.tpConverg.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpConverg.Size = New System.Drawing.Size(1000, 681)
        Me.tpConverg.TabIndex = 2
        Me.tpConverg.Text = "Convergence"
        Me.tpConverg.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel4)
        Me.SplitContainer3.Panel1MinSize = 250
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControl3)
        Me.SplitContainer3.Panel2MinSize = 250
        Me.SplitContainer3.Size = New System.Drawing.Size(994, 675)
        Me.SplitContainer3.SplitterDistance = 380
        Me.SplitContainer3.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.gbConvergAlert, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.gbAreaMonit, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.gbGTM, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel13, 0, 3)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 209.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(380, 675)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chbConvergDate)
        Me.GroupBox2.Controls.Add(Me.dtpConvergTo)
        Me.GroupBox2.Controls.Add(Me.dtpConvergFrom)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(4, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(372, 78)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        '
        'chbConvergDate
        '
        Me.chbConvergDate.AutoSize = True
        Me.chbConvergDate.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chbConvergDate.Location = New System.Drawing.Point(6, -1)
        Me.chbConvergDate.Name = "chbConvergDate"
        Me.chbConvergDate.Size = New System.Drawing.Size(85, 17)
        Me.chbConvergDate.TabIndex = 7
        Me.chbConvergDate.Text = "Specify date"
        Me.chbConvergDate.UseVisualStyleBackColor = False
        '
        'dtpConvergTo
        '
        Me.dtpConvergTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpConvergTo.Location = New System.Drawing.Point(70, 48)
        Me.dtpConvergTo.Name = "dtpConvergTo"
        Me.dtpConvergTo.Size = New System.Drawing.Size(282, 20)
        Me.dtpConvergTo.TabIndex = 6
        '
        'dtpConvergFrom
        '
        Me.dtpConvergFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpConvergFrom.Location = New System.Drawing.Point(70, 22)
        Me.dtpConvergFrom.Name = "dtpConvergFrom"
        Me.dtpConvergFrom.Size = New System.Drawing.Size(282, 20)
        Me.dtpConvergFrom.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 54)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(23, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "To:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(11, 28)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "From:"
        '
        'gbConvergAlert
        '
        Me.gbConvergAlert.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.gbConvergAlert.Controls.Add(Me.TableLayoutPanel5)
        Me.gbConvergAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbConvergAlert.Location = New System.Drawing.Point(4, 422)
        Me.gbConvergAlert.Name = "gbConvergAlert"
        Me.gbConvergAlert.Size = New System.Drawing.Size(372, 249)
        Me.gbConvergAlert.TabIndex = 20
        Me.gbConvergAlert.TabStop = False
        Me.gbConvergAlert.Text = "Red Alert"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lvConvergRecipients, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.chbConvergSelectAll, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel7, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(366, 230)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lvConvergRecipients
        '
        Me.lvConvergRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvConvergRecipients.HideSelection = False
        Me.lvConvergRecipients.Location = New System.Drawing.Point(4, 42)
        Me.lvConvergRecipients.Name = "lvConvergRecipients"
        Me.lvConvergRecipients.Size = New System.Drawing.Size(358, 156)
        Me.lvConvergRecipients.TabIndex = 2
        Me.lvConvergRecipients.UseCompatibleStateImageBehavior = False
        '
        'chbConvergSelectAll
        '
        Me.chbConvergSelectAll.AutoSize = True
        Me.chbConvergSelectAll.Location = New System.Drawing.Point(6, 207)
        Me.chbConvergSelectAll.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbConvergSelectAll.Name = "chbConvergSelectAll"
        Me.chbConvergSelectAll.Size = New System.Drawing.Size(170, 17)
        Me.chbConvergSelectAll.TabIndex = 3
        Me.chbConvergSelectAll.Text = "Select/Deselect All Recipients"
        Me.chbConvergSelectAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.btConvergAlert, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btConvergEditRecip, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(358, 31)
        Me.TableLayoutPanel7.TabIndex = 4
        '
        'btConvergAlert
        '
        Me.btConvergAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btConvergAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btConvergAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btConvergAlert.Location = New System.Drawing.Point(4, 4)
        Me.btConvergAlert.Name = "btConvergAlert"
        Me.btConvergAlert.Size = New System.Drawing.Size(207, 23)
        Me.btConvergAlert.TabIndex = 0
        Me.btConvergAlert.Text = "Red Alert!!!"
        Me.btConvergAlert.UseVisualStyleBackColor = False
        '
        'btConvergEditRecip
        '
        Me.btConvergEditRecip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btConvergEditRecip.Location = New System.Drawing.Point(218, 4)
        Me.btConvergEditRecip.Name = "btConvergEditRecip"
        Me.btConvergEditRecip.Size = New System.Drawing.Size(136, 23)
        Me.btConvergEditRecip.TabIndex = 1
        Me.btConvergEditRecip.Text = "Edit Recipients"
        Me.btConvergEditRecip.UseVisualStyleBackColor = True
        '
        'gbAreaMonit
        '
        Me.gbAreaMonit.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.gbAreaMonit.Controls.Add(Me.cbConvergArea)
        Me.gbAreaMonit.Controls.Add(Me.Label3)
        Me.gbAreaMonit.Controls.Add(Me.cbConvergMonit)
        Me.gbAreaMonit.Controls.Add(Me.Label5)
        Me.gbAreaMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAreaMonit.Location = New System.Drawing.Point(4, 4)
        Me.gbAreaMonit.Name = "gbAreaMonit"
        Me.gbAreaMonit.Size = New System.Drawing.Size(372, 77)
        Me.gbAreaMonit.TabIndex = 13
        Me.gbAreaMonit.TabStop = False
        Me.gbAreaMonit.Text = "Area and Type of Monitoring"
        '
        'cbConvergArea
        '
        Me.cbConvergArea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbConvergArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConvergArea.FormattingEnabled = True
        Me.cbConvergArea.Location = New System.Drawing.Point(99, 19)
        Me.cbConvergArea.Name = "cbConvergArea"
        Me.cbConvergArea.Size = New System.Drawing.Size(267, 21)
        Me.cbConvergArea.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Area:"
        '
        'cbConvergMonit
        '
        Me.cbConvergMonit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbConvergMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConvergMonit.FormattingEnabled = True
        Me.cbConvergMonit.Location = New System.Drawing.Point(99, 46)
        Me.cbConvergMonit.Name = "cbConvergMonit"
        Me.cbConvergMonit.Size = New System.Drawing.Size(267, 21)
        Me.cbConvergMonit.TabIndex = 10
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
        Me.gbGTM.Controls.Add(Me.tbPNTname)
        Me.gbGTM.Controls.Add(Me.Label12)
        Me.gbGTM.Controls.Add(Me.gbMP)
        Me.gbGTM.Controls.Add(Me.cbTunnelMouth)
        Me.gbGTM.Controls.Add(Me.Label13)
        Me.gbGTM.Controls.Add(Me.cbTunnelTube)
        Me.gbGTM.Controls.Add(Me.Label14)
        Me.gbGTM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbGTM.Location = New System.Drawing.Point(4, 173)
        Me.gbGTM.Name = "gbGTM"
        Me.gbGTM.Size = New System.Drawing.Size(372, 203)
        Me.gbGTM.TabIndex = 14
        Me.gbGTM.TabStop = False
        Me.gbGTM.Text = "Search by tunnel parameters"
        '
        'tbPNTname
        '
        Me.tbPNTname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPNTname.Location = New System.Drawing.Point(99, 174)
        Me.tbPNTname.Name = "tbPNTname"
        Me.tbPNTname.Size = New System.Drawing.Size(267, 20)
        Me.tbPNTname.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 177)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Point name:"
        '
        'gbMP
        '
        Me.gbMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbMP.Controls.Add(Me.Label9)
        Me.gbMP.Controls.Add(Me.Label8)
        Me.gbMP.Controls.Add(Me.tbMPTo)
        Me.gbMP.Controls.Add(Me.tbMPFrom)
        Me.gbMP.Controls.Add(Me.Label10)
        Me.gbMP.Controls.Add(Me.Label11)
        Me.gbMP.Controls.Add(Me.chbMP)
        Me.gbMP.Location = New System.Drawing.Point(8, 73)
        Me.gbMP.Name = "gbMP"
        Me.gbMP.Size = New System.Drawing.Size(358, 95)
        Me.gbMP.TabIndex = 6
        Me.gbMP.TabStop = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(337, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "m"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(337, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "m"
        '
        'tbMPTo
        '
        Me.tbMPTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMPTo.Location = New System.Drawing.Point(122, 55)
        Me.tbMPTo.Name = "tbMPTo"
        Me.tbMPTo.Size = New System.Drawing.Size(209, 20)
        Me.tbMPTo.TabIndex = 4
        '
        'tbMPFrom
        '
        Me.tbMPFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMPFrom.Location = New System.Drawing.Point(122, 29)
        Me.tbMPFrom.Name = "tbMPFrom"
        Me.tbMPFrom.Size = New System.Drawing.Size(209, 20)
        Me.tbMPFrom.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(85, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 17)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "to"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(110, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "BTX Metric Point from"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chbMP
        '
        Me.chbMP.AutoSize = True
        Me.chbMP.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chbMP.Location = New System.Drawing.Point(6, 0)
        Me.chbMP.Name = "chbMP"
        Me.chbMP.Size = New System.Drawing.Size(155, 17)
        Me.chbMP.TabIndex = 0
        Me.chbMP.Text = "Search by BTX metric point"
        Me.chbMP.UseVisualStyleBackColor = False
        '
        'cbTunnelMouth
        '
        Me.cbTunnelMouth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTunnelMouth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelMouth.FormattingEnabled = True
        Me.cbTunnelMouth.Location = New System.Drawing.Point(99, 46)
        Me.cbTunnelMouth.Name = "cbTunnelMouth"
        Me.cbTunnelMouth.Size = New System.Drawing.Size(267, 21)
        Me.cbTunnelMouth.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(67, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Tunnel tube:"
        '
        'cbTunnelTube
        '
        Me.cbTunnelTube.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTunnelTube.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelTube.FormattingEnabled = True
        Me.cbTunnelTube.Location = New System.Drawing.Point(99, 19)
        Me.cbTunnelTube.Name = "cbTunnelTube"
        Me.cbTunnelTube.Size = New System.Drawing.Size(267, 21)
        Me.cbTunnelTube.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(11, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Tunnel mouth:"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.btConvergView, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.chbRecalculate, 0, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(4, 383)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(372, 32)
        Me.TableLayoutPanel13.TabIndex = 21
        '
        'btConvergView
        '
        Me.btConvergView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btConvergView.Location = New System.Drawing.Point(134, 4)
        Me.btConvergView.Name = "btConvergView"
        Me.btConvergView.Size = New System.Drawing.Size(234, 24)
        Me.btConvergView.TabIndex = 15
        Me.btConvergView.Text = "Show ->"
        Me.btConvergView.UseVisualStyleBackColor = True
        '
        'chbRecalculate
        '
        Me.chbRecalculate.AutoSize = True
        Me.chbRecalculate.Location = New System.Drawing.Point(6, 6)
        Me.chbRecalculate.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbRecalculate.Name = "chbRecalculate"
        Me.chbRecalculate.Size = New System.Drawing.Size(89, 17)
        Me.chbRecalculate.TabIndex = 16
        Me.chbRecalculate.Text = "(Re)calculate"
        Me.chbRecalculate.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.tpConvergLimit)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(610, 675)
        Me.TabControl3.TabIndex = 0
        '
        'tpConvergLimit
        '
        Me.tpConvergLimit.Controls.Add(Me.TableLayoutPanel9)
        Me.tpConvergLimit.Location = New System.Drawing.Point(4, 22)
        Me.tpConvergLimit.Name = "tpConvergLimit"
        Me.tpConvergLimit.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpConvergLimit.Size = New System.Drawing.Size(602, 649)
        Me.tpConvergLimit.TabIndex = 0
        Me.tpConvergLimit.Text = "Above limits"
        Me.tpConvergLimit.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.dgvWarning, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel10, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Label18, 0, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 3
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(596, 643)
        Me.TableLayoutPanel9.TabIndex = 2
        '
        'dgvWarning
        '
        Me.dgvWarning.AllowUserToAddRows = False
        Me.dgvWarning.AllowUserToDeleteRows = False
        Me.dgvWarning.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvWarning.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvWarning.Location = New System.Drawing.Point(4, 214)
        Me.dgvWarning.Name = "dgvWarning"
        Me.dgvWarning.RowHeadersWidth = 82
        Me.dgvWarning.Size = New System.Drawing.Size(588, 425)
        Me.dgvWarning.TabIndex = 0
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label17, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.dgvOveview, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.dgvTop10, 0, 1)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 2
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(588, 178)
        Me.TableLayoutPanel10.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 6)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(188, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Top 10 points with the highest A-value"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(445, 6)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(124, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Warning status overview"
        '
        'dgvOveview
        '
        Me.dgvOveview.AllowUserToAddRows = False
        Me.dgvOveview.AllowUserToDeleteRows = False
        Me.dgvOveview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvOveview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOveview.ColumnHeadersVisible = False
        Me.dgvOveview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOveview.Location = New System.Drawing.Point(443, 29)
        Me.dgvOveview.Name = "dgvOveview"
        Me.dgvOveview.RowHeadersWidth = 82
        Me.dgvOveview.Size = New System.Drawing.Size(141, 145)
        Me.dgvOveview.TabIndex = 2
        '
        'dgvTop10
        '
        Me.dgvTop10.AllowUserToAddRows = False
        Me.dgvTop10.AllowUserToDeleteRows = False
        Me.dgvTop10.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTop10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTop10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTop10.Location = New System.Drawing.Point(4, 29)
        Me.dgvTop10.Name = "dgvTop10"
        Me.dgvTop10.RowHeadersWidth = 82
        Me.dgvTop10.Size = New System.Drawing.Size(432, 145)
        Me.dgvTop10.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 191)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(148, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Complete warning status table"
        '
        'tpSurvey
        '
        Me.tpSurvey.Controls.Add(Me.SplitContainer4)
        Me.tpSurvey.Location = New System.Drawing.Point(4, 22)
        Me.tpSurvey.Name = "tpSurvey"
        Me.tpSurvey.Size = New System.Drawing.Size(1000, 678)
        Me.tpSurvey.TabIndex = 3
        Me.tpSurvey.Text = "Survey"
        Me.tpSurvey.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.TableLayoutPanel16)
        Me.SplitContainer4.Panel1MinSize = 300
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.TabControl5)
        Me.SplitContainer4.Panel2MinSize = 300
        Me.SplitContainer4.Size = New System.Drawing.Size(1000, 678)
        Me.SplitContainer4.SplitterDistance = 300
        Me.SplitContainer4.TabIndex = 4
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel16.ColumnCount = 1
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.gbSurveyAlert, 0, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.gbSurveyAreaMonit, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.btSurveyView, 0, 1)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 3
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(300, 678)
        Me.TableLayoutPanel16.TabIndex = 0
        '
        'gbSurveyAlert
        '
        Me.gbSurveyAlert.Controls.Add(Me.TableLayoutPanel17)
        Me.gbSurveyAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSurveyAlert.Location = New System.Drawing.Point(4, 119)
        Me.gbSurveyAlert.Name = "gbSurveyAlert"
        Me.gbSurveyAlert.Size = New System.Drawing.Size(292, 555)
        Me.gbSurveyAlert.TabIndex = 20
        Me.gbSurveyAlert.TabStop = False
        Me.gbSurveyAlert.Text = "Red Alert"
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel17.ColumnCount = 1
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.lvSurveyRecipients, 0, 1)
        Me.TableLayoutPanel17.Controls.Add(Me.chbSurveySelectAll, 0, 2)
        Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel18, 0, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 3
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(286, 536)
        Me.TableLayoutPanel17.TabIndex = 0
        '
        'lvSurveyRecipients
        '
        Me.lvSurveyRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSurveyRecipients.HideSelection = False
        Me.lvSurveyRecipients.Location = New System.Drawing.Point(4, 42)
        Me.lvSurveyRecipients.Name = "lvSurveyRecipients"
        Me.lvSurveyRecipients.Size = New System.Drawing.Size(278, 462)
        Me.lvSurveyRecipients.TabIndex = 2
        Me.lvSurveyRecipients.UseCompatibleStateImageBehavior = False
        '
        'chbSurveySelectAll
        '
        Me.chbSurveySelectAll.AutoSize = True
        Me.chbSurveySelectAll.Location = New System.Drawing.Point(6, 513)
        Me.chbSurveySelectAll.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbSurveySelectAll.Name = "chbSurveySelectAll"
        Me.chbSurveySelectAll.Size = New System.Drawing.Size(170, 17)
        Me.chbSurveySelectAll.TabIndex = 3
        Me.chbSurveySelectAll.Text = "Select/Deselect All Recipients"
        Me.chbSurveySelectAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.btSurveyAlert, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.btSurveyEditRecip, 1, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(278, 31)
        Me.TableLayoutPanel18.TabIndex = 4
        '
        'btSurveyAlert
        '
        Me.btSurveyAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btSurveyAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSurveyAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btSurveyAlert.Location = New System.Drawing.Point(4, 4)
        Me.btSurveyAlert.Name = "btSurveyAlert"
        Me.btSurveyAlert.Size = New System.Drawing.Size(159, 23)
        Me.btSurveyAlert.TabIndex = 0
        Me.btSurveyAlert.Text = "Red Alert!!!"
        Me.btSurveyAlert.UseVisualStyleBackColor = False
        '
        'btSurveyEditRecip
        '
        Me.btSurveyEditRecip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSurveyEditRecip.Location = New System.Drawing.Point(170, 4)
        Me.btSurveyEditRecip.Name = "btSurveyEditRecip"
        Me.btSurveyEditRecip.Size = New System.Drawing.Size(104, 23)
        Me.btSurveyEditRecip.TabIndex = 1
        Me.btSurveyEditRecip.Text = "Edit Recipients"
        Me.btSurveyEditRecip.UseVisualStyleBackColor = True
        '
        'gbSurveyAreaMonit
        '
        Me.gbSurveyAreaMonit.Controls.Add(Me.cbSurveyArea)
        Me.gbSurveyAreaMonit.Controls.Add(Me.Label24)
        Me.gbSurveyAreaMonit.Controls.Add(Me.cbSurveyMonit)
        Me.gbSurveyAreaMonit.Controls.Add(Me.Label25)
        Me.gbSurveyAreaMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSurveyAreaMonit.Location = New System.Drawing.Point(4, 4)
        Me.gbSurveyAreaMonit.Name = "gbSurveyAreaMonit"
        Me.gbSurveyAreaMonit.Size = New System.Drawing.Size(292, 77)
        Me.gbSurveyAreaMonit.TabIndex = 13
        Me.gbSurveyAreaMonit.TabStop = False
        Me.gbSurveyAreaMonit.Text = "Area and Type of Monitoring"
        '
        'cbSurveyArea
        '
        Me.cbSurveyArea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSurveyArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSurveyArea.FormattingEnabled = True
        Me.cbSurveyArea.Location = New System.Drawing.Point(99, 19)
        Me.cbSurveyArea.Name = "cbSurveyArea"
        Me.cbSurveyArea.Size = New System.Drawing.Size(187, 21)
        Me.cbSurveyArea.TabIndex = 6
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(11, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Area:"
        '
        'cbSurveyMonit
        '
        Me.cbSurveyMonit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSurveyMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSurveyMonit.FormattingEnabled = True
        Me.cbSurveyMonit.Location = New System.Drawing.Point(99, 46)
        Me.cbSurveyMonit.Name = "cbSurveyMonit"
        Me.cbSurveyMonit.Size = New System.Drawing.Size(187, 21)
        Me.cbSurveyMonit.TabIndex = 10
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(11, 49)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(82, 13)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "Monitoring type:"
        '
        'btSurveyView
        '
        Me.btSurveyView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSurveyView.Location = New System.Drawing.Point(4, 88)
        Me.btSurveyView.Name = "btSurveyView"
        Me.btSurveyView.Size = New System.Drawing.Size(292, 24)
        Me.btSurveyView.TabIndex = 21
        Me.btSurveyView.Text = "Show ->"
        Me.btSurveyView.UseVisualStyleBackColor = True
        '
        'TabControl5
        '
        Me.TabControl5.Controls.Add(Me.tpSurveyLimit)
        Me.TabControl5.Controls.Add(Me.tpSurveyMissing)
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl5.Location = New System.Drawing.Point(0, 0)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(696, 678)
        Me.TabControl5.TabIndex = 2
        '
        'tpSurveyLimit
        '
        Me.tpSurveyLimit.Controls.Add(Me.TableLayoutPanel19)
        Me.tpSurveyLimit.Location = New System.Drawing.Point(4, 22)
        Me.tpSurveyLimit.Name = "tpSurveyLimit"
        Me.tpSurveyLimit.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpSurveyLimit.Size = New System.Drawing.Size(688, 652)
        Me.tpSurveyLimit.TabIndex = 0
        Me.tpSurveyLimit.Text = "Above-limit values"
        Me.tpSurveyLimit.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel19.ColumnCount = 1
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.dgvSurveyWarning, 0, 2)
        Me.TableLayoutPanel19.Controls.Add(Me.TableLayoutPanel20, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label28, 0, 1)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 3
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(682, 646)
        Me.TableLayoutPanel19.TabIndex = 1
        '
        'dgvSurveyWarning
        '
        Me.dgvSurveyWarning.AllowUserToAddRows = False
        Me.dgvSurveyWarning.AllowUserToDeleteRows = False
        Me.dgvSurveyWarning.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvSurveyWarning.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSurveyWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSurveyWarning.Location = New System.Drawing.Point(4, 215)
        Me.dgvSurveyWarning.Name = "dgvSurveyWarning"
        Me.dgvSurveyWarning.RowHeadersWidth = 82
        Me.dgvSurveyWarning.Size = New System.Drawing.Size(674, 427)
        Me.dgvSurveyWarning.TabIndex = 0
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Label27, 1, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.dgvSurveyOverview, 1, 1)
        Me.TableLayoutPanel20.Controls.Add(Me.dgvSurveyTop10, 0, 1)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 2
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(674, 179)
        Me.TableLayoutPanel20.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 6)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(188, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Top 10 points with the highest A-value"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(510, 6)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(124, 13)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Warning status overview"
        '
        'dgvSurveyOverview
        '
        Me.dgvSurveyOverview.AllowUserToAddRows = False
        Me.dgvSurveyOverview.AllowUserToDeleteRows = False
        Me.dgvSurveyOverview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvSurveyOverview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSurveyOverview.ColumnHeadersVisible = False
        Me.dgvSurveyOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSurveyOverview.Location = New System.Drawing.Point(508, 29)
        Me.dgvSurveyOverview.Name = "dgvSurveyOverview"
        Me.dgvSurveyOverview.RowHeadersWidth = 82
        Me.dgvSurveyOverview.Size = New System.Drawing.Size(162, 146)
        Me.dgvSurveyOverview.TabIndex = 2
        '
        'dgvSurveyTop10
        '
        Me.dgvSurveyTop10.AllowUserToAddRows = False
        Me.dgvSurveyTop10.AllowUserToDeleteRows = False
        Me.dgvSurveyTop10.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvSurveyTop10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSurveyTop10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSurveyTop10.Location = New System.Drawing.Point(4, 29)
        Me.dgvSurveyTop10.Name = "dgvSurveyTop10"
        Me.dgvSurveyTop10.RowHeadersWidth = 82
        Me.dgvSurveyTop10.Size = New System.Drawing.Size(497, 146)
        Me.dgvSurveyTop10.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 192)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(148, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Complete warning status table"
        '
        'tpSurveyMissing
        '
        Me.tpSurveyMissing.Controls.Add(Me.TableLayoutPanel28)
        Me.tpSurveyMissing.Location = New System.Drawing.Point(4, 22)
        Me.tpSurveyMissing.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.tpSurveyMissing.Name = "tpSurveyMissing"
        Me.tpSurveyMissing.Size = New System.Drawing.Size(688, 652)
        Me.tpSurveyMissing.TabIndex = 1
        Me.tpSurveyMissing.Text = "Objects with missing limits"
        Me.tpSurveyMissing.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel28.ColumnCount = 1
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.dgvSurveyMissing, 0, 1)
        Me.TableLayoutPanel28.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TableLayoutPanel29, 0, 2)
        Me.TableLayoutPanel28.Controls.Add(Me.rtbSurveySQL, 0, 3)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel28.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 4
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(688, 652)
        Me.TableLayoutPanel28.TabIndex = 1
        '
        'dgvSurveyMissing
        '
        Me.dgvSurveyMissing.AllowUserToAddRows = False
        Me.dgvSurveyMissing.AllowUserToDeleteRows = False
        Me.dgvSurveyMissing.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSurveyMissing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSurveyMissing.Location = New System.Drawing.Point(3, 28)
        Me.dgvSurveyMissing.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.dgvSurveyMissing.Name = "dgvSurveyMissing"
        Me.dgvSurveyMissing.RowHeadersWidth = 82
        Me.dgvSurveyMissing.RowTemplate.Height = 33
        Me.dgvSurveyMissing.Size = New System.Drawing.Size(682, 409)
        Me.dgvSurveyMissing.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 6)
        Me.Label34.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(127, 13)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Objects with missing limits"
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel29.ColumnCount = 5
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.Label35, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.Label36, 2, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.cbSurveyLimTyp, 3, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.btSurveySQL, 4, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.Label37, 1, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(3, 442)
        Me.TableLayoutPanel29.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(682, 29)
        Me.TableLayoutPanel29.TabIndex = 2
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 6)
        Me.Label35.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(58, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Parameter:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(244, 6)
        Me.Label36.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(54, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Limit type:"
        '
        'cbSurveyLimTyp
        '
        Me.cbSurveyLimTyp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSurveyLimTyp.FormattingEnabled = True
        Me.cbSurveyLimTyp.Location = New System.Drawing.Point(343, 3)
        Me.cbSurveyLimTyp.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cbSurveyLimTyp.Name = "cbSurveyLimTyp"
        Me.cbSurveyLimTyp.Size = New System.Drawing.Size(131, 21)
        Me.cbSurveyLimTyp.TabIndex = 3
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(108, 6)
        Me.Label37.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(66, 13)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "<parameter>"
        '
        'btSurveySQL
        '
        Me.btSurveySQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSurveySQL.Location = New System.Drawing.Point(479, 3)
        Me.btSurveySQL.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btSurveySQL.Name = "btSurveySQL"
        Me.btSurveySQL.Size = New System.Drawing.Size(200, 23)
        Me.btSurveySQL.TabIndex = 3
        Me.btSurveySQL.Text = "Create SQL querry"
        Me.btSurveySQL.UseVisualStyleBackColor = True
        '
        'rtbSurveySQL
        '
        Me.rtbSurveySQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbSurveySQL.Location = New System.Drawing.Point(3, 476)
        Me.rtbSurveySQL.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rtbSurveySQL.Name = "rtbSurveySQL"
        Me.rtbSurveySQL.Size = New System.Drawing.Size(682, 173)
        Me.rtbSurveySQL.TabIndex = 4
        Me.rtbSurveySQL.Text = ""
        '
        'tpExtensometry
        '
        Me.tpExtensometry.Controls.Add(Me.SplitContainer5)
        Me.tpExtensometry.Location = New System.Drawing.Point(4, 22)
        Me.tpExtensometry.Name = "tpExtensometry"
        Me.tpExtensometry.Size = New System.Drawing.Size(1000, 681)
        Me.tpExtensometry.TabIndex = 4
        Me.tpExtensometry.Text = "Extensometry"
        Me.tpExtensometry.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.TableLayoutPanel21)
        Me.SplitContainer5.Panel1MinSize = 300
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.TabControl6)
        Me.SplitContainer5.Panel2MinSize = 300
        Me.SplitContainer5.Size = New System.Drawing.Size(1000, 681)
        Me.SplitContainer5.SplitterDistance = 300
        Me.SplitContainer5.TabIndex = 4
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel21.ColumnCount = 1
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.gbExtensoAlert, 0, 2)
        Me.TableLayoutPanel21.Controls.Add(Me.gbExtensoAreaMonit, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.btExtensoView, 0, 1)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 3
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(300, 681)
        Me.TableLayoutPanel21.TabIndex = 0
        '
        'gbExtensoAlert
        '
        Me.gbExtensoAlert.Controls.Add(Me.TableLayoutPanel22)
        Me.gbExtensoAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbExtensoAlert.Location = New System.Drawing.Point(4, 119)
        Me.gbExtensoAlert.Name = "gbExtensoAlert"
        Me.gbExtensoAlert.Size = New System.Drawing.Size(292, 558)
        Me.gbExtensoAlert.TabIndex = 20
        Me.gbExtensoAlert.TabStop = False
        Me.gbExtensoAlert.Text = "Red Alert"
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel22.ColumnCount = 1
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.lvExtensoRecipients, 0, 1)
        Me.TableLayoutPanel22.Controls.Add(Me.chbExtensoSelectAll, 0, 2)
        Me.TableLayoutPanel22.Controls.Add(Me.TableLayoutPanel25, 0, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 3
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(286, 539)
        Me.TableLayoutPanel22.TabIndex = 0
        '
        'lvExtensoRecipients
        '
        Me.lvExtensoRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvExtensoRecipients.HideSelection = False
        Me.lvExtensoRecipients.Location = New System.Drawing.Point(4, 42)
        Me.lvExtensoRecipients.Name = "lvExtensoRecipients"
        Me.lvExtensoRecipients.Size = New System.Drawing.Size(278, 465)
        Me.lvExtensoRecipients.TabIndex = 2
        Me.lvExtensoRecipients.UseCompatibleStateImageBehavior = False
        '
        'chbExtensoSelectAll
        '
        Me.chbExtensoSelectAll.AutoSize = True
        Me.chbExtensoSelectAll.Location = New System.Drawing.Point(6, 516)
        Me.chbExtensoSelectAll.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbExtensoSelectAll.Name = "chbExtensoSelectAll"
        Me.chbExtensoSelectAll.Size = New System.Drawing.Size(170, 17)
        Me.chbExtensoSelectAll.TabIndex = 3
        Me.chbExtensoSelectAll.Text = "Select/Deselect All Recipients"
        Me.chbExtensoSelectAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel25.ColumnCount = 2
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.btExtensoAlert, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.btExtensoEditRecip, 1, 0)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 1
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(278, 31)
        Me.TableLayoutPanel25.TabIndex = 4
        '
        'btExtensoAlert
        '
        Me.btExtensoAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btExtensoAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btExtensoAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btExtensoAlert.Location = New System.Drawing.Point(4, 4)
        Me.btExtensoAlert.Name = "btExtensoAlert"
        Me.btExtensoAlert.Size = New System.Drawing.Size(159, 23)
        Me.btExtensoAlert.TabIndex = 0
        Me.btExtensoAlert.Text = "Red Alert!!!"
        Me.btExtensoAlert.UseVisualStyleBackColor = False
        '
        'btExtensoEditRecip
        '
        Me.btExtensoEditRecip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btExtensoEditRecip.Location = New System.Drawing.Point(170, 4)
        Me.btExtensoEditRecip.Name = "btExtensoEditRecip"
        Me.btExtensoEditRecip.Size = New System.Drawing.Size(104, 23)
        Me.btExtensoEditRecip.TabIndex = 1
        Me.btExtensoEditRecip.Text = "Edit Recipients"
        Me.btExtensoEditRecip.UseVisualStyleBackColor = True
        '
        'gbExtensoAreaMonit
        '
        Me.gbExtensoAreaMonit.Controls.Add(Me.cbExtensoArea)
        Me.gbExtensoAreaMonit.Controls.Add(Me.Label29)
        Me.gbExtensoAreaMonit.Controls.Add(Me.cbExtensoMonit)
        Me.gbExtensoAreaMonit.Controls.Add(Me.Label30)
        Me.gbExtensoAreaMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbExtensoAreaMonit.Location = New System.Drawing.Point(4, 4)
        Me.gbExtensoAreaMonit.Name = "gbExtensoAreaMonit"
        Me.gbExtensoAreaMonit.Size = New System.Drawing.Size(292, 77)
        Me.gbExtensoAreaMonit.TabIndex = 13
        Me.gbExtensoAreaMonit.TabStop = False
        Me.gbExtensoAreaMonit.Text = "Area and Type of Monitoring"
        '
        'cbExtensoArea
        '
        Me.cbExtensoArea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExtensoArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExtensoArea.FormattingEnabled = True
        Me.cbExtensoArea.Location = New System.Drawing.Point(99, 19)
        Me.cbExtensoArea.Name = "cbExtensoArea"
        Me.cbExtensoArea.Size = New System.Drawing.Size(187, 21)
        Me.cbExtensoArea.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(11, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Area:"
        '
        'cbExtensoMonit
        '
        Me.cbExtensoMonit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExtensoMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExtensoMonit.FormattingEnabled = True
        Me.cbExtensoMonit.Location = New System.Drawing.Point(99, 46)
        Me.cbExtensoMonit.Name = "cbExtensoMonit"
        Me.cbExtensoMonit.Size = New System.Drawing.Size(187, 21)
        Me.cbExtensoMonit.TabIndex = 10
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(11, 49)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(82, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "Monitoring type:"
        '
        'btExtensoView
        '
        Me.btExtensoView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btExtensoView.Location = New System.Drawing.Point(4, 88)
        Me.btExtensoView.Name = "btExtensoView"
        Me.btExtensoView.Size = New System.Drawing.Size(292, 24)
        Me.btExtensoView.TabIndex = 21
        Me.btExtensoView.Text = "Show ->"
        Me.btExtensoView.UseVisualStyleBackColor = True
        '
        'TabControl6
        '
        Me.TabControl6.Controls.Add(Me.tpExtensoLimit)
        Me.TabControl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl6.Location = New System.Drawing.Point(0, 0)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(696, 681)
        Me.TabControl6.TabIndex = 2
        '
        'tpExtensoLimit
        '
        Me.tpExtensoLimit.Controls.Add(Me.TableLayoutPanel26)
        Me.tpExtensoLimit.Location = New System.Drawing.Point(4, 22)
        Me.tpExtensoLimit.Name = "tpExtensoLimit"
        Me.tpExtensoLimit.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpExtensoLimit.Size = New System.Drawing.Size(688, 655)
        Me.tpExtensoLimit.TabIndex = 0
        Me.tpExtensoLimit.Text = "Above-limit values"
        Me.tpExtensoLimit.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel26.ColumnCount = 1
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.dgvExtensoWarning, 0, 2)
        Me.TableLayoutPanel26.Controls.Add(Me.TableLayoutPanel27, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label33, 0, 1)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 3
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(682, 649)
        Me.TableLayoutPanel26.TabIndex = 1
        '
        'dgvExtensoWarning
        '
        Me.dgvExtensoWarning.AllowUserToAddRows = False
        Me.dgvExtensoWarning.AllowUserToDeleteRows = False
        Me.dgvExtensoWarning.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvExtensoWarning.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExtensoWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvExtensoWarning.Location = New System.Drawing.Point(4, 216)
        Me.dgvExtensoWarning.Name = "dgvExtensoWarning"
        Me.dgvExtensoWarning.RowHeadersWidth = 82
        Me.dgvExtensoWarning.Size = New System.Drawing.Size(674, 429)
        Me.dgvExtensoWarning.TabIndex = 0
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel27.ColumnCount = 2
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.Label32, 1, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.dgvExtensoOverview, 1, 1)
        Me.TableLayoutPanel27.Controls.Add(Me.dgvExtensoTop10, 0, 1)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.RowCount = 2
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(674, 180)
        Me.TableLayoutPanel27.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 6)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(188, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Top 10 points with the highest A-value"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(510, 6)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(124, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "Warning status overview"
        '
        'dgvExtensoOverview
        '
        Me.dgvExtensoOverview.AllowUserToAddRows = False
        Me.dgvExtensoOverview.AllowUserToDeleteRows = False
        Me.dgvExtensoOverview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvExtensoOverview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExtensoOverview.ColumnHeadersVisible = False
        Me.dgvExtensoOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvExtensoOverview.Location = New System.Drawing.Point(508, 29)
        Me.dgvExtensoOverview.Name = "dgvExtensoOverview"
        Me.dgvExtensoOverview.RowHeadersWidth = 82
        Me.dgvExtensoOverview.Size = New System.Drawing.Size(162, 147)
        Me.dgvExtensoOverview.TabIndex = 2
        '
        'dgvExtensoTop10
        '
        Me.dgvExtensoTop10.AllowUserToAddRows = False
        Me.dgvExtensoTop10.AllowUserToDeleteRows = False
        Me.dgvExtensoTop10.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvExtensoTop10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExtensoTop10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvExtensoTop10.Location = New System.Drawing.Point(4, 29)
        Me.dgvExtensoTop10.Name = "dgvExtensoTop10"
        Me.dgvExtensoTop10.RowHeadersWidth = 82
        Me.dgvExtensoTop10.Size = New System.Drawing.Size(497, 147)
        Me.dgvExtensoTop10.TabIndex = 3
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 193)
        Me.Label33.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(148, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Complete warning status table"
        '
        'fOverLimit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fOverLimit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fOverLimit"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.gbAlert.ResumeLayout(False)
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpLimit.ResumeLayout(False)
        CType(Me.dgvMinMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.tpEnviro.ResumeLayout(False)
        Me.tpInclino.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbInclinoAlert.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.tpInclinoLimit.ResumeLayout(False)
        CType(Me.dgvInclinoLimits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpConverg.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbConvergAlert.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.gbAreaMonit.ResumeLayout(False)
        Me.gbAreaMonit.PerformLayout()
        Me.gbGTM.ResumeLayout(False)
        Me.gbGTM.PerformLayout()
        Me.gbMP.ResumeLayout(False)
        Me.gbMP.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.tpConvergLimit.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.dgvWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        CType(Me.dgvOveview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTop10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSurvey.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.gbSurveyAlert.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.gbSurveyAreaMonit.ResumeLayout(False)
        Me.gbSurveyAreaMonit.PerformLayout()
        Me.TabControl5.ResumeLayout(False)
        Me.tpSurveyLimit.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        CType(Me.dgvSurveyWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        CType(Me.dgvSurveyOverview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSurveyTop10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSurveyMissing.ResumeLayout(False)
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.TableLayoutPanel28.PerformLayout()
        CType(Me.dgvSurveyMissing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        Me.tpExtensometry.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.gbExtensoAlert.ResumeLayout(False)
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.gbExtensoAreaMonit.ResumeLayout(False)
        Me.gbExtensoAreaMonit.PerformLayout()
        Me.TabControl6.ResumeLayout(False)
        Me.tpExtensoLimit.ResumeLayout(False)
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        CType(Me.dgvExtensoWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.TableLayoutPanel27.PerformLayout()
        CType(Me.dgvExtensoOverview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvExtensoTop10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
