Partial Class fAddDocs
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbMonitor = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.chlbObjects = New System.Windows.Forms.CheckedListBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tbDoc2upload = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btOpen = New System.Windows.Forms.Button()
        Me.btOk = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbNewFile = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbExistingFile = New System.Windows.Forms.RadioButton()
        Me.lvExisting = New System.Windows.Forms.ListView()
        Me.tbSelect = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.myProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpAdd = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbTargetFolder = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tpDel = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbAreaDel = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbMonitorDel = New System.Windows.Forms.ComboBox()
        Me.lbObjects = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.btCloseDel = New System.Windows.Forms.Button()
        Me.btOkDel = New System.Windows.Forms.Button()
        Me.btDelLink = New System.Windows.Forms.Button()
        Me.lvDoc2Del = New System.Windows.Forms.ListView()
        Me.tpRepair = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbAreaRep = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbMonitorRep = New System.Windows.Forms.ComboBox()
        Me.lbObjectsRep = New System.Windows.Forms.ListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.btCloseRep = New System.Windows.Forms.Button()
        Me.btOKRep = New System.Windows.Forms.Button()
        Me.lvDoc2Rep = New System.Windows.Forms.ListView()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbFile2Repair = New System.Windows.Forms.TextBox()
        Me.btOpen2Rep = New System.Windows.Forms.Button()
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpAdd.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.tpDel.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.tpRepair.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbArea
        '
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(308, 4)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(450, 21)
        Me.cbArea.TabIndex = 0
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Monitoring:"
        '
        'cbMonitor
        '
        Me.cbMonitor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMonitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonitor.FormattingEnabled = True
        Me.cbMonitor.Location = New System.Drawing.Point(308, 4)
        Me.cbMonitor.Name = "cbMonitor"
        Me.cbMonitor.Size = New System.Drawing.Size(450, 21)
        Me.cbMonitor.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 78)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Objects:"
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Location = New System.Drawing.Point(6, 311)
        Me.chbSelectAll.Margin = New System.Windows.Forms.Padding(5)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chbSelectAll.TabIndex = 6
        Me.chbSelectAll.Text = "Select all"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'chlbObjects
        '
        Me.chlbObjects.CheckOnClick = True
        Me.chlbObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chlbObjects.FormattingEnabled = True
        Me.chlbObjects.Location = New System.Drawing.Point(4, 100)
        Me.chlbObjects.MultiColumn = True
        Me.chlbObjects.Name = "chlbObjects"
        Me.chlbObjects.Size = New System.Drawing.Size(762, 202)
        Me.chlbObjects.TabIndex = 7
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'tbDoc2upload
        '
        Me.tbDoc2upload.AllowDrop = True
        Me.tbDoc2upload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDoc2upload.Location = New System.Drawing.Point(78, 4)
        Me.tbDoc2upload.Name = "tbDoc2upload"
        Me.tbDoc2upload.Size = New System.Drawing.Size(582, 20)
        Me.tbDoc2upload.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "File:"
        '
        'btOpen
        '
        Me.btOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpen.Location = New System.Drawing.Point(667, 4)
        Me.btOpen.Name = "btOpen"
        Me.btOpen.Size = New System.Drawing.Size(69, 20)
        Me.btOpen.TabIndex = 10
        Me.btOpen.Text = "..."
        Me.btOpen.UseVisualStyleBackColor = True
        '
        'btOk
        '
        Me.btOk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOk.Location = New System.Drawing.Point(384, 4)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(374, 21)
        Me.btOk.TabIndex = 14
        Me.btOk.Text = "OK"
        Me.btOk.UseVisualStyleBackColor = True
        '
        'btClose
        '
        Me.btClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btClose.Location = New System.Drawing.Point(4, 4)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(373, 21)
        Me.btClose.TabIndex = 15
        Me.btClose.Text = "Close"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 337)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(762, 294)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel8, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(756, 275)
        Me.TableLayoutPanel5.TabIndex = 16
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.rbNewFile, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(748, 68)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'rbNewFile
        '
        Me.rbNewFile.AutoSize = True
        Me.rbNewFile.Location = New System.Drawing.Point(6, 6)
        Me.rbNewFile.Margin = New System.Windows.Forms.Padding(5)
        Me.rbNewFile.Name = "rbNewFile"
        Me.rbNewFile.Size = New System.Drawing.Size(83, 17)
        Me.rbNewFile.TabIndex = 0
        Me.rbNewFile.TabStop = True
        Me.rbNewFile.Text = "Add new file"
        Me.rbNewFile.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.tbDoc2upload, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btOpen, 2, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(4, 36)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(740, 28)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.rbExistingFile, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.lvExisting, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.tbSelect, 0, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(4, 79)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(748, 192)
        Me.TableLayoutPanel8.TabIndex = 1
        '
        'rbExistingFile
        '
        Me.rbExistingFile.AutoSize = True
        Me.rbExistingFile.Location = New System.Drawing.Point(6, 6)
        Me.rbExistingFile.Margin = New System.Windows.Forms.Padding(5)
        Me.rbExistingFile.Name = "rbExistingFile"
        Me.rbExistingFile.Size = New System.Drawing.Size(109, 17)
        Me.rbExistingFile.TabIndex = 11
        Me.rbExistingFile.TabStop = True
        Me.rbExistingFile.Text = "Select existing file"
        Me.rbExistingFile.UseVisualStyleBackColor = True
        '
        'lvExisting
        '
        Me.lvExisting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvExisting.HideSelection = False
        Me.lvExisting.Location = New System.Drawing.Point(4, 64)
        Me.lvExisting.Name = "lvExisting"
        Me.lvExisting.Size = New System.Drawing.Size(740, 124)
        Me.lvExisting.TabIndex = 14
        Me.lvExisting.UseCompatibleStateImageBehavior = False
        '
        'tbSelect
        '
        Me.tbSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSelect.Location = New System.Drawing.Point(4, 36)
        Me.tbSelect.Name = "tbSelect"
        Me.tbSelect.Size = New System.Drawing.Size(740, 20)
        Me.tbSelect.TabIndex = 15
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatus, Me.myProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 739)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 17
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatus
        '
        Me.myStatus.Name = "myStatus"
        Me.myStatus.Size = New System.Drawing.Size(567, 17)
        Me.myStatus.Spring = True
        Me.myStatus.Text = "Ready..."
        Me.myStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'myProgressBar
        '
        Me.myProgressBar.Name = "myProgressBar"
        Me.myProgressBar.Size = New System.Drawing.Size(200, 16)
        '
        'bWorker
        '
        Me.bWorker.WorkerReportsProgress = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpAdd)
        Me.TabControl1.Controls.Add(Me.tpDel)
        Me.TabControl1.Controls.Add(Me.tpRepair)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 739)
        Me.TabControl1.TabIndex = 18
        '
        'tpAdd
        '
        Me.tpAdd.Controls.Add(Me.TableLayoutPanel1)
        Me.tpAdd.Location = New System.Drawing.Point(4, 22)
        Me.tpAdd.Name = "tpAdd"
        Me.tpAdd.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAdd.Size = New System.Drawing.Size(776, 713)
        Me.tpAdd.TabIndex = 0
        Me.tpAdd.Text = "Add file"
        Me.tpAdd.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chlbObjects, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chbSelectAll, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel13, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(770, 707)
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
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cbMonitor, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btClose, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btOk, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(4, 674)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel4.TabIndex = 17
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.cbTargetFolder, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(4, 638)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel13.TabIndex = 18
        '
        'cbTargetFolder
        '
        Me.cbTargetFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbTargetFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTargetFolder.FormattingEnabled = True
        Me.cbTargetFolder.Location = New System.Drawing.Point(308, 4)
        Me.cbTargetFolder.Name = "cbTargetFolder"
        Me.cbTargetFolder.Size = New System.Drawing.Size(450, 21)
        Me.cbTargetFolder.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 6)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Target folder:"
        '
        'tpDel
        '
        Me.tpDel.Controls.Add(Me.TableLayoutPanel9)
        Me.tpDel.Location = New System.Drawing.Point(4, 22)
        Me.tpDel.Name = "tpDel"
        Me.tpDel.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDel.Size = New System.Drawing.Size(776, 713)
        Me.tpDel.TabIndex = 1
        Me.tpDel.Text = "Delete file"
        Me.tpDel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel10, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel11, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.lbObjects, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel12, 0, 6)
        Me.TableLayoutPanel9.Controls.Add(Me.lvDoc2Del, 0, 5)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 7
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(770, 707)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.cbAreaDel, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Area"
        '
        'cbAreaDel
        '
        Me.cbAreaDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAreaDel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAreaDel.FormattingEnabled = True
        Me.cbAreaDel.Location = New System.Drawing.Point(308, 4)
        Me.cbAreaDel.Name = "cbAreaDel"
        Me.cbAreaDel.Size = New System.Drawing.Size(450, 21)
        Me.cbAreaDel.TabIndex = 1
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.cbMonitorDel, 1, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel11.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Monitoring"
        '
        'cbMonitorDel
        '
        Me.cbMonitorDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMonitorDel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonitorDel.FormattingEnabled = True
        Me.cbMonitorDel.Location = New System.Drawing.Point(308, 4)
        Me.cbMonitorDel.Name = "cbMonitorDel"
        Me.cbMonitorDel.Size = New System.Drawing.Size(450, 21)
        Me.cbMonitorDel.TabIndex = 1
        '
        'lbObjects
        '
        Me.lbObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbObjects.FormattingEnabled = True
        Me.lbObjects.Location = New System.Drawing.Point(4, 100)
        Me.lbObjects.MultiColumn = True
        Me.lbObjects.Name = "lbObjects"
        Me.lbObjects.Size = New System.Drawing.Size(762, 268)
        Me.lbObjects.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 78)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Object"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 377)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Files"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel12.ColumnCount = 3
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel12.Controls.Add(Me.btCloseDel, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.btOkDel, 2, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.btDelLink, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(4, 674)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel12.TabIndex = 5
        '
        'btCloseDel
        '
        Me.btCloseDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCloseDel.Location = New System.Drawing.Point(4, 4)
        Me.btCloseDel.Name = "btCloseDel"
        Me.btCloseDel.Size = New System.Drawing.Size(246, 21)
        Me.btCloseDel.TabIndex = 0
        Me.btCloseDel.Text = "Close"
        Me.btCloseDel.UseVisualStyleBackColor = True
        '
        'btOkDel
        '
        Me.btOkDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOkDel.Location = New System.Drawing.Point(510, 4)
        Me.btOkDel.Name = "btOkDel"
        Me.btOkDel.Size = New System.Drawing.Size(248, 21)
        Me.btOkDel.TabIndex = 1
        Me.btOkDel.Text = "OK"
        Me.btOkDel.UseVisualStyleBackColor = True
        '
        'btDelLink
        '
        Me.btDelLink.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btDelLink.Location = New System.Drawing.Point(257, 4)
        Me.btDelLink.Name = "btDelLink"
        Me.btDelLink.Size = New System.Drawing.Size(246, 21)
        Me.btDelLink.TabIndex = 2
        Me.btDelLink.Text = "Delete link"
        Me.btDelLink.UseVisualStyleBackColor = True
        '
        'lvDoc2Del
        '
        Me.lvDoc2Del.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDoc2Del.HideSelection = False
        Me.lvDoc2Del.Location = New System.Drawing.Point(4, 399)
        Me.lvDoc2Del.Name = "lvDoc2Del"
        Me.lvDoc2Del.Size = New System.Drawing.Size(762, 268)
        Me.lvDoc2Del.TabIndex = 6
        Me.lvDoc2Del.UseCompatibleStateImageBehavior = False
        '
        'tpRepair
        '
        Me.tpRepair.Controls.Add(Me.TableLayoutPanel14)
        Me.tpRepair.Location = New System.Drawing.Point(4, 22)
        Me.tpRepair.Name = "tpRepair"
        Me.tpRepair.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRepair.Size = New System.Drawing.Size(776, 713)
        Me.tpRepair.TabIndex = 2
        Me.tpRepair.Text = "Repair/Overwrite"
        Me.tpRepair.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel15, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel16, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.lbObjectsRep, 0, 3)
        Me.TableLayoutPanel14.Controls.Add(Me.Label12, 0, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.Label13, 0, 5)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel17, 0, 7)
        Me.TableLayoutPanel14.Controls.Add(Me.lvDoc2Rep, 0, 6)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel18, 0, 4)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 8
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(770, 707)
        Me.TableLayoutPanel14.TabIndex = 1
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.cbAreaRep, 1, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel15.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 6)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Area"
        '
        'cbAreaRep
        '
        Me.cbAreaRep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAreaRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAreaRep.FormattingEnabled = True
        Me.cbAreaRep.Location = New System.Drawing.Point(308, 4)
        Me.cbAreaRep.Name = "cbAreaRep"
        Me.cbAreaRep.Size = New System.Drawing.Size(450, 21)
        Me.cbAreaRep.TabIndex = 1
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.cbMonitorRep, 1, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel16.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 6)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Monitoring"
        '
        'cbMonitorRep
        '
        Me.cbMonitorRep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMonitorRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonitorRep.FormattingEnabled = True
        Me.cbMonitorRep.Location = New System.Drawing.Point(308, 4)
        Me.cbMonitorRep.Name = "cbMonitorRep"
        Me.cbMonitorRep.Size = New System.Drawing.Size(450, 21)
        Me.cbMonitorRep.TabIndex = 1
        '
        'lbObjectsRep
        '
        Me.lbObjectsRep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbObjectsRep.FormattingEnabled = True
        Me.lbObjectsRep.Location = New System.Drawing.Point(4, 100)
        Me.lbObjectsRep.MultiColumn = True
        Me.lbObjectsRep.Name = "lbObjectsRep"
        Me.lbObjectsRep.Size = New System.Drawing.Size(762, 250)
        Me.lbObjectsRep.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 78)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Object"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 395)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Files"
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.btCloseRep, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btOKRep, 1, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(4, 674)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel17.TabIndex = 5
        '
        'btCloseRep
        '
        Me.btCloseRep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCloseRep.Location = New System.Drawing.Point(4, 4)
        Me.btCloseRep.Name = "btCloseRep"
        Me.btCloseRep.Size = New System.Drawing.Size(373, 21)
        Me.btCloseRep.TabIndex = 0
        Me.btCloseRep.Text = "Close"
        Me.btCloseRep.UseVisualStyleBackColor = True
        '
        'btOKRep
        '
        Me.btOKRep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOKRep.Location = New System.Drawing.Point(384, 4)
        Me.btOKRep.Name = "btOKRep"
        Me.btOKRep.Size = New System.Drawing.Size(374, 21)
        Me.btOKRep.TabIndex = 1
        Me.btOKRep.Text = "OK"
        Me.btOKRep.UseVisualStyleBackColor = True
        '
        'lvDoc2Rep
        '
        Me.lvDoc2Rep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDoc2Rep.HideSelection = False
        Me.lvDoc2Rep.Location = New System.Drawing.Point(4, 417)
        Me.lvDoc2Rep.Name = "lvDoc2Rep"
        Me.lvDoc2Rep.Size = New System.Drawing.Size(762, 250)
        Me.lvDoc2Rep.TabIndex = 6
        Me.lvDoc2Rep.UseCompatibleStateImageBehavior = False
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel18.ColumnCount = 3
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.tbFile2Repair, 1, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.btOpen2Rep, 2, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(4, 357)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(762, 29)
        Me.TableLayoutPanel18.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 6)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "New file"
        '
        'tbFile2Repair
        '
        Me.tbFile2Repair.AllowDrop = True
        Me.tbFile2Repair.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbFile2Repair.Location = New System.Drawing.Point(115, 4)
        Me.tbFile2Repair.Name = "tbFile2Repair"
        Me.tbFile2Repair.Size = New System.Drawing.Size(520, 20)
        Me.tbFile2Repair.TabIndex = 1
        '
        'btOpen2Rep
        '
        Me.btOpen2Rep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btOpen2Rep.Location = New System.Drawing.Point(642, 4)
        Me.btOpen2Rep.Name = "btOpen2Rep"
        Me.btOpen2Rep.Size = New System.Drawing.Size(116, 21)
        Me.btOpen2Rep.TabIndex = 2
        Me.btOpen2Rep.Text = "..."
        Me.btOpen2Rep.UseVisualStyleBackColor = True
        '
        'bWorkerSFTP
        '
        Me.bWorkerSFTP.WorkerReportsProgress = True
        '
        'fAddDocs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 761)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fAddDocs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fAddDocs"
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpAdd.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.tpDel.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.tpRepair.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
