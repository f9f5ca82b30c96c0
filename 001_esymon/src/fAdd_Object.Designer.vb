Partial Class fAdd_Object
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fAdd_Object))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbMonitDel = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbAreaDel = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbObject = New System.Windows.Forms.ComboBox()
        Me.dgvObject = New System.Windows.Forms.DataGridView()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbDepth = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbMetricLorralin = New System.Windows.Forms.TextBox()
        Me.gbInclino = New System.Windows.Forms.GroupBox()
        Me.tbAzimuth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chbInclino = New System.Windows.Forms.CheckBox()
        Me.gbGeol_dok = New System.Windows.Forms.GroupBox()
        Me.btEditStope = New System.Windows.Forms.Button()
        Me.btEditMouth = New System.Windows.Forms.Button()
        Me.btEditTube = New System.Windows.Forms.Button()
        Me.cbStope = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbTunnelMouth = New System.Windows.Forms.ComboBox()
        Me.cbTunnelTube = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btEditMonitor = New System.Windows.Forms.Button()
        Me.cbMonitor = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbObj2Ord = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.tbDesc = New System.Windows.Forms.TextBox()
        Me.tbY = New System.Windows.Forms.TextBox()
        Me.tbX = New System.Windows.Forms.TextBox()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.gbOB = New System.Windows.Forms.GroupBox()
        Me.tbDatRL = New System.Windows.Forms.TextBox()
        Me.tbRL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chbOB = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpAddSingle = New System.Windows.Forms.TabPage()
        Me.tpAddBatch = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btClear = New System.Windows.Forms.Button()
        Me.btPaste = New System.Windows.Forms.Button()
        Me.btAddBHs = New System.Windows.Forms.Button()
        Me.tpEdit = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbMonitEdit = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tcObjEdit = New System.Windows.Forms.TabControl()
        Me.tpObjEdit = New System.Windows.Forms.TabPage()
        Me.dgvObjectEdit = New System.Windows.Forms.DataGridView()
        Me.tpRLEdit = New System.Windows.Forms.TabPage()
        Me.tcRL = New System.Windows.Forms.TabControl()
        Me.tpRL1 = New System.Windows.Forms.TabPage()
        Me.tpDataEdit = New System.Windows.Forms.TabPage()
        Me.tcData = New System.Windows.Forms.TabControl()
        Me.tp1 = New System.Windows.Forms.TabPage()
        Me.cbAreaEdit = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbObjectEdit = New System.Windows.Forms.ComboBox()
        Me.btSaveEdits = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tpDelete = New System.Windows.Forms.TabPage()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tscbOrderObj = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiInputName = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvObject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbInclino.SuspendLayout()
        Me.gbGeol_dok.SuspendLayout()
        Me.gbOB.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpAddSingle.SuspendLayout()
        Me.tpAddBatch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEdit.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tcObjEdit.SuspendLayout()
        Me.tpObjEdit.SuspendLayout()
        CType(Me.dgvObjectEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRLEdit.SuspendLayout()
        Me.tcRL.SuspendLayout()
        Me.tpDataEdit.SuspendLayout()
        Me.tcData.SuspendLayout()
        Me.tpDelete.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Area"
        '
        'cbArea
        '
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(129, 13)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(353, 21)
        Me.cbArea.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbMonitDel)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.cbAreaDel)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cbObject)
        Me.GroupBox2.Controls.Add(Me.dgvObject)
        Me.GroupBox2.Controls.Add(Me.btDelete)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(479, 590)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Delete"
        '
        'cbMonitDel
        '
        Me.cbMonitDel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonitDel.FormattingEnabled = True
        Me.cbMonitDel.Location = New System.Drawing.Point(9, 72)
        Me.cbMonitDel.Name = "cbMonitDel"
        Me.cbMonitDel.Size = New System.Drawing.Size(464, 21)
        Me.cbMonitDel.TabIndex = 16
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 56)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(91, 13)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "Select monitoring:"
        '
        'cbAreaDel
        '
        Me.cbAreaDel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAreaDel.FormattingEnabled = True
        Me.cbAreaDel.Location = New System.Drawing.Point(9, 32)
        Me.cbAreaDel.Name = "cbAreaDel"
        Me.cbAreaDel.Size = New System.Drawing.Size(464, 21)
        Me.cbAreaDel.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Select area:"
        '
        'cbObject
        '
        Me.cbObject.FormattingEnabled = True
        Me.cbObject.Location = New System.Drawing.Point(9, 112)
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Size = New System.Drawing.Size(464, 21)
        Me.cbObject.TabIndex = 18
        '
        'dgvObject
        '
        Me.dgvObject.AllowUserToAddRows = False
        Me.dgvObject.AllowUserToDeleteRows = False
        Me.dgvObject.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvObject.Location = New System.Drawing.Point(9, 139)
        Me.dgvObject.Name = "dgvObject"
        Me.dgvObject.ReadOnly = True
        Me.dgvObject.Size = New System.Drawing.Size(464, 418)
        Me.dgvObject.TabIndex = 1120
        '
        'btDelete
        '
        Me.btDelete.Location = New System.Drawing.Point(9, 563)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(464, 21)
        Me.btDelete.TabIndex = 22
        Me.btDelete.Text = "-"
        Me.btDelete.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Object"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.tbDepth)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.tbMetricLorralin)
        Me.GroupBox1.Controls.Add(Me.gbInclino)
        Me.GroupBox1.Controls.Add(Me.gbGeol_dok)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.btEditMonitor)
        Me.GroupBox1.Controls.Add(Me.cbMonitor)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cbObj2Ord)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.btCreate)
        Me.GroupBox1.Controls.Add(Me.tbDesc)
        Me.GroupBox1.Controls.Add(Me.tbY)
        Me.GroupBox1.Controls.Add(Me.tbX)
        Me.GroupBox1.Controls.Add(Me.tbName)
        Me.GroupBox1.Controls.Add(Me.gbOB)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(471, 569)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Create"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 155)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(39, 13)
        Me.Label18.TabIndex = 89
        Me.Label18.Text = "Depth:"
        '
        'tbDepth
        '
        Me.tbDepth.Location = New System.Drawing.Point(155, 152)
        Me.tbDepth.Name = "tbDepth"
        Me.tbDepth.Size = New System.Drawing.Size(310, 20)
        Me.tbDepth.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 181)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Metric point:"
        '
        'tbMetricLorralin
        '
        Me.tbMetricLorralin.Location = New System.Drawing.Point(155, 178)
        Me.tbMetricLorralin.Name = "tbMetricLorralin"
        Me.tbMetricLorralin.Size = New System.Drawing.Size(310, 20)
        Me.tbMetricLorralin.TabIndex = 88
        '
        'gbInclino
        '
        Me.gbInclino.Controls.Add(Me.tbAzimuth)
        Me.gbInclino.Controls.Add(Me.Label13)
        Me.gbInclino.Controls.Add(Me.chbInclino)
        Me.gbInclino.Location = New System.Drawing.Point(9, 318)
        Me.gbInclino.Name = "gbInclino"
        Me.gbInclino.Size = New System.Drawing.Size(456, 59)
        Me.gbInclino.TabIndex = 23
        Me.gbInclino.TabStop = False
        '
        'tbAzimuth
        '
        Me.tbAzimuth.Location = New System.Drawing.Point(182, 28)
        Me.tbAzimuth.Name = "tbAzimuth"
        Me.tbAzimuth.Size = New System.Drawing.Size(268, 20)
        Me.tbAzimuth.TabIndex = 31
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 31)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Azimuth:"
        '
        'chbInclino
        '
        Me.chbInclino.AutoSize = True
        Me.chbInclino.BackColor = System.Drawing.Color.White
        Me.chbInclino.Location = New System.Drawing.Point(6, 0)
        Me.chbInclino.Name = "chbInclino"
        Me.chbInclino.Size = New System.Drawing.Size(82, 17)
        Me.chbInclino.TabIndex = 30
        Me.chbInclino.Text = "Inclinometry"
        Me.chbInclino.UseVisualStyleBackColor = False
        '
        'gbGeol_dok
        '
        Me.gbGeol_dok.Controls.Add(Me.btEditStope)
        Me.gbGeol_dok.Controls.Add(Me.btEditMouth)
        Me.gbGeol_dok.Controls.Add(Me.btEditTube)
        Me.gbGeol_dok.Controls.Add(Me.cbStope)
        Me.gbGeol_dok.Controls.Add(Me.Label17)
        Me.gbGeol_dok.Controls.Add(Me.Label16)
        Me.gbGeol_dok.Controls.Add(Me.Label15)
        Me.gbGeol_dok.Controls.Add(Me.cbTunnelMouth)
        Me.gbGeol_dok.Controls.Add(Me.cbTunnelTube)
        Me.gbGeol_dok.Location = New System.Drawing.Point(9, 383)
        Me.gbGeol_dok.Name = "gbGeol_dok"
        Me.gbGeol_dok.Size = New System.Drawing.Size(456, 104)
        Me.gbGeol_dok.TabIndex = 13
        Me.gbGeol_dok.TabStop = False
        Me.gbGeol_dok.Text = "Geological documentation"
        '
        'btEditStope
        '
        Me.btEditStope.Location = New System.Drawing.Point(394, 73)
        Me.btEditStope.Name = "btEditStope"
        Me.btEditStope.Size = New System.Drawing.Size(56, 21)
        Me.btEditStope.TabIndex = 45
        Me.btEditStope.Text = "Edit..."
        Me.btEditStope.UseVisualStyleBackColor = True
        '
        'btEditMouth
        '
        Me.btEditMouth.Location = New System.Drawing.Point(394, 46)
        Me.btEditMouth.Name = "btEditMouth"
        Me.btEditMouth.Size = New System.Drawing.Size(56, 21)
        Me.btEditMouth.TabIndex = 43
        Me.btEditMouth.Text = "Edit..."
        Me.btEditMouth.UseVisualStyleBackColor = True
        '
        'btEditTube
        '
        Me.btEditTube.Location = New System.Drawing.Point(394, 19)
        Me.btEditTube.Name = "btEditTube"
        Me.btEditTube.Size = New System.Drawing.Size(56, 21)
        Me.btEditTube.TabIndex = 41
        Me.btEditTube.Text = "Edit..."
        Me.btEditTube.UseVisualStyleBackColor = True
        '
        'cbStope
        '
        Me.cbStope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStope.FormattingEnabled = True
        Me.cbStope.Location = New System.Drawing.Point(182, 73)
        Me.cbStope.Name = "cbStope"
        Me.cbStope.Size = New System.Drawing.Size(206, 21)
        Me.cbStope.TabIndex = 44
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(11, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Tunnel tube:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 76)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Stope:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Tunnel mouth:"
        '
        'cbTunnelMouth
        '
        Me.cbTunnelMouth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelMouth.FormattingEnabled = True
        Me.cbTunnelMouth.Location = New System.Drawing.Point(182, 46)
        Me.cbTunnelMouth.Name = "cbTunnelMouth"
        Me.cbTunnelMouth.Size = New System.Drawing.Size(206, 21)
        Me.cbTunnelMouth.TabIndex = 42
        '
        'cbTunnelTube
        '
        Me.cbTunnelTube.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelTube.FormattingEnabled = True
        Me.cbTunnelTube.Location = New System.Drawing.Point(182, 19)
        Me.cbTunnelTube.Name = "cbTunnelTube"
        Me.cbTunnelTube.Size = New System.Drawing.Size(206, 21)
        Me.cbTunnelTube.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "CRS:"
        '
        'btEditMonitor
        '
        Me.btEditMonitor.Location = New System.Drawing.Point(403, 204)
        Me.btEditMonitor.Name = "btEditMonitor"
        Me.btEditMonitor.Size = New System.Drawing.Size(62, 21)
        Me.btEditMonitor.TabIndex = 10
        Me.btEditMonitor.Text = "Edit..."
        Me.btEditMonitor.UseVisualStyleBackColor = True
        '
        'cbMonitor
        '
        Me.cbMonitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonitor.FormattingEnabled = True
        Me.cbMonitor.Location = New System.Drawing.Point(155, 204)
        Me.cbMonitor.Name = "cbMonitor"
        Me.cbMonitor.Size = New System.Drawing.Size(242, 21)
        Me.cbMonitor.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 208)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(59, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Monitoring:"
        '
        'cbObj2Ord
        '
        Me.cbObj2Ord.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObj2Ord.FormattingEnabled = True
        Me.cbObj2Ord.Location = New System.Drawing.Point(9, 509)
        Me.cbObj2Ord.Name = "cbObj2Ord"
        Me.cbObj2Ord.Size = New System.Drawing.Size(456, 21)
        Me.cbObj2Ord.TabIndex = 50
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 490)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Label9"
        '
        'btCreate
        '
        Me.btCreate.Location = New System.Drawing.Point(9, 536)
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(456, 23)
        Me.btCreate.TabIndex = 51
        Me.btCreate.Text = "+"
        Me.btCreate.UseVisualStyleBackColor = True
        '
        'tbDesc
        '
        Me.tbDesc.Location = New System.Drawing.Point(155, 126)
        Me.tbDesc.Name = "tbDesc"
        Me.tbDesc.Size = New System.Drawing.Size(310, 20)
        Me.tbDesc.TabIndex = 6
        '
        'tbY
        '
        Me.tbY.Location = New System.Drawing.Point(155, 100)
        Me.tbY.Name = "tbY"
        Me.tbY.Size = New System.Drawing.Size(310, 20)
        Me.tbY.TabIndex = 5
        '
        'tbX
        '
        Me.tbX.Location = New System.Drawing.Point(155, 74)
        Me.tbX.Name = "tbX"
        Me.tbX.Size = New System.Drawing.Size(310, 20)
        Me.tbX.TabIndex = 4
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(155, 22)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(310, 20)
        Me.tbName.TabIndex = 3
        '
        'gbOB
        '
        Me.gbOB.Controls.Add(Me.tbDatRL)
        Me.gbOB.Controls.Add(Me.tbRL)
        Me.gbOB.Controls.Add(Me.Label8)
        Me.gbOB.Controls.Add(Me.Label7)
        Me.gbOB.Controls.Add(Me.chbOB)
        Me.gbOB.Location = New System.Drawing.Point(9, 231)
        Me.gbOB.Name = "gbOB"
        Me.gbOB.Size = New System.Drawing.Size(456, 80)
        Me.gbOB.TabIndex = 10
        Me.gbOB.TabStop = False
        '
        'tbDatRL
        '
        Me.tbDatRL.Location = New System.Drawing.Point(182, 49)
        Me.tbDatRL.Name = "tbDatRL"
        Me.tbDatRL.Size = New System.Drawing.Size(268, 20)
        Me.tbDatRL.TabIndex = 22
        '
        'tbRL
        '
        Me.tbRL.Location = New System.Drawing.Point(182, 23)
        Me.tbRL.Name = "tbRL"
        Me.tbRL.Size = New System.Drawing.Size(268, 20)
        Me.tbRL.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Date:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Reference level:"
        '
        'chbOB
        '
        Me.chbOB.AutoSize = True
        Me.chbOB.BackColor = System.Drawing.Color.White
        Me.chbOB.Location = New System.Drawing.Point(6, 0)
        Me.chbOB.Name = "chbOB"
        Me.chbOB.Size = New System.Drawing.Size(127, 17)
        Me.chbOB.TabIndex = 20
        Me.chbOB.Text = "Refrence level object"
        Me.chbOB.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Description:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Latitude:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Longitude:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Object name / Face number:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpAddSingle)
        Me.TabControl1.Controls.Add(Me.tpAddBatch)
        Me.TabControl1.Controls.Add(Me.tpEdit)
        Me.TabControl1.Controls.Add(Me.tpDelete)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(503, 642)
        Me.TabControl1.TabIndex = 0
        '
        'tpAddSingle
        '
        Me.tpAddSingle.Controls.Add(Me.cbArea)
        Me.tpAddSingle.Controls.Add(Me.Label1)
        Me.tpAddSingle.Controls.Add(Me.GroupBox1)
        Me.tpAddSingle.Location = New System.Drawing.Point(4, 22)
        Me.tpAddSingle.Name = "tpAddSingle"
        Me.tpAddSingle.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAddSingle.Size = New System.Drawing.Size(495, 616)
        Me.tpAddSingle.TabIndex = 0
        Me.tpAddSingle.Text = "Single"
        Me.tpAddSingle.UseVisualStyleBackColor = True
        '
        'tpAddBatch
        '
        Me.tpAddBatch.Controls.Add(Me.TableLayoutPanel1)
        Me.tpAddBatch.Location = New System.Drawing.Point(4, 22)
        Me.tpAddBatch.Name = "tpAddBatch"
        Me.tpAddBatch.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAddBatch.Size = New System.Drawing.Size(495, 614)
        Me.tpAddBatch.TabIndex = 1
        Me.tpAddBatch.Text = "Batch"
        Me.tpAddBatch.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btClear, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btPaste, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btAddBHs, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(489, 608)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(4, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(481, 516)
        Me.DataGridView1.TabIndex = 0
        '
        'btClear
        '
        Me.btClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btClear.Location = New System.Drawing.Point(4, 555)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(481, 21)
        Me.btClear.TabIndex = 2
        Me.btClear.Text = "Clear"
        Me.btClear.UseVisualStyleBackColor = True
        '
        'btPaste
        '
        Me.btPaste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btPaste.Location = New System.Drawing.Point(4, 527)
        Me.btPaste.Name = "btPaste"
        Me.btPaste.Size = New System.Drawing.Size(481, 21)
        Me.btPaste.TabIndex = 1
        Me.btPaste.Text = "Paste"
        Me.btPaste.UseVisualStyleBackColor = True
        '
        'btAddBHs
        '
        Me.btAddBHs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btAddBHs.Location = New System.Drawing.Point(4, 583)
        Me.btAddBHs.Name = "btAddBHs"
        Me.btAddBHs.Size = New System.Drawing.Size(481, 21)
        Me.btAddBHs.TabIndex = 3
        Me.btAddBHs.Text = "Button1"
        Me.btAddBHs.UseVisualStyleBackColor = True
        '
        'tpEdit
        '
        Me.tpEdit.Controls.Add(Me.GroupBox3)
        Me.tpEdit.Location = New System.Drawing.Point(4, 22)
        Me.tpEdit.Name = "tpEdit"
        Me.tpEdit.Size = New System.Drawing.Size(495, 614)
        Me.tpEdit.TabIndex = 3
        Me.tpEdit.Text = "Edit"
        Me.tpEdit.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cbMonitEdit)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.tcObjEdit)
        Me.GroupBox3.Controls.Add(Me.cbAreaEdit)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.cbObjectEdit)
        Me.GroupBox3.Controls.Add(Me.btSaveEdits)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(479, 590)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Edit"
        '
        'cbMonitEdit
        '
        Me.cbMonitEdit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonitEdit.FormattingEnabled = True
        Me.cbMonitEdit.Location = New System.Drawing.Point(9, 72)
        Me.cbMonitEdit.Name = "cbMonitEdit"
        Me.cbMonitEdit.Size = New System.Drawing.Size(464, 21)
        Me.cbMonitEdit.TabIndex = 17
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Select monitoring:"
        '
        'tcObjEdit
        '
        Me.tcObjEdit.Controls.Add(Me.tpObjEdit)
        Me.tcObjEdit.Controls.Add(Me.tpRLEdit)
        Me.tcObjEdit.Controls.Add(Me.tpDataEdit)
        Me.tcObjEdit.Location = New System.Drawing.Point(9, 139)
        Me.tcObjEdit.Name = "tcObjEdit"
        Me.tcObjEdit.SelectedIndex = 0
        Me.tcObjEdit.Size = New System.Drawing.Size(464, 416)
        Me.tcObjEdit.TabIndex = 19
        '
        'tpObjEdit
        '
        Me.tpObjEdit.Controls.Add(Me.dgvObjectEdit)
        Me.tpObjEdit.Location = New System.Drawing.Point(4, 22)
        Me.tpObjEdit.Name = "tpObjEdit"
        Me.tpObjEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.tpObjEdit.Size = New System.Drawing.Size(456, 390)
        Me.tpObjEdit.TabIndex = 0
        Me.tpObjEdit.Text = "Object"
        Me.tpObjEdit.UseVisualStyleBackColor = True
        '
        'dgvObjectEdit
        '
        Me.dgvObjectEdit.AllowUserToAddRows = False
        Me.dgvObjectEdit.AllowUserToDeleteRows = False
        Me.dgvObjectEdit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvObjectEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvObjectEdit.Location = New System.Drawing.Point(3, 3)
        Me.dgvObjectEdit.Name = "dgvObjectEdit"
        Me.dgvObjectEdit.Size = New System.Drawing.Size(450, 384)
        Me.dgvObjectEdit.TabIndex = 11
        '
        'tpRLEdit
        '
        Me.tpRLEdit.Controls.Add(Me.tcRL)
        Me.tpRLEdit.Location = New System.Drawing.Point(4, 22)
        Me.tpRLEdit.Name = "tpRLEdit"
        Me.tpRLEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRLEdit.Size = New System.Drawing.Size(456, 390)
        Me.tpRLEdit.TabIndex = 1
        Me.tpRLEdit.Text = "RL"
        Me.tpRLEdit.UseVisualStyleBackColor = True
        '
        'tcRL
        '
        Me.tcRL.Controls.Add(Me.tpRL1)
        Me.tcRL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcRL.Location = New System.Drawing.Point(3, 3)
        Me.tcRL.Name = "tcRL"
        Me.tcRL.SelectedIndex = 0
        Me.tcRL.Size = New System.Drawing.Size(450, 384)
        Me.tcRL.TabIndex = 1
        '
        'tpRL1
        '
        Me.tpRL1.Location = New System.Drawing.Point(4, 22)
        Me.tpRL1.Name = "tpRL1"
        Me.tpRL1.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRL1.Size = New System.Drawing.Size(442, 358)
        Me.tpRL1.TabIndex = 0
        Me.tpRL1.Text = "OID"
        Me.tpRL1.UseVisualStyleBackColor = True
        '
        'tpDataEdit
        '
        Me.tpDataEdit.Controls.Add(Me.tcData)
        Me.tpDataEdit.Location = New System.Drawing.Point(4, 22)
        Me.tpDataEdit.Name = "tpDataEdit"
        Me.tpDataEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDataEdit.Size = New System.Drawing.Size(456, 390)
        Me.tpDataEdit.TabIndex = 2
        Me.tpDataEdit.Text = "Data"
        Me.tpDataEdit.UseVisualStyleBackColor = True
        '
        'tcData
        '
        Me.tcData.Controls.Add(Me.tp1)
        Me.tcData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcData.Location = New System.Drawing.Point(3, 3)
        Me.tcData.Name = "tcData"
        Me.tcData.SelectedIndex = 0
        Me.tcData.Size = New System.Drawing.Size(450, 384)
        Me.tcData.TabIndex = 0
        '
        'tp1
        '
        Me.tp1.Location = New System.Drawing.Point(4, 22)
        Me.tp1.Name = "tp1"
        Me.tp1.Padding = New System.Windows.Forms.Padding(3)
        Me.tp1.Size = New System.Drawing.Size(442, 358)
        Me.tp1.TabIndex = 0
        Me.tp1.Text = "OID"
        Me.tp1.UseVisualStyleBackColor = True
        '
        'cbAreaEdit
        '
        Me.cbAreaEdit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAreaEdit.FormattingEnabled = True
        Me.cbAreaEdit.Location = New System.Drawing.Point(9, 32)
        Me.cbAreaEdit.Name = "cbAreaEdit"
        Me.cbAreaEdit.Size = New System.Drawing.Size(464, 21)
        Me.cbAreaEdit.TabIndex = 14
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 13)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "Select area:"
        '
        'cbObjectEdit
        '
        Me.cbObjectEdit.FormattingEnabled = True
        Me.cbObjectEdit.Location = New System.Drawing.Point(9, 112)
        Me.cbObjectEdit.Name = "cbObjectEdit"
        Me.cbObjectEdit.Size = New System.Drawing.Size(464, 21)
        Me.cbObjectEdit.TabIndex = 18
        '
        'btSaveEdits
        '
        Me.btSaveEdits.Location = New System.Drawing.Point(9, 561)
        Me.btSaveEdits.Name = "btSaveEdits"
        Me.btSaveEdits.Size = New System.Drawing.Size(464, 23)
        Me.btSaveEdits.TabIndex = 20
        Me.btSaveEdits.Text = "Save edits"
        Me.btSaveEdits.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 96)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Object"
        '
        'tpDelete
        '
        Me.tpDelete.Controls.Add(Me.GroupBox2)
        Me.tpDelete.Location = New System.Drawing.Point(4, 22)
        Me.tpDelete.Name = "tpDelete"
        Me.tpDelete.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDelete.Size = New System.Drawing.Size(495, 614)
        Me.tpDelete.TabIndex = 2
        Me.tpDelete.Text = "Delete"
        Me.tpDelete.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 667)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(503, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 30
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(119, 17)
        Me.tsslStatus.Text = "ToolStripStatusLabel1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(108, 26)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(107, 22)
        Me.tsmiDelete.Text = "Delete"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(503, 642)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(503, 667)
        Me.ToolStripContainer1.TabIndex = 3
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tscbOrderObj, Me.ToolStripSeparator1, Me.tsmiInputName})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(380, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(97, 22)
        Me.ToolStripLabel1.Text = "Order objects by:"
        '
        'tscbOrderObj
        '
        Me.tscbOrderObj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbOrderObj.Name = "tscbOrderObj"
        Me.tscbOrderObj.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsmiInputName
        '
        Me.tsmiInputName.AutoToolTip = False
        Me.tsmiInputName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiInputName.Image = CType(resources.GetObject("tsmiInputName.Image"), System.Drawing.Image)
        Me.tsmiInputName.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiInputName.Name = "tsmiInputName"
        Me.tsmiInputName.ShowDropDownArrow = False
        Me.tsmiInputName.Size = New System.Drawing.Size(142, 22)
        Me.tsmiInputName.Text = "Search for object name..."
        '
        'fAdd_Object
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 689)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fAdd_Object"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fAdd_Object"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvObject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbInclino.ResumeLayout(False)
        Me.gbInclino.PerformLayout()
        Me.gbGeol_dok.ResumeLayout(False)
        Me.gbGeol_dok.PerformLayout()
        Me.gbOB.ResumeLayout(False)
        Me.gbOB.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpAddSingle.ResumeLayout(False)
        Me.tpAddSingle.PerformLayout()
        Me.tpAddBatch.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEdit.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tcObjEdit.ResumeLayout(False)
        Me.tpObjEdit.ResumeLayout(False)
        CType(Me.dgvObjectEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRLEdit.ResumeLayout(False)
        Me.tcRL.ResumeLayout(False)
        Me.tpDataEdit.ResumeLayout(False)
        Me.tcData.ResumeLayout(False)
        Me.tpDelete.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
