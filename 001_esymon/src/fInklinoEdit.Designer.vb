Partial Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Plain layout: area, monitoring type, author and alert on the left; the edit tabs on the right.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbAuthor = New System.Windows.Forms.ComboBox()
        Me.btEditAuthor = New System.Windows.Forms.Button()
        Me.gbAlert = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lvRecipients = New System.Windows.Forms.ListView()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.btEditRecip = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lvObjekty = New System.Windows.Forms.ListView()
        Me.btAlert = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpEditBHs = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpAddSingle = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbHorVert_single = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbX = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbY = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbRL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbDatRL = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbAzimuth = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbDepth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbStationing = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbDesc = New System.Windows.Forms.TextBox()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.tpAddBatch = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cbHorVert_batch = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btPaste = New System.Windows.Forms.Button()
        Me.btClear = New System.Windows.Forms.Button()
        Me.btAddBHs = New System.Windows.Forms.Button()
        Me.dgvBatchBHs = New System.Windows.Forms.DataGridView()
        Me.tpDelete = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbObject = New System.Windows.Forms.ComboBox()
        Me.dgvObject = New System.Windows.Forms.DataGridView()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.tpData = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.tpAddNewInclino = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.chbObject = New System.Windows.Forms.CheckBox()
        Me.cbObjectNewData = New System.Windows.Forms.ComboBox()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.dtpNewData = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cbHorVert = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudRow = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.btPasteNewData = New System.Windows.Forms.Button()
        Me.btClearNewData = New System.Windows.Forms.Button()
        Me.btCheckNewData = New System.Windows.Forms.Button()
        Me.btSaveNewData = New System.Windows.Forms.Button()
        Me.dgvNewData = New System.Windows.Forms.DataGridView()
        Me.tpDelInclino = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbObj2Del = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbDate2Del = New System.Windows.Forms.ComboBox()
        Me.btDeleteData = New System.Windows.Forms.Button()
        Me.dgvData2Del = New System.Windows.Forms.DataGridView()
        Me.tpLimits = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dgvLimits = New System.Windows.Forms.DataGridView()
        Me.btSaveLimits = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.bWorkerLimits = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.ProgressBar1})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(280, 17)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(475, 16)
        '
        'SplitContainer1: settings on the left (Panel1), tabs on the right (Panel2)
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 678)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbArea, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cbMonit, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 2)
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label11, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel19, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.gbAlert, 0, 4)
        Me.TableLayoutPanel1.SetColumnSpan(Me.gbAlert, 2)
        Me.Label1.AutoSize = True
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.Name = "Label1"
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.Name = "cbArea"
        Me.Label2.AutoSize = True
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.Name = "Label2"
        Me.cbMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.Name = "cbMonit"
        Me.Label11.AutoSize = True
        Me.Label11.Name = "Label11"
        Me.Label3.AutoSize = True
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.Name = "Label3"
        '
        'TableLayoutPanel19: author list and its edit button
        '
        Me.TableLayoutPanel19.AutoSize = True
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.Controls.Add(Me.cbAuthor, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.btEditAuthor, 1, 0)
        Me.cbAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAuthor.Name = "cbAuthor"
        Me.btEditAuthor.Name = "btEditAuthor"
        Me.btEditAuthor.Size = New System.Drawing.Size(30, 23)
        Me.btEditAuthor.Text = "..."
        '
        'gbAlert
        '
        Me.gbAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAlert.Name = "gbAlert"
        Me.gbAlert.Controls.Add(Me.TableLayoutPanel23)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.ColumnCount = 1
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.RowCount = 6
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel23.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.lvRecipients, 0, 1)
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel24, 0, 2)
        Me.TableLayoutPanel23.Controls.Add(Me.Label24, 0, 3)
        Me.TableLayoutPanel23.Controls.Add(Me.lvObjekty, 0, 4)
        Me.TableLayoutPanel23.Controls.Add(Me.btAlert, 0, 5)
        Me.Label23.AutoSize = True
        Me.Label23.Name = "Label23"
        Me.lvRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRecipients.Name = "lvRecipients"
        Me.TableLayoutPanel24.AutoSize = True
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.Controls.Add(Me.chbSelectAll, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.btEditRecip, 1, 0)
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.btEditRecip.AutoSize = True
        Me.btEditRecip.Name = "btEditRecip"
        Me.Label24.AutoSize = True
        Me.Label24.Name = "Label24"
        Me.lvObjekty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvObjekty.Name = "lvObjekty"
        Me.btAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btAlert.Name = "btAlert"
        '
        'TabControl1: edit objects, data, limit values
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Controls.Add(Me.tpEditBHs)
        Me.TabControl1.Controls.Add(Me.tpData)
        Me.TabControl1.Controls.Add(Me.tpLimits)
        Me.tpEditBHs.Name = "tpEditBHs"
        Me.tpEditBHs.Controls.Add(Me.TabControl2)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Controls.Add(Me.tpAddSingle)
        Me.TabControl2.Controls.Add(Me.tpAddBatch)
        Me.TabControl2.Controls.Add(Me.tpDelete)
        '
        'tpAddSingle: one new object
        '
        Me.tpAddSingle.Name = "tpAddSingle"
        Me.tpAddSingle.Controls.Add(Me.TableLayoutPanel2)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowCount = 11
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbHorVert_single, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tbName, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tbX, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.tbY, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbRL, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbDatRL, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.tbAzimuth, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.tbDepth, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.tbStationing, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.tbDesc, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.btCreate, 1, 10)
        Me.Label19.AutoSize = True
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.Name = "Label19"
        Me.Label12.AutoSize = True
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.Name = "Label12"
        Me.Label4.AutoSize = True
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.Name = "Label4"
        Me.Label5.AutoSize = True
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.Name = "Label5"
        Me.Label7.AutoSize = True
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.Name = "Label7"
        Me.Label8.AutoSize = True
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.Name = "Label8"
        Me.Label9.AutoSize = True
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.Name = "Label9"
        Me.Label10.AutoSize = True
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.Name = "Label10"
        Me.Label13.AutoSize = True
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.Name = "Label13"
        Me.Label6.AutoSize = True
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.Name = "Label6"
        Me.cbHorVert_single.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbHorVert_single.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHorVert_single.Name = "cbHorVert_single"
        Me.tbName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbName.Name = "tbName"
        Me.tbX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbX.Name = "tbX"
        Me.tbY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbY.Name = "tbY"
        Me.tbRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRL.Name = "tbRL"
        Me.tbDatRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDatRL.Name = "tbDatRL"
        Me.tbAzimuth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAzimuth.Name = "tbAzimuth"
        Me.tbDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDepth.Name = "tbDepth"
        Me.tbStationing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbStationing.Name = "tbStationing"
        Me.tbDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDesc.Name = "tbDesc"
        Me.btCreate.AutoSize = True
        Me.btCreate.Name = "btCreate"
        '
        'tpAddBatch: a batch of new objects pasted from the clipboard
        '
        Me.tpAddBatch.Name = "tpAddBatch"
        Me.tpAddBatch.Controls.Add(Me.TableLayoutPanel3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel29, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.dgvBatchBHs, 0, 2)
        Me.TableLayoutPanel29.AutoSize = True
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.ColumnCount = 2
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.cbHorVert_batch, 1, 0)
        Me.Label20.AutoSize = True
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.Name = "Label20"
        Me.cbHorVert_batch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHorVert_batch.Name = "cbHorVert_batch"
        Me.cbHorVert_batch.Size = New System.Drawing.Size(150, 21)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.Controls.Add(Me.btPaste, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btClear, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btAddBHs, 2, 0)
        Me.btPaste.AutoSize = True
        Me.btPaste.Name = "btPaste"
        Me.btClear.AutoSize = True
        Me.btClear.Name = "btClear"
        Me.btAddBHs.AutoSize = True
        Me.btAddBHs.Name = "btAddBHs"
        Me.dgvBatchBHs.AllowUserToAddRows = False
        Me.dgvBatchBHs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBatchBHs.Name = "dgvBatchBHs"
        '
        'tpDelete: delete objects
        '
        Me.tpDelete.Name = "tpDelete"
        Me.tpDelete.Controls.Add(Me.TableLayoutPanel5)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.dgvObject, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.btDelete, 0, 2)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cbObject, 1, 0)
        Me.Label18.AutoSize = True
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.Name = "Label18"
        Me.cbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Size = New System.Drawing.Size(200, 21)
        Me.dgvObject.AllowUserToAddRows = False
        Me.dgvObject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvObject.Name = "dgvObject"
        Me.dgvObject.ReadOnly = True
        Me.btDelete.AutoSize = True
        Me.btDelete.Name = "btDelete"
        '
        'tpData: TabControl3 with new data and deleting data
        '
        Me.tpData.Name = "tpData"
        Me.tpData.Controls.Add(Me.TabControl3)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Controls.Add(Me.tpAddNewInclino)
        Me.TabControl3.Controls.Add(Me.tpDelInclino)
        Me.tpAddNewInclino.Name = "tpAddNewInclino"
        Me.tpAddNewInclino.Controls.Add(Me.TableLayoutPanel14)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.RowCount = 3
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel15, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel17, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.dgvNewData, 0, 2)
        Me.TableLayoutPanel15.AutoSize = True
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.ColumnCount = 4
        Me.TableLayoutPanel15.RowCount = 2
        Me.TableLayoutPanel15.Controls.Add(Me.chbObject, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.cbObjectNewData, 1, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label17, 2, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.cbHorVert, 3, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.chbDate, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.dtpNewData, 1, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.Label14, 2, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.nudRow, 3, 1)
        Me.chbObject.AutoSize = True
        Me.chbObject.Name = "chbObject"
        Me.cbObjectNewData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObjectNewData.Name = "cbObjectNewData"
        Me.cbObjectNewData.Size = New System.Drawing.Size(170, 21)
        Me.chbDate.AutoSize = True
        Me.chbDate.Name = "chbDate"
        Me.dtpNewData.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpNewData.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpNewData.Name = "dtpNewData"
        Me.dtpNewData.Size = New System.Drawing.Size(170, 20)
        Me.Label17.AutoSize = True
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.Name = "Label17"
        Me.cbHorVert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHorVert.Name = "cbHorVert"
        Me.cbHorVert.Size = New System.Drawing.Size(150, 21)
        Me.Label14.AutoSize = True
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.Name = "Label14"
        Me.nudRow.Name = "nudRow"
        Me.nudRow.Size = New System.Drawing.Size(60, 20)
        Me.TableLayoutPanel17.AutoSize = True
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.ColumnCount = 4
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.Controls.Add(Me.btPasteNewData, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btClearNewData, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btCheckNewData, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btSaveNewData, 3, 0)
        Me.btPasteNewData.AutoSize = True
        Me.btPasteNewData.Name = "btPasteNewData"
        Me.btClearNewData.AutoSize = True
        Me.btClearNewData.Name = "btClearNewData"
        Me.btCheckNewData.AutoSize = True
        Me.btCheckNewData.Name = "btCheckNewData"
        Me.btSaveNewData.AutoSize = True
        Me.btSaveNewData.Name = "btSaveNewData"
        Me.dgvNewData.AllowUserToAddRows = False
        Me.dgvNewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvNewData.Name = "dgvNewData"
        '
        'tpDelInclino: delete the data of one object and date
        '
        Me.tpDelInclino.Name = "tpDelInclino"
        Me.tpDelInclino.Controls.Add(Me.TableLayoutPanel25)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.ColumnCount = 1
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.RowCount = 2
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel26, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.dgvData2Del, 0, 1)
        Me.TableLayoutPanel26.AutoSize = True
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.ColumnCount = 5
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.cbObj2Del, 1, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label16, 2, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.cbDate2Del, 3, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.btDeleteData, 4, 0)
        Me.Label15.AutoSize = True
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.Name = "Label15"
        Me.cbObj2Del.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObj2Del.Name = "cbObj2Del"
        Me.cbObj2Del.Size = New System.Drawing.Size(170, 21)
        Me.Label16.AutoSize = True
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.Name = "Label16"
        Me.cbDate2Del.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDate2Del.Name = "cbDate2Del"
        Me.cbDate2Del.Size = New System.Drawing.Size(170, 21)
        Me.btDeleteData.AutoSize = True
        Me.btDeleteData.Name = "btDeleteData"
        Me.dgvData2Del.AllowUserToAddRows = False
        Me.dgvData2Del.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData2Del.Name = "dgvData2Del"
        Me.dgvData2Del.ReadOnly = True
        '
        'tpLimits: limit values of the objects
        '
        Me.tpLimits.Name = "tpLimits"
        Me.tpLimits.Controls.Add(Me.TableLayoutPanel30)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.ColumnCount = 1
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.RowCount = 4
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel30.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.Label22, 0, 1)
        Me.TableLayoutPanel30.Controls.Add(Me.dgvLimits, 0, 2)
        Me.TableLayoutPanel30.Controls.Add(Me.btSaveLimits, 0, 3)
        Me.Label21.AutoSize = True
        Me.Label21.Name = "Label21"
        Me.Label22.AutoSize = True
        Me.Label22.Name = "Label22"
        Me.dgvLimits.AllowUserToAddRows = False
        Me.dgvLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLimits.Name = "dgvLimits"
        Me.btSaveLimits.AutoSize = True
        Me.btSaveLimits.Name = "btSaveLimits"
        '
        'ContextMenuStrip1: delete menu of the object grid
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Text = "Delete"
        '
        'fInklinoEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fInklinoEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpEditBHs As TabPage
    Friend WithEvents tpData As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents tpAddSingle As TabPage
    Friend WithEvents btCreate As Button
    Friend WithEvents tbDesc As TextBox
    Friend WithEvents tbY As TextBox
    Friend WithEvents tbX As TextBox
    Friend WithEvents tbName As TextBox
    Friend WithEvents tbDatRL As TextBox
    Friend WithEvents tbRL As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents tpAddBatch As TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents dgvBatchBHs As DataGridView
    Friend WithEvents btClear As Button
    Friend WithEvents btPaste As Button
    Friend WithEvents btAddBHs As Button
    Friend WithEvents tpDelete As TabPage
    Friend WithEvents cbObject As ComboBox
    Friend WithEvents dgvObject As DataGridView
    Friend WithEvents btDelete As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents chbDate As CheckBox
    Friend WithEvents dtpNewData As DateTimePicker
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents chbObject As CheckBox
    Friend WithEvents cbObjectNewData As ComboBox
    Friend WithEvents dgvNewData As DataGridView
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
    Friend WithEvents cbAuthor As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ProgressBar1 As ToolStripProgressBar
    Friend WithEvents TableLayoutPanel20 As TableLayoutPanel
    Friend WithEvents tbAzimuth As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents btEditAuthor As Button
    Friend WithEvents TableLayoutPanel21 As TableLayoutPanel
End Class
