Partial Class fHGEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl7.Name = "TabControl7"
        Me.TabControl7.SelectedIndex = 0
        Me.TabControl7.Size = New System.Drawing.Size(589, 444)
        Me.TabControl7.TabIndex = 21
        Me.tpDatalogger_1.Controls.Add(Me.TableLayoutPanel57)
        Me.tpDatalogger_1.Location = New System.Drawing.Point(4, 22)
        Me.tpDatalogger_1.Name = "tpDatalogger_1"
        Me.tpDatalogger_1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpDatalogger_1.Size = New System.Drawing.Size(581, 418)
        Me.tpDatalogger_1.TabIndex = 0
        Me.tpDatalogger_1.Text = "Imported data"
        Me.tpDatalogger_1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel57
        '
        Me.TableLayoutPanel57.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel57.ColumnCount = 1
        Me.TableLayoutPanel57.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel57.Controls.Add(Me.btOpenDataloggerFile, 0, 0)
        Me.TableLayoutPanel57.Controls.Add(Me.btOrganizeData, 0, 2)
        Me.TableLayoutPanel57.Controls.Add(Me.dgvDataloggerData, 0, 1)
        Me.TableLayoutPanel57.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel57.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel57.Name = "TableLayoutPanel57"
        Me.TableLayoutPanel57.RowCount = 3
        Me.TableLayoutPanel57.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel57.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel57.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel57.Size = New System.Drawing.Size(575, 412)
        Me.TableLayoutPanel57.TabIndex = 0
        '
        'btOpenDataloggerFile
        '
        Me.btOpenDataloggerFile.Dock = System.Windows.Forms.DockStyle.Left
        Me.btOpenDataloggerFile.Enabled = False
        Me.btOpenDataloggerFile.Location = New System.Drawing.Point(4, 4)
        Me.btOpenDataloggerFile.Name = "btOpenDataloggerFile"
        Me.btOpenDataloggerFile.Size = New System.Drawing.Size(221, 21)
        Me.btOpenDataloggerFile.TabIndex = 0
        Me.btOpenDataloggerFile.Text = "Open datalogger file"
        Me.btOpenDataloggerFile.UseVisualStyleBackColor = True
        '
        'btOrganizeData
        '
        Me.btOrganizeData.Dock = System.Windows.Forms.DockStyle.Right
        Me.btOrganizeData.Enabled = False
        Me.btOrganizeData.Location = New System.Drawing.Point(350, 387)
        Me.btOrganizeData.Name = "btOrganizeData"
        Me.btOrganizeData.Size = New System.Drawing.Size(221, 21)
        Me.btOrganizeData.TabIndex = 3
        Me.btOrganizeData.Text = "Organize data"
        Me.btOrganizeData.UseVisualStyleBackColor = True
        '
        'dgvDataloggerData
        '
        Me.dgvDataloggerData.AllowUserToAddRows = False
        Me.dgvDataloggerData.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDataloggerData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDataloggerData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDataloggerData.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDataloggerData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataloggerData.Location = New System.Drawing.Point(4, 32)
        Me.dgvDataloggerData.Name = "dgvDataloggerData"
        Me.dgvDataloggerData.RowHeadersWidth = 82
        Me.dgvDataloggerData.Size = New System.Drawing.Size(567, 348)
        Me.dgvDataloggerData.TabIndex = 2
        '
        'tpDatalogger_2
        '
        Me.tpDatalogger_2.Controls.Add(Me.TableLayoutPanel58)
        Me.tpDatalogger_2.Location = New System.Drawing.Point(4, 22)
        Me.tpDatalogger_2.Name = "tpDatalogger_2"
        Me.tpDatalogger_2.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpDatalogger_2.Size = New System.Drawing.Size(581, 418)
        Me.tpDatalogger_2.TabIndex = 1
        Me.tpDatalogger_2.Text = "Organized data"
        Me.tpDatalogger_2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel58
        '
        Me.TableLayoutPanel58.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel58.ColumnCount = 1
        Me.TableLayoutPanel58.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel58.Controls.Add(Me.dgvOrganizedData, 0, 1)
        Me.TableLayoutPanel58.Controls.Add(Me.btDatalogDataImport, 0, 2)
        Me.TableLayoutPanel58.Controls.Add(Me.btDatalogCheckData, 0, 0)
        Me.TableLayoutPanel58.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel58.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel58.Name = "TableLayoutPanel58"
        Me.TableLayoutPanel58.RowCount = 3
        Me.TableLayoutPanel58.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel58.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel58.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel58.Size = New System.Drawing.Size(575, 412)
        Me.TableLayoutPanel58.TabIndex = 0
        '
        'dgvOrganizedData
        '
        Me.dgvOrganizedData.AllowUserToAddRows = False
        Me.dgvOrganizedData.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOrganizedData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvOrganizedData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOrganizedData.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvOrganizedData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOrganizedData.Location = New System.Drawing.Point(4, 32)
        Me.dgvOrganizedData.Name = "dgvOrganizedData"
        Me.dgvOrganizedData.RowHeadersWidth = 82
        Me.dgvOrganizedData.Size = New System.Drawing.Size(567, 348)
        Me.dgvOrganizedData.TabIndex = 0
        '
        'btDatalogDataImport
        '
        Me.btDatalogDataImport.Dock = System.Windows.Forms.DockStyle.Right
        Me.btDatalogDataImport.Location = New System.Drawing.Point(350, 387)
        Me.btDatalogDataImport.Name = "btDatalogDataImport"
        Me.btDatalogDataImport.Size = New System.Drawing.Size(221, 21)
        Me.btDatalogDataImport.TabIndex = 0
        Me.btDatalogDataImport.Text = "Import data into database"
        Me.btDatalogDataImport.UseVisualStyleBackColor = True
        '
        'btDatalogCheckData
        '
        Me.btDatalogCheckData.Dock = System.Windows.Forms.DockStyle.Left
        Me.btDatalogCheckData.Location = New System.Drawing.Point(4, 4)
        Me.btDatalogCheckData.Name = "btDatalogCheckData"
        Me.btDatalogCheckData.Size = New System.Drawing.Size(221, 21)
        Me.btDatalogCheckData.TabIndex = 1
        Me.btDatalogCheckData.Text = "Check data"
        Me.btDatalogCheckData.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel56
        '
        Me.TableLayoutPanel56.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel56.ColumnCount = 2
        Me.TableLayoutPanel56.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel56.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel56.Controls.Add(Me.Label47, 0, 0)
        Me.TableLayoutPanel56.Controls.Add(Me.tbMethodDatalog, 1, 0)
        Me.TableLayoutPanel56.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel56.Location = New System.Drawing.Point(4, 111)
        Me.TableLayoutPanel56.Name = "TableLayoutPanel56"
        Me.TableLayoutPanel56.RowCount = 1
        Me.TableLayoutPanel56.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel56.Size = New System.Drawing.Size(589, 29)
        Me.TableLayoutPanel56.TabIndex = 20
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 6)
        Me.Label47.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(46, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Method:"
        '
        'tbMethodDatalog
        '
        Me.tbMethodDatalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMethodDatalog.Location = New System.Drawing.Point(210, 4)
        Me.tbMethodDatalog.Name = "tbMethodDatalog"
        Me.tbMethodDatalog.Size = New System.Drawing.Size(375, 20)
        Me.tbMethodDatalog.TabIndex = 1
        '
        'TableLayoutPanel51
        '
        Me.TableLayoutPanel51.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel51.ColumnCount = 2
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel51.Controls.Add(Me.Label44, 0, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.rtbEquation, 1, 0)
        Me.TableLayoutPanel51.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel51.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel51.Name = "TableLayoutPanel51"
        Me.TableLayoutPanel51.RowCount = 1
        Me.TableLayoutPanel51.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel51.Size = New System.Drawing.Size(589, 64)
        Me.TableLayoutPanel51.TabIndex = 19
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 6)
        Me.Label44.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(52, 13)
        Me.Label44.TabIndex = 4
        Me.Label44.Text = "Equation:"
        '
        'rtbEquation
        '
        Me.rtbEquation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbEquation.Location = New System.Drawing.Point(122, 4)
        Me.rtbEquation.Name = "rtbEquation"
        Me.rtbEquation.Size = New System.Drawing.Size(463, 56)
        Me.rtbEquation.TabIndex = 5
        Me.rtbEquation.Text = ""
        '
        'tpChemData
        '
        Me.tpChemData.Controls.Add(Me.TabControl5)
        Me.tpChemData.Location = New System.Drawing.Point(4, 22)
        Me.tpChemData.Name = "tpChemData"
        Me.tpChemData.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpChemData.Size = New System.Drawing.Size(611, 678)
        Me.tpChemData.TabIndex = 4
        Me.tpChemData.Text = "Hydrochemic data"
        Me.tpChemData.UseVisualStyleBackColor = True
        '
        'TabControl5
        '
        Me.TabControl5.Controls.Add(Me.tpAddNewChem)
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl5.Location = New System.Drawing.Point(3, 3)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(605, 672)
        Me.TabControl5.TabIndex = 1
        '
        'tpAddNewChem
        '
        Me.tpAddNewChem.Controls.Add(Me.TableLayoutPanel40)
        Me.tpAddNewChem.Location = New System.Drawing.Point(4, 22)
        Me.tpAddNewChem.Name = "tpAddNewChem"
        Me.tpAddNewChem.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpAddNewChem.Size = New System.Drawing.Size(597, 646)
        Me.tpAddNewChem.TabIndex = 0
        Me.tpAddNewChem.Text = "Add new data"
        Me.tpAddNewChem.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel40
        '
        Me.TableLayoutPanel40.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel40.ColumnCount = 1
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.Controls.Add(Me.TableLayoutPanel41, 0, 2)
        Me.TableLayoutPanel40.Controls.Add(Me.dgvChemData, 0, 1)
        Me.TableLayoutPanel40.Controls.Add(Me.Label29, 0, 3)
        Me.TableLayoutPanel40.Controls.Add(Me.TableLayoutPanel80, 0, 0)
        Me.TableLayoutPanel40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel40.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel40.Name = "TableLayoutPanel40"
        Me.TableLayoutPanel40.RowCount = 4
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel40.Size = New System.Drawing.Size(591, 640)
        Me.TableLayoutPanel40.TabIndex = 0
        '
        'TableLayoutPanel41
        '
        Me.TableLayoutPanel41.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel41.ColumnCount = 4
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel41.Controls.Add(Me.btCheChemData, 2, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.btSavChemData, 3, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.btPasChemData, 0, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.btCleChemData, 1, 0)
        Me.TableLayoutPanel41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel41.Location = New System.Drawing.Point(4, 573)
        Me.TableLayoutPanel41.Name = "TableLayoutPanel41"
        Me.TableLayoutPanel41.RowCount = 1
        Me.TableLayoutPanel41.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel41.Size = New System.Drawing.Size(583, 32)
        Me.TableLayoutPanel41.TabIndex = 0
        '
        'btCheChemData
        '
        Me.btCheChemData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCheChemData.Location = New System.Drawing.Point(294, 4)
        Me.btCheChemData.Name = "btCheChemData"
        Me.btCheChemData.Size = New System.Drawing.Size(138, 24)
        Me.btCheChemData.TabIndex = 0
        Me.btCheChemData.Text = "Check"
        Me.btCheChemData.UseVisualStyleBackColor = True
        '
        'btSavChemData
        '
        Me.btSavChemData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSavChemData.Location = New System.Drawing.Point(439, 4)
        Me.btSavChemData.Name = "btSavChemData"
        Me.btSavChemData.Size = New System.Drawing.Size(140, 24)
        Me.btSavChemData.TabIndex = 1
        Me.btSavChemData.Text = "Save"
        Me.btSavChemData.UseVisualStyleBackColor = True
        '
        'btPasChemData
        '
        Me.btPasChemData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btPasChemData.Location = New System.Drawing.Point(4, 4)
        Me.btPasChemData.Name = "btPasChemData"
        Me.btPasChemData.Size = New System.Drawing.Size(138, 24)
        Me.btPasChemData.TabIndex = 2
        Me.btPasChemData.Text = "Paste"
        Me.btPasChemData.UseVisualStyleBackColor = True
        '
        'btCleChemData
        '
        Me.btCleChemData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCleChemData.Location = New System.Drawing.Point(149, 4)
        Me.btCleChemData.Name = "btCleChemData"
        Me.btCleChemData.Size = New System.Drawing.Size(138, 24)
        Me.btCleChemData.TabIndex = 3
        Me.btCleChemData.Text = "Clear"
        Me.btCleChemData.UseVisualStyleBackColor = True
        '
        'dgvChemData
        '
        Me.dgvChemData.AllowUserToAddRows = False
        Me.dgvChemData.AllowUserToDeleteRows = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChemData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvChemData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvChemData.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvChemData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChemData.Location = New System.Drawing.Point(4, 40)
        Me.dgvChemData.Name = "dgvChemData"
        Me.dgvChemData.RowHeadersWidth = 82
        Me.dgvChemData.Size = New System.Drawing.Size(583, 526)
        Me.dgvChemData.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 614)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(164, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Only water samples are assumed."
        Me.Label29.Visible = False
        '
        'TableLayoutPanel80
        '
        Me.TableLayoutPanel80.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel80.ColumnCount = 2
        Me.TableLayoutPanel80.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel80.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel80.Controls.Add(Me.Label77, 0, 0)
        Me.TableLayoutPanel80.Controls.Add(Me.cbMaterial, 1, 0)
        Me.TableLayoutPanel80.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel80.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel80.Name = "TableLayoutPanel80"
        Me.TableLayoutPanel80.RowCount = 1
        Me.TableLayoutPanel80.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel80.Size = New System.Drawing.Size(583, 29)
        Me.TableLayoutPanel80.TabIndex = 19
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(6, 6)
        Me.Label77.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(47, 13)
        Me.Label77.TabIndex = 0
        Me.Label77.Text = "Material:"
        '
        'cbMaterial
        '
        Me.cbMaterial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMaterial.FormattingEnabled = True
        Me.cbMaterial.Location = New System.Drawing.Point(237, 4)
        Me.cbMaterial.Name = "cbMaterial"
        Me.cbMaterial.Size = New System.Drawing.Size(342, 21)
        Me.cbMaterial.TabIndex = 1
        '
        'tpEditDelData
        '
        Me.tpEditDelData.Controls.Add(Me.TableLayoutPanel25)
        Me.tpEditDelData.Location = New System.Drawing.Point(4, 22)
        Me.tpEditDelData.Name = "tpEditDelData"
        Me.tpEditDelData.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpEditDelData.Size = New System.Drawing.Size(611, 681)
        Me.tpEditDelData.TabIndex = 3
        Me.tpEditDelData.Text = "Edit/Delete data"
        Me.tpEditDelData.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel25.ColumnCount = 1
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel26, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel27, 0, 1)
        Me.TableLayoutPanel25.Controls.Add(Me.dgvData2EditDel, 0, 2)
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel38, 0, 3)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 4
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(605, 675)
        Me.TableLayoutPanel25.TabIndex = 0
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel26.ColumnCount = 2
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.cbObj2EditDel, 1, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(597, 29)
        Me.TableLayoutPanel26.TabIndex = 1
        '
        'cbObj2EditDel
        '
        Me.cbObj2EditDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbObj2EditDel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObj2EditDel.FormattingEnabled = True
        Me.cbObj2EditDel.Location = New System.Drawing.Point(242, 4)
        Me.cbObj2EditDel.Name = "cbObj2EditDel"
        Me.cbObj2EditDel.Size = New System.Drawing.Size(351, 21)
        Me.cbObj2EditDel.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 6)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Object:"
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel27.ColumnCount = 2
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.cbDate2EditDel, 1, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.RowCount = 1
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(597, 29)
        Me.TableLayoutPanel27.TabIndex = 2
        '
        'cbDate2EditDel
        '
        Me.cbDate2EditDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDate2EditDel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDate2EditDel.FormattingEnabled = True
        Me.cbDate2EditDel.Location = New System.Drawing.Point(242, 4)
        Me.cbDate2EditDel.Name = "cbDate2EditDel"
        Me.cbDate2EditDel.Size = New System.Drawing.Size(351, 21)
        Me.cbDate2EditDel.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 6)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Date:"
        '
        'dgvData2EditDel
        '
        Me.dgvData2EditDel.AllowUserToAddRows = False
        Me.dgvData2EditDel.AllowUserToDeleteRows = False
        Me.dgvData2EditDel.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvData2EditDel.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvData2EditDel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvData2EditDel.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvData2EditDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData2EditDel.Location = New System.Drawing.Point(4, 76)
        Me.dgvData2EditDel.Name = "dgvData2EditDel"
        Me.dgvData2EditDel.RowHeadersWidth = 82
        Me.dgvData2EditDel.Size = New System.Drawing.Size(597, 556)
        Me.dgvData2EditDel.TabIndex = 4
        '
        'TableLayoutPanel38
        '
        Me.TableLayoutPanel38.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel38.ColumnCount = 3
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel38.Controls.Add(Me.btDeleteData, 2, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.btCheckEditData, 0, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.btSaveEditData, 1, 0)
        Me.TableLayoutPanel38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel38.Location = New System.Drawing.Point(4, 639)
        Me.TableLayoutPanel38.Name = "TableLayoutPanel38"
        Me.TableLayoutPanel38.RowCount = 1
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel38.Size = New System.Drawing.Size(597, 32)
        Me.TableLayoutPanel38.TabIndex = 5
        '
        'btDeleteData
        '
        Me.btDeleteData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btDeleteData.Location = New System.Drawing.Point(400, 4)
        Me.btDeleteData.Name = "btDeleteData"
        Me.btDeleteData.Size = New System.Drawing.Size(193, 24)
        Me.btDeleteData.TabIndex = 3
        Me.btDeleteData.Text = "Delete data"
        Me.btDeleteData.UseVisualStyleBackColor = True
        '
        'btCheckEditData
        '
        Me.btCheckEditData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCheckEditData.Location = New System.Drawing.Point(4, 4)
        Me.btCheckEditData.Name = "btCheckEditData"
        Me.btCheckEditData.Size = New System.Drawing.Size(191, 24)
        Me.btCheckEditData.TabIndex = 4
        Me.btCheckEditData.Text = "Check"
        Me.btCheckEditData.UseVisualStyleBackColor = True
        '
        'btSaveEditData
        '
        Me.btSaveEditData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveEditData.Location = New System.Drawing.Point(202, 4)
        Me.btSaveEditData.Name = "btSaveEditData"
        Me.btSaveEditData.Size = New System.Drawing.Size(191, 24)
        Me.btSaveEditData.TabIndex = 5
        Me.btSaveEditData.Text = "Save"
        Me.btSaveEditData.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.ProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 704)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.StatusStrip1.TabIndex = 3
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
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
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
        'bWorker
        '
        Me.bWorker.WorkerReportsProgress = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'bWorker2
        '
        Me.bWorker2.WorkerReportsProgress = True
        '
        'bWorker3
        '
        Me.bWorker3.WorkerReportsProgress = True
        '
        'fHGEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fHGEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fHGEdit"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel43.ResumeLayout(False)
        Me.TableLayoutPanel43.PerformLayout()
        CType(Me.dgvValueTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpEditBHs.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tpAddSingle.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.tpAddBatch.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.dgvBatchBHs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.tpDatalogger.ResumeLayout(False)
        Me.tcDatalogger.ResumeLayout(False)
        Me.tpGeneralDatalog.ResumeLayout(False)
        Me.TableLayoutPanel44.ResumeLayout(False)
        Me.TableLayoutPanel44.PerformLayout()
        Me.TableLayoutPanel45.ResumeLayout(False)
        Me.TableLayoutPanel45.PerformLayout()
        Me.TableLayoutPanel46.ResumeLayout(False)
        Me.TableLayoutPanel46.PerformLayout()
        Me.TableLayoutPanel47.ResumeLayout(False)
        Me.TableLayoutPanel47.PerformLayout()
        Me.TableLayoutPanel48.ResumeLayout(False)
        Me.TableLayoutPanel48.PerformLayout()
        Me.TableLayoutPanel49.ResumeLayout(False)
        Me.TableLayoutPanel49.PerformLayout()
        CType(Me.dgvVariables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvConstants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel50.ResumeLayout(False)
        Me.TableLayoutPanel50.PerformLayout()
        Me.TableLayoutPanel55.ResumeLayout(False)
        Me.TableLayoutPanel55.PerformLayout()
        Me.tpFiedlerDatalog.ResumeLayout(False)
        Me.TableLayoutPanel54.ResumeLayout(False)
        Me.TableLayoutPanel54.PerformLayout()
        Me.TableLayoutPanel59.ResumeLayout(False)
        Me.TableLayoutPanel59.PerformLayout()
        Me.TableLayoutPanel60.ResumeLayout(False)
        Me.TableLayoutPanel60.PerformLayout()
        Me.TableLayoutPanel61.ResumeLayout(False)
        Me.TableLayoutPanel61.PerformLayout()
        Me.TableLayoutPanel62.ResumeLayout(False)
        Me.TableLayoutPanel62.PerformLayout()
        Me.gbFiedlerFlowLogger.ResumeLayout(False)
        Me.gbFiedlerFlowLogger.PerformLayout()
        Me.TableLayoutPanel63.ResumeLayout(False)
        Me.TableLayoutPanel64.ResumeLayout(False)
        Me.TableLayoutPanel64.PerformLayout()
        Me.TableLayoutPanel65.ResumeLayout(False)
        Me.TableLayoutPanel65.PerformLayout()
        Me.TableLayoutPanel69.ResumeLayout(False)
        Me.TableLayoutPanel69.PerformLayout()
        Me.TableLayoutPanel70.ResumeLayout(False)
        Me.TableLayoutPanel70.PerformLayout()
        CType(Me.nudFiedlerChannelNumFlow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFiedlerWarning.ResumeLayout(False)
        Me.gbFiedlerWarning.PerformLayout()
        Me.TableLayoutPanel71.ResumeLayout(False)
        Me.TableLayoutPanel71.PerformLayout()
        Me.gbFiedlerTemp.ResumeLayout(False)
        Me.gbFiedlerTemp.PerformLayout()
        Me.TableLayoutPanel66.ResumeLayout(False)
        Me.TableLayoutPanel66.PerformLayout()
        CType(Me.nudFiedlerChannelNumTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFiedlerLevel.ResumeLayout(False)
        Me.gbFiedlerLevel.PerformLayout()
        Me.TableLayoutPanel67.ResumeLayout(False)
        Me.TableLayoutPanel67.PerformLayout()
        CType(Me.nudFiedlerChannelNumLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbSommerDatalog.ResumeLayout(False)
        Me.TableLayoutPanel74.ResumeLayout(False)
        Me.TableLayoutPanel74.PerformLayout()
        Me.TableLayoutPanel75.ResumeLayout(False)
        Me.TableLayoutPanel75.PerformLayout()
        Me.TableLayoutPanel76.ResumeLayout(False)
        Me.TableLayoutPanel76.PerformLayout()
        Me.TableLayoutPanel77.ResumeLayout(False)
        Me.TableLayoutPanel77.PerformLayout()
        Me.TableLayoutPanel78.ResumeLayout(False)
        Me.TableLayoutPanel78.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel83.ResumeLayout(False)
        Me.TableLayoutPanel83.PerformLayout()
        CType(Me.nudSommerChannelNumFlow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanel85.ResumeLayout(False)
        Me.TableLayoutPanel85.PerformLayout()
        CType(Me.nudSommerChannelNumTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel79.ResumeLayout(False)
        Me.TableLayoutPanel79.PerformLayout()
        Me.TableLayoutPanel86.ResumeLayout(False)
        Me.TableLayoutPanel86.PerformLayout()
        CType(Me.nudSommerCHannelNumLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel84.ResumeLayout(False)
        Me.TableLayoutPanel84.PerformLayout()
        Me.tpDelete.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        CType(Me.dgvObject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.tpLimits.ResumeLayout(False)
        Me.TableLayoutPanel68.ResumeLayout(False)
        Me.TableLayoutPanel68.PerformLayout()
        Me.gbLimitType.ResumeLayout(False)
        Me.TableLayoutPanel73.ResumeLayout(False)
        Me.TableLayoutPanel73.PerformLayout()
        Me.gbLimits.ResumeLayout(False)
        Me.gbLimits.PerformLayout()
        CType(Me.dgvLimits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel72.ResumeLayout(False)
        Me.tpData.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.tpAddNewHydro.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel30.ResumeLayout(False)
        Me.TableLayoutPanel30.PerformLayout()
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        Me.TableLayoutPanel35.ResumeLayout(False)
        Me.TableLayoutPanel35.PerformLayout()
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.TableLayoutPanel28.PerformLayout()
        Me.TableLayoutPanel39.ResumeLayout(False)
        Me.TableLayoutPanel39.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.gbWeirData.ResumeLayout(False)
        Me.TableLayoutPanel20.ResumeLayout(False)
        CType(Me.dgvWeir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel42.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.TableLayoutPanel31.ResumeLayout(False)
        Me.TableLayoutPanel31.PerformLayout()
        Me.TableLayoutPanel33.ResumeLayout(False)
        Me.TableLayoutPanel33.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel34.ResumeLayout(False)
        Me.TableLayoutPanel34.PerformLayout()
        Me.TableLayoutPanel32.ResumeLayout(False)
        Me.TableLayoutPanel32.PerformLayout()
        Me.tpOffline_1.ResumeLayout(False)
        Me.tpOffline_1.PerformLayout()
        Me.tpHGData.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.tpAddHGdata.ResumeLayout(False)
        Me.TableLayoutPanel36.ResumeLayout(False)
        Me.TableLayoutPanel37.ResumeLayout(False)
        CType(Me.dgvHGdata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOffline.ResumeLayout(False)
        Me.TableLayoutPanel81.ResumeLayout(False)
        Me.TableLayoutPanel81.PerformLayout()
        Me.tpDataloggerData.ResumeLayout(False)
        Me.TabControl6.ResumeLayout(False)
        Me.tpAddDataloggerData.ResumeLayout(False)
        Me.TableLayoutPanel52.ResumeLayout(False)
        Me.TableLayoutPanel53.ResumeLayout(False)
        Me.TableLayoutPanel53.PerformLayout()
        Me.TabControl7.ResumeLayout(False)
        Me.tpDatalogger_1.ResumeLayout(False)
        Me.TableLayoutPanel57.ResumeLayout(False)
        CType(Me.dgvDataloggerData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDatalogger_2.ResumeLayout(False)
        Me.TableLayoutPanel58.ResumeLayout(False)
        CType(Me.dgvOrganizedData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel56.ResumeLayout(False)
        Me.TableLayoutPanel56.PerformLayout()
        Me.TableLayoutPanel51.ResumeLayout(False)
        Me.TableLayoutPanel51.PerformLayout()
        Me.tpChemData.ResumeLayout(False)
        Me.TabControl5.ResumeLayout(False)
        Me.tpAddNewChem.ResumeLayout(False)
        Me.TableLayoutPanel40.ResumeLayout(False)
        Me.TableLayoutPanel40.PerformLayout()
        Me.TableLayoutPanel41.ResumeLayout(False)
        CType(Me.dgvChemData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel80.ResumeLayout(False)
        Me.TableLayoutPanel80.PerformLayout()
        Me.tpEditDelData.ResumeLayout(False)
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.TableLayoutPanel27.PerformLayout()
        CType(Me.dgvData2EditDel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel38.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
