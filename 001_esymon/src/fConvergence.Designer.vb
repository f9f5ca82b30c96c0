Partial Class fConvergence
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbTunnelTube = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbTunnelMouth = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbAuthor = New System.Windows.Forms.ComboBox()
        Me.btEditAuthor = New System.Windows.Forms.Button()
        Me.chbImportFromFile = New System.Windows.Forms.CheckBox()
        Me.btImportData = New System.Windows.Forms.Button()
        Me.chbHeader = New System.Windows.Forms.CheckBox()
        Me.chbFirstDate = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.btHeurValPar = New System.Windows.Forms.Button()
        Me.btHeurObj = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpNew = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbPointIDAdd = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbX = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbY = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbZ = New System.Windows.Forms.TextBox()
        Me.tpExisting = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbPointName = New System.Windows.Forms.TextBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.btPaste = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rtbComments = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.btKontrola = New System.Windows.Forms.Button()
        Me.btAddData = New System.Windows.Forms.Button()
        Me.TableLayoutPanel34 = New System.Windows.Forms.TableLayoutPanel()
        Me.btViewWarn = New System.Windows.Forms.Button()
        Me.chbWarnEditObjs = New System.Windows.Forms.CheckBox()
        Me.btDemage = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpInsertData = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dgvImportData = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbObject4PDF = New System.Windows.Forms.ComboBox()
        Me.btAddPDFs = New System.Windows.Forms.Button()
        Me.chbEnforcePDFwrite = New System.Windows.Forms.CheckBox()
        Me.dgvImportPDFs = New System.Windows.Forms.DataGridView()
        Me.tpEditBHs = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.tpAddSingle = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbX_single = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbY_single = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tbRL = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbDatRL = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tbTube = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.tbPortal = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbStope = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tbStationing = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tbDesc = New System.Windows.Forms.TextBox()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.tpAddBatch = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvBatchBHs = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.btPasteBatch = New System.Windows.Forms.Button()
        Me.btClear = New System.Windows.Forms.Button()
        Me.btAddBHs = New System.Windows.Forms.Button()
        Me.tpDelete = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbObject = New System.Windows.Forms.ComboBox()
        Me.dgvObject = New System.Windows.Forms.DataGridView()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1: status text over the left panel, progress bar over the right one
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.AutoSize = False
        Me.myStatusLabel.Size = New System.Drawing.Size(320, 17)
        Me.myStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(800, 16)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'TableLayoutPanel1: left panel; rows 11 to 14 (point tabs, paste, comments) are collapsed in Load
        '
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowCount = 18
        For i As Integer = 0 To 10
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Next
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbArea, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cbMonit, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbTunnelTube, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbTunnelMouth, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cbAuthor, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btEditAuthor, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chbImportFromFile, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btImportData, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chbHeader, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.chbFirstDate, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel19, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl2, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.btPaste, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.rtbComments, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel16, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel34, 0, 16)
        For Each c As System.Windows.Forms.Control In New System.Windows.Forms.Control() {Me.chbImportFromFile, Me.btImportData, Me.chbHeader, Me.chbFirstDate, Me.TableLayoutPanel19,
                Me.TabControl2, Me.btPaste, Me.Label12, Me.rtbComments, Me.TableLayoutPanel16, Me.TableLayoutPanel34}
            Me.TableLayoutPanel1.SetColumnSpan(c, 2)
        Next
        For Each c As System.Windows.Forms.Control In New System.Windows.Forms.Control() {Me.cbArea, Me.cbMonit, Me.cbTunnelTube, Me.cbTunnelMouth, Me.cbAuthor, Me.btEditAuthor,
                Me.btImportData, Me.TableLayoutPanel19, Me.TabControl2, Me.btPaste, Me.rtbComments, Me.TableLayoutPanel16, Me.TableLayoutPanel34}
            c.Dock = System.Windows.Forms.DockStyle.Fill
        Next
        For Each l As System.Windows.Forms.Label In New System.Windows.Forms.Label() {Me.Label1, Me.Label6, Me.Label2, Me.Label3, Me.Label14, Me.Label12, Me.Label5, Me.Label7, Me.Label8,
                Me.Label9, Me.Label10, Me.Label4, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label22, Me.Label25, Me.Label26, Me.Label23, Me.Label21, Me.Label24}
            l.AutoSize = True
            l.Anchor = System.Windows.Forms.AnchorStyles.Left
        Next
        For Each cb As System.Windows.Forms.ComboBox In New System.Windows.Forms.ComboBox() {Me.cbArea, Me.cbMonit, Me.cbTunnelTube, Me.cbTunnelMouth, Me.cbAuthor, Me.cbObject4PDF, Me.cbObject}
            cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Next
        Me.cbArea.Name = "cbArea"
        Me.cbMonit.Name = "cbMonit"
        Me.cbTunnelTube.Name = "cbTunnelTube"
        Me.cbTunnelMouth.Name = "cbTunnelMouth"
        Me.cbAuthor.Name = "cbAuthor"
        Me.btEditAuthor.Name = "btEditAuthor"
        Me.btEditAuthor.Text = "..."
        Me.chbImportFromFile.Name = "chbImportFromFile"
        Me.chbImportFromFile.AutoSize = True
        Me.chbImportFromFile.Checked = True
        Me.btImportData.Name = "btImportData"
        Me.chbHeader.Name = "chbHeader"
        Me.chbHeader.AutoSize = True
        Me.chbFirstDate.Name = "chbFirstDate"
        Me.chbFirstDate.AutoSize = True
        '
        'TableLayoutPanel19: heuristic buttons
        '
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.AutoSize = True
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.btHeurValPar, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.btHeurObj, 1, 0)
        Me.btHeurValPar.Name = "btHeurValPar"
        Me.btHeurValPar.Text = "Heuristics: values"
        Me.btHeurValPar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btHeurObj.Name = "btHeurObj"
        Me.btHeurObj.Text = "Heuristics: objects"
        Me.btHeurObj.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'TabControl2: the new point (first, selected) and the existing points
        '
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Controls.Add(Me.tpNew)
        Me.TabControl2.Controls.Add(Me.tpExisting)
        Me.tpNew.Name = "tpNew"
        Me.tpNew.Controls.Add(Me.TableLayoutPanel8)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel8.SetColumnSpan(Me.Label5, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.tbPointIDAdd, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.tbX, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.Label9, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.tbY, 1, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.Label10, 0, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.tbZ, 1, 4)
        Me.Label8.Text = "X:"
        Me.Label9.Text = "Y:"
        Me.Label10.Text = "Z:"
        Me.tbPointIDAdd.Name = "tbPointIDAdd"
        Me.tbPointIDAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbX.Name = "tbX"
        Me.tbX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbY.Name = "tbY"
        Me.tbY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbZ.Name = "tbZ"
        Me.tbZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpExisting.Name = "tpExisting"
        Me.tpExisting.Controls.Add(Me.TableLayoutPanel7)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.tbPointName, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.ListView1, 0, 1)
        Me.TableLayoutPanel7.SetColumnSpan(Me.ListView1, 2)
        Me.tbPointName.Name = "tbPointName"
        Me.tbPointName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.MultiSelect = False
        Me.TabControl2.SelectedIndex = 0
        Me.btPaste.Name = "btPaste"
        Me.rtbComments.Name = "rtbComments"
        '
        'TableLayoutPanel16: check and upload; TableLayoutPanel34: warning and damage
        '
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.AutoSize = True
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.btKontrola, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.btAddData, 1, 0)
        Me.btKontrola.Name = "btKontrola"
        Me.btKontrola.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btAddData.Name = "btAddData"
        Me.btAddData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel34.Name = "TableLayoutPanel34"
        Me.TableLayoutPanel34.AutoSize = True
        Me.TableLayoutPanel34.ColumnCount = 2
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel34.Controls.Add(Me.btViewWarn, 0, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.chbWarnEditObjs, 1, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.btDemage, 0, 1)
        Me.btViewWarn.Name = "btViewWarn"
        Me.btViewWarn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chbWarnEditObjs.Name = "chbWarnEditObjs"
        Me.chbWarnEditObjs.AutoSize = True
        Me.btDemage.Name = "btDemage"
        Me.btDemage.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'TableLayoutPanel13: import target, import grid, legend, PDF files
        '
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.dgvImportData, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.TableLayoutPanel14, 0, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.TableLayoutPanel17, 0, 3)
        Me.TableLayoutPanel13.Controls.Add(Me.dgvImportPDFs, 0, 4)
        Me.Label11.AutoSize = True
        Me.dgvImportData.Name = "dgvImportData"
        Me.dgvImportData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.AutoSize = True
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Label13, 1, 0)
        Me.Panel1.BackColor = System.Drawing.Color.LightYellow
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Size = New System.Drawing.Size(20, 16)
        Me.Label13.AutoSize = True
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.AutoSize = True
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.ColumnCount = 4
        Me.TableLayoutPanel17.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.cbObject4PDF, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btAddPDFs, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.chbEnforcePDFwrite, 3, 0)
        Me.cbObject4PDF.Name = "cbObject4PDF"
        Me.cbObject4PDF.Width = 160
        Me.btAddPDFs.Name = "btAddPDFs"
        Me.btAddPDFs.AutoSize = True
        Me.chbEnforcePDFwrite.Name = "chbEnforcePDFwrite"
        Me.chbEnforcePDFwrite.AutoSize = True
        Me.dgvImportPDFs.Name = "dgvImportPDFs"
        Me.dgvImportPDFs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvImportPDFs.AllowUserToAddRows = False
        '
        'TabControl1: data import and the editing of the points
        '
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Controls.Add(Me.tpInsertData)
        Me.TabControl1.Controls.Add(Me.tpEditBHs)
        Me.tpInsertData.Name = "tpInsertData"
        Me.tpInsertData.Controls.Add(Me.TableLayoutPanel13)
        Me.tpEditBHs.Name = "tpEditBHs"
        Me.tpEditBHs.Controls.Add(Me.TabControl3)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Controls.Add(Me.tpAddSingle)
        Me.TabControl3.Controls.Add(Me.tpAddBatch)
        Me.TabControl3.Controls.Add(Me.tpDelete)
        '
        'tpAddSingle: one new point
        '
        Me.tpAddSingle.Name = "tpAddSingle"
        Me.tpAddSingle.Controls.Add(Me.TableLayoutPanel18)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Dim oSingle() As System.Windows.Forms.Control = {Me.Label16, Me.tbName, Me.Label17, Me.tbX_single, Me.Label18, Me.tbY_single, Me.Label19, Me.tbRL, Me.Label20, Me.tbDatRL,
            Me.Label22, Me.tbTube, Me.Label25, Me.tbPortal, Me.Label26, Me.tbStope, Me.Label23, Me.tbStationing, Me.Label21, Me.tbDesc}
        For i As Integer = 0 To oSingle.Length - 1
            Me.TableLayoutPanel18.Controls.Add(oSingle(i), i Mod 2, i \ 2)
            If i Mod 2 = 1 Then oSingle(i).Dock = System.Windows.Forms.DockStyle.Fill
        Next
        Me.TableLayoutPanel18.Controls.Add(Me.btCreate, 1, 10)
        Me.tbName.Name = "tbName"
        Me.tbX_single.Name = "tbX_single"
        Me.tbY_single.Name = "tbY_single"
        Me.tbRL.Name = "tbRL"
        Me.tbDatRL.Name = "tbDatRL"
        Me.tbTube.Name = "tbTube"
        Me.tbPortal.Name = "tbPortal"
        Me.tbStope.Name = "tbStope"
        Me.tbStationing.Name = "tbStationing"
        Me.tbDesc.Name = "tbDesc"
        Me.btCreate.Name = "btCreate"
        Me.btCreate.AutoSize = True
        '
        'tpAddBatch: pasted batch of new points
        '
        Me.tpAddBatch.Name = "tpAddBatch"
        Me.tpAddBatch.Controls.Add(Me.TableLayoutPanel28)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel28.ColumnCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel28.Controls.Add(Me.dgvBatchBHs, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TableLayoutPanel29, 0, 1)
        Me.dgvBatchBHs.Name = "dgvBatchBHs"
        Me.dgvBatchBHs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBatchBHs.AllowUserToAddRows = False
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.AutoSize = True
        Me.TableLayoutPanel29.ColumnCount = 3
        Me.TableLayoutPanel29.Controls.Add(Me.btPasteBatch, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.btClear, 1, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.btAddBHs, 2, 0)
        Me.btPasteBatch.Name = "btPasteBatch"
        Me.btPasteBatch.AutoSize = True
        Me.btClear.Name = "btClear"
        Me.btClear.AutoSize = True
        Me.btAddBHs.Name = "btAddBHs"
        Me.btAddBHs.AutoSize = True
        '
        'tpDelete: a point and its records, deleted by value column
        '
        Me.tpDelete.Name = "tpDelete"
        Me.tpDelete.Controls.Add(Me.TableLayoutPanel30)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel30.ColumnCount = 2
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel30.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.cbObject, 1, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.dgvObject, 0, 1)
        Me.TableLayoutPanel30.SetColumnSpan(Me.dgvObject, 2)
        Me.TableLayoutPanel30.Controls.Add(Me.btDelete, 1, 2)
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Width = 250
        Me.dgvObject.Name = "dgvObject"
        Me.dgvObject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvObject.AllowUserToAddRows = False
        Me.dgvObject.ReadOnly = True
        Me.btDelete.Name = "btDelete"
        Me.btDelete.AutoSize = True
        '
        'context menus: deleting a PDF row, deleting the selected record columns
        '
        Me.tsmiDeleteRow.Name = "tsmiDeleteRow"
        Me.tsmiDeleteRow.Text = "Delete row"
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeleteRow})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.bWorker.WorkerReportsProgress = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1184, 639)
        Me.SplitContainer1.SplitterDistance = 340
        '
        'fConvergence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 661)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fConvergence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fConvergence"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents cbTunnelMouth As ComboBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents cbTunnelTube As ComboBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpInsertData As TabPage
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents tbPointName As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents ListView1 As ListView
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents tpExisting As TabPage
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents tpNew As TabPage
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents Label8 As Label
    Friend WithEvents tbX As TextBox
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents tbPointIDAdd As TextBox
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents tbY As TextBox
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents Label10 As Label
    Friend WithEvents tbZ As TextBox
    Friend WithEvents btAddData As Button
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents Label11 As Label
    Friend WithEvents dgvImportData As DataGridView
    Friend WithEvents btPaste As Button
    Friend WithEvents chbHeader As CheckBox
    Friend WithEvents rtbComments As RichTextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents btImportData As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents chbImportFromFile As CheckBox
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents btKontrola As Button
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents Label13 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents Label14 As Label
    Friend WithEvents cbAuthor As ComboBox
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents Label15 As Label
    Friend WithEvents cbObject4PDF As ComboBox
    Friend WithEvents btAddPDFs As Button
    Friend WithEvents dgvImportPDFs As DataGridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
End Class
