Partial Class fHGEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fHGEdit))
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLimits.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.dgvLimits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle40.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLimits.DefaultCellStyle = DataGridViewCellStyle40
        Me.dgvLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLimits.Location = New System.Drawing.Point(4, 518)
        Me.dgvLimits.Name = "dgvLimits"
        Me.dgvLimits.RowHeadersWidth = 82
        Me.dgvLimits.Size = New System.Drawing.Size(597, 150)
        Me.dgvLimits.TabIndex = 9
        '
        'TableLayoutPanel72
        '
        Me.TableLayoutPanel72.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel72.ColumnCount = 3
        Me.TableLayoutPanel72.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel72.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel72.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel72.Controls.Add(Me.btSaveLimits, 2, 0)
        Me.TableLayoutPanel72.Controls.Add(Me.btCreateTable, 0, 0)
        Me.TableLayoutPanel72.Controls.Add(Me.btClearTableLimits, 1, 0)
        Me.TableLayoutPanel72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel72.Location = New System.Drawing.Point(4, 480)
        Me.TableLayoutPanel72.Name = "TableLayoutPanel72"
        Me.TableLayoutPanel72.RowCount = 1
        Me.TableLayoutPanel72.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel72.Size = New System.Drawing.Size(597, 31)
        Me.TableLayoutPanel72.TabIndex = 10
        '
        'btSaveLimits
        '
        Me.btSaveLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveLimits.Location = New System.Drawing.Point(302, 4)
        Me.btSaveLimits.Name = "btSaveLimits"
        Me.btSaveLimits.Size = New System.Drawing.Size(291, 23)
        Me.btSaveLimits.TabIndex = 8
        Me.btSaveLimits.Text = "Save limits"
        Me.btSaveLimits.UseVisualStyleBackColor = True
        '
        'btCreateTable
        '
        Me.btCreateTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCreateTable.Location = New System.Drawing.Point(4, 4)
        Me.btCreateTable.Name = "btCreateTable"
        Me.btCreateTable.Size = New System.Drawing.Size(142, 23)
        Me.btCreateTable.TabIndex = 9
        Me.btCreateTable.Text = "Edit limits in table"
        Me.btCreateTable.UseVisualStyleBackColor = True
        '
        'btClearTableLimits
        '
        Me.btClearTableLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btClearTableLimits.Location = New System.Drawing.Point(153, 4)
        Me.btClearTableLimits.Name = "btClearTableLimits"
        Me.btClearTableLimits.Size = New System.Drawing.Size(142, 23)
        Me.btClearTableLimits.TabIndex = 10
        Me.btClearTableLimits.Text = "Clear table"
        Me.btClearTableLimits.UseVisualStyleBackColor = True
        '
        'tpData
        '
        Me.tpData.Controls.Add(Me.TabControl3)
        Me.tpData.Location = New System.Drawing.Point(4, 22)
        Me.tpData.Name = "tpData"
        Me.tpData.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpData.Size = New System.Drawing.Size(611, 678)
        Me.tpData.TabIndex = 1
        Me.tpData.Text = "Hydrologic data"
        Me.tpData.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.tpAddNewHydro)
        Me.TabControl3.Controls.Add(Me.tpOffline_1)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(3, 3)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(605, 672)
        Me.TabControl3.TabIndex = 1
        '
        'tpAddNewHydro
        '
        Me.tpAddNewHydro.Controls.Add(Me.TableLayoutPanel14)
        Me.tpAddNewHydro.Location = New System.Drawing.Point(4, 22)
        Me.tpAddNewHydro.Name = "tpAddNewHydro"
        Me.tpAddNewHydro.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpAddNewHydro.Size = New System.Drawing.Size(597, 646)
        Me.tpAddNewHydro.TabIndex = 0
        Me.tpAddNewHydro.Text = "Add New Data"
        Me.tpAddNewHydro.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel30, 0, 8)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel29, 0, 7)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel35, 0, 3)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel28, 0, 6)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel39, 0, 10)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel16, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel15, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.gbWeirData, 0, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel24, 0, 5)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel31, 0, 9)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel33, 0, 12)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel17, 0, 13)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel34, 0, 4)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel32, 0, 11)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 15
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(591, 640)
        Me.TableLayoutPanel14.TabIndex = 0
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel30.ColumnCount = 2
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.tbPH, 1, 0)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(4, 397)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel30.TabIndex = 9
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 6)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "pH:"
        '
        'tbPH
        '
        Me.tbPH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbPH.Location = New System.Drawing.Point(295, 4)
        Me.tbPH.Name = "tbPH"
        Me.tbPH.Size = New System.Drawing.Size(284, 20)
        Me.tbPH.TabIndex = 1
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel29.ColumnCount = 2
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.tbO2, 1, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(4, 363)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel29.TabIndex = 8
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 6)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(103, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Dissolved O2 (mg/l):"
        '
        'tbO2
        '
        Me.tbO2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbO2.Location = New System.Drawing.Point(295, 4)
        Me.tbO2.Name = "tbO2"
        Me.tbO2.Size = New System.Drawing.Size(284, 20)
        Me.tbO2.TabIndex = 1
        '
        'TableLayoutPanel35
        '
        Me.TableLayoutPanel35.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel35.ColumnCount = 3
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel35.Controls.Add(Me.Label27, 0, 0)
        Me.TableLayoutPanel35.Controls.Add(Me.Label25, 2, 0)
        Me.TableLayoutPanel35.Controls.Add(Me.tbH, 1, 0)
        Me.TableLayoutPanel35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel35.Location = New System.Drawing.Point(4, 227)
        Me.TableLayoutPanel35.Name = "TableLayoutPanel35"
        Me.TableLayoutPanel35.RowCount = 1
        Me.TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel35.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel35.TabIndex = 2
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 6)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(35, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "H (m):"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(470, 6)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(57, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Q = xxx l/s"
        '
        'tbH
        '
        Me.tbH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbH.Location = New System.Drawing.Point(294, 4)
        Me.tbH.Name = "tbH"
        Me.tbH.Size = New System.Drawing.Size(167, 20)
        Me.tbH.TabIndex = 1
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel28.ColumnCount = 2
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.tbCond, 1, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(4, 329)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel28.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 6)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(109, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Conductivity (uS/cm):"
        '
        'tbCond
        '
        Me.tbCond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbCond.Location = New System.Drawing.Point(295, 4)
        Me.tbCond.Name = "tbCond"
        Me.tbCond.Size = New System.Drawing.Size(284, 20)
        Me.tbCond.TabIndex = 1
        '
        'TableLayoutPanel39
        '
        Me.TableLayoutPanel39.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel39.ColumnCount = 2
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel39.Controls.Add(Me.tbTDS, 1, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.Label30, 0, 0)
        Me.TableLayoutPanel39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel39.Location = New System.Drawing.Point(4, 465)
        Me.TableLayoutPanel39.Name = "TableLayoutPanel39"
        Me.TableLayoutPanel39.RowCount = 1
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel39.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel39.TabIndex = 14
        '
        'tbTDS
        '
        Me.tbTDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbTDS.Location = New System.Drawing.Point(295, 4)
        Me.tbTDS.Name = "tbTDS"
        Me.tbTDS.Size = New System.Drawing.Size(284, 20)
        Me.tbTDS.TabIndex = 14
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 6)
        Me.Label30.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(62, 13)
        Me.Label30.TabIndex = 15
        Me.Label30.Text = "TDS (mg/l):"
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.dtpNewData, 1, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(583, 29)
        Me.TableLayoutPanel16.TabIndex = 1
        '
        'dtpNewData
        '
        Me.dtpNewData.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpNewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpNewData.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpNewData.Location = New System.Drawing.Point(295, 4)
        Me.dtpNewData.Name = "dtpNewData"
        Me.dtpNewData.Size = New System.Drawing.Size(284, 20)
        Me.dtpNewData.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 6)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(33, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Date:"
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.cbObjectNewData, 1, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(583, 29)
        Me.TableLayoutPanel15.TabIndex = 0
        '
        'cbObjectNewData
        '
        Me.cbObjectNewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbObjectNewData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObjectNewData.FormattingEnabled = True
        Me.cbObjectNewData.Location = New System.Drawing.Point(295, 4)
        Me.cbObjectNewData.Name = "cbObjectNewData"
        Me.cbObjectNewData.Size = New System.Drawing.Size(284, 21)
        Me.cbObjectNewData.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 6)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Object:"
        '
        'gbWeirData
        '
        Me.gbWeirData.Controls.Add(Me.TableLayoutPanel20)
        Me.gbWeirData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbWeirData.Location = New System.Drawing.Point(4, 76)
        Me.gbWeirData.Name = "gbWeirData"
        Me.gbWeirData.Size = New System.Drawing.Size(583, 144)
        Me.gbWeirData.TabIndex = 5
        Me.gbWeirData.TabStop = False
        Me.gbWeirData.Text = "Weir data"
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.dgvWeir, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.TableLayoutPanel23, 1, 0)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(577, 125)
        Me.TableLayoutPanel20.TabIndex = 4
        '
        'dgvWeir
        '
        Me.dgvWeir.AllowUserToAddRows = False
        Me.dgvWeir.AllowUserToDeleteRows = False
        Me.dgvWeir.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle41.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle41.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvWeir.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle41
        Me.dgvWeir.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvWeir.DefaultCellStyle = DataGridViewCellStyle42
        Me.dgvWeir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvWeir.Location = New System.Drawing.Point(4, 4)
        Me.dgvWeir.Name = "dgvWeir"
        Me.dgvWeir.RowHeadersWidth = 82
        Me.dgvWeir.Size = New System.Drawing.Size(395, 117)
        Me.dgvWeir.TabIndex = 3
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel23.ColumnCount = 1
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.btSaveWeir, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel42, 0, 1)
        Me.TableLayoutPanel23.Controls.Add(Me.btCalcSlave, 0, 2)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(406, 4)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 4
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(167, 117)
        Me.TableLayoutPanel23.TabIndex = 4
        '
        'btSaveWeir
        '
        Me.btSaveWeir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveWeir.Location = New System.Drawing.Point(4, 4)
        Me.btSaveWeir.Name = "btSaveWeir"
        Me.btSaveWeir.Size = New System.Drawing.Size(159, 24)
        Me.btSaveWeir.TabIndex = 0
        Me.btSaveWeir.Text = "Save Weir Data"
        Me.btSaveWeir.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel42
        '
        Me.TableLayoutPanel42.ColumnCount = 2
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 72.95598!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.04403!))
        Me.TableLayoutPanel42.Controls.Add(Me.btInfo, 1, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel42.Location = New System.Drawing.Point(4, 35)
        Me.TableLayoutPanel42.Name = "TableLayoutPanel42"
        Me.TableLayoutPanel42.RowCount = 1
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel42.Size = New System.Drawing.Size(159, 37)
        Me.TableLayoutPanel42.TabIndex = 17
        '
        'btInfo
        '
        Me.btInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btInfo.Image = CType(resources.GetObject("btInfo.Image"), System.Drawing.Image)
        Me.btInfo.Location = New System.Drawing.Point(118, 3)
        Me.btInfo.Name = "btInfo"
        Me.btInfo.Size = New System.Drawing.Size(38, 31)
        Me.btInfo.TabIndex = 3
        Me.btInfo.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.cbWeirType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(109, 31)
        Me.Panel1.TabIndex = 2
        '
        'cbWeirType
        '
        Me.cbWeirType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWeirType.FormattingEnabled = True
        Me.cbWeirType.Location = New System.Drawing.Point(5, 5)
        Me.cbWeirType.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.cbWeirType.Name = "cbWeirType"
        Me.cbWeirType.Size = New System.Drawing.Size(100, 21)
        Me.cbWeirType.TabIndex = 18
        '
        'btCalcSlave
        '
        Me.btCalcSlave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCalcSlave.Location = New System.Drawing.Point(4, 79)
        Me.btCalcSlave.Name = "btCalcSlave"
        Me.btCalcSlave.Size = New System.Drawing.Size(159, 24)
        Me.btCalcSlave.TabIndex = 18
        Me.btCalcSlave.Text = "Recalculate child object"
        Me.btCalcSlave.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.tbTemp, 1, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(4, 295)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel24.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 6)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Water Temp. (°C):"
        '
        'tbTemp
        '
        Me.tbTemp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbTemp.Location = New System.Drawing.Point(295, 4)
        Me.tbTemp.Name = "tbTemp"
        Me.tbTemp.Size = New System.Drawing.Size(284, 20)
        Me.tbTemp.TabIndex = 1
        '
        'TableLayoutPanel31
        '
        Me.TableLayoutPanel31.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel31.ColumnCount = 2
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel31.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.tbORP, 1, 0)
        Me.TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel31.Location = New System.Drawing.Point(4, 431)
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.TableLayoutPanel31.RowCount = 1
        Me.TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel31.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel31.TabIndex = 10
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 6)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 13)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "ORP (mV):"
        '
        'tbORP
        '
        Me.tbORP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbORP.Location = New System.Drawing.Point(295, 4)
        Me.tbORP.Name = "tbORP"
        Me.tbORP.Size = New System.Drawing.Size(284, 20)
        Me.tbORP.TabIndex = 1
        '
        'TableLayoutPanel33
        '
        Me.TableLayoutPanel33.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel33.ColumnCount = 2
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel33.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.rtbComment, 1, 0)
        Me.TableLayoutPanel33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel33.Location = New System.Drawing.Point(4, 533)
        Me.TableLayoutPanel33.Name = "TableLayoutPanel33"
        Me.TableLayoutPanel33.RowCount = 1
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel33.Size = New System.Drawing.Size(583, 63)
        Me.TableLayoutPanel33.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 6)
        Me.Label23.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Description:"
        '
        'rtbComment
        '
        Me.rtbComment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbComment.Location = New System.Drawing.Point(179, 4)
        Me.rtbComment.Name = "rtbComment"
        Me.rtbComment.Size = New System.Drawing.Size(400, 55)
        Me.rtbComment.TabIndex = 1
        Me.rtbComment.Text = ""
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.btSaveNewData, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btCheckNewData, 0, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(4, 603)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(583, 32)
        Me.TableLayoutPanel17.TabIndex = 2
        '
        'btSaveNewData
        '
        Me.btSaveNewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveNewData.Location = New System.Drawing.Point(295, 4)
        Me.btSaveNewData.Name = "btSaveNewData"
        Me.btSaveNewData.Size = New System.Drawing.Size(284, 24)
        Me.btSaveNewData.TabIndex = 3
        Me.btSaveNewData.Text = "Save"
        Me.btSaveNewData.UseVisualStyleBackColor = True
        '
        'btCheckNewData
        '
        Me.btCheckNewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCheckNewData.Location = New System.Drawing.Point(4, 4)
        Me.btCheckNewData.Name = "btCheckNewData"
        Me.btCheckNewData.Size = New System.Drawing.Size(284, 24)
        Me.btCheckNewData.TabIndex = 2
        Me.btCheckNewData.Text = "Check"
        Me.btCheckNewData.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel34
        '
        Me.TableLayoutPanel34.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel34.ColumnCount = 3
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel34.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.tbQ, 1, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.Label28, 2, 0)
        Me.TableLayoutPanel34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel34.Location = New System.Drawing.Point(4, 261)
        Me.TableLayoutPanel34.Name = "TableLayoutPanel34"
        Me.TableLayoutPanel34.RowCount = 1
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel34.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel34.TabIndex = 13
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 6)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(39, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Q (l/s):"
        '
        'tbQ
        '
        Me.tbQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbQ.Location = New System.Drawing.Point(294, 4)
        Me.tbQ.Name = "tbQ"
        Me.tbQ.Size = New System.Drawing.Size(167, 20)
        Me.tbQ.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(470, 6)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Q = xxx l/s"
        '
        'TableLayoutPanel32
        '
        Me.TableLayoutPanel32.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel32.ColumnCount = 2
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel32.Controls.Add(Me.Label22, 0, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.tbMethod, 1, 0)
        Me.TableLayoutPanel32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel32.Location = New System.Drawing.Point(4, 499)
        Me.TableLayoutPanel32.Name = "TableLayoutPanel32"
        Me.TableLayoutPanel32.RowCount = 1
        Me.TableLayoutPanel32.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel32.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel32.TabIndex = 11
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 6)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(46, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Method:"
        '
        'tbMethod
        '
        Me.tbMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMethod.Location = New System.Drawing.Point(295, 4)
        Me.tbMethod.Name = "tbMethod"
        Me.tbMethod.Size = New System.Drawing.Size(284, 20)
        Me.tbMethod.TabIndex = 1
        '
        'tpOffline_1
        '
        Me.tpOffline_1.Controls.Add(Me.Label83)
        Me.tpOffline_1.Location = New System.Drawing.Point(4, 22)
        Me.tpOffline_1.Name = "tpOffline_1"
        Me.tpOffline_1.Size = New System.Drawing.Size(597, 647)
        Me.tpOffline_1.TabIndex = 1
        Me.tpOffline_1.Text = "Offline data"
        Me.tpOffline_1.UseVisualStyleBackColor = True
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(17, 19)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(201, 13)
        Me.Label83.TabIndex = 0
        Me.Label83.Text = "Switching to edit controls of offline data..."
        '
        'tpHGData
        '
        Me.tpHGData.Controls.Add(Me.TabControl4)
        Me.tpHGData.Location = New System.Drawing.Point(4, 22)
        Me.tpHGData.Name = "tpHGData"
        Me.tpHGData.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpHGData.Size = New System.Drawing.Size(611, 678)
        Me.tpHGData.TabIndex = 2
        Me.tpHGData.Text = "Hydrogeologic data"
        Me.tpHGData.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.tpAddHGdata)
        Me.TabControl4.Controls.Add(Me.tpOffline)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Location = New System.Drawing.Point(3, 3)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(605, 672)
        Me.TabControl4.TabIndex = 0
        '
        'tpAddHGdata
        '
        Me.tpAddHGdata.Controls.Add(Me.TableLayoutPanel36)
        Me.tpAddHGdata.Location = New System.Drawing.Point(4, 22)
        Me.tpAddHGdata.Name = "tpAddHGdata"
        Me.tpAddHGdata.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpAddHGdata.Size = New System.Drawing.Size(597, 646)
        Me.tpAddHGdata.TabIndex = 0
        Me.tpAddHGdata.Text = "Add new data"
        Me.tpAddHGdata.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel36
        '
        Me.TableLayoutPanel36.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel36.ColumnCount = 1
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.Controls.Add(Me.TableLayoutPanel37, 0, 1)
        Me.TableLayoutPanel36.Controls.Add(Me.dgvHGdata, 0, 0)
        Me.TableLayoutPanel36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel36.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel36.Name = "TableLayoutPanel36"
        Me.TableLayoutPanel36.RowCount = 3
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel36.Size = New System.Drawing.Size(591, 640)
        Me.TableLayoutPanel36.TabIndex = 0
        '
        'TableLayoutPanel37
        '
        Me.TableLayoutPanel37.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel37.ColumnCount = 4
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.Controls.Add(Me.btCheckHGdata, 2, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.btSaveHGdata, 3, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.btPasHGdata, 0, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.btCleHGdata, 1, 0)
        Me.TableLayoutPanel37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel37.Location = New System.Drawing.Point(4, 573)
        Me.TableLayoutPanel37.Name = "TableLayoutPanel37"
        Me.TableLayoutPanel37.RowCount = 1
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel37.Size = New System.Drawing.Size(583, 32)
        Me.TableLayoutPanel37.TabIndex = 0
        '
        'btCheckHGdata
        '
        Me.btCheckHGdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCheckHGdata.Location = New System.Drawing.Point(294, 4)
        Me.btCheckHGdata.Name = "btCheckHGdata"
        Me.btCheckHGdata.Size = New System.Drawing.Size(138, 24)
        Me.btCheckHGdata.TabIndex = 0
        Me.btCheckHGdata.Text = "Check"
        Me.btCheckHGdata.UseVisualStyleBackColor = True
        '
        'btSaveHGdata
        '
        Me.btSaveHGdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveHGdata.Location = New System.Drawing.Point(439, 4)
        Me.btSaveHGdata.Name = "btSaveHGdata"
        Me.btSaveHGdata.Size = New System.Drawing.Size(140, 24)
        Me.btSaveHGdata.TabIndex = 1
        Me.btSaveHGdata.Text = "Save"
        Me.btSaveHGdata.UseVisualStyleBackColor = True
        '
        'btPasHGdata
        '
        Me.btPasHGdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btPasHGdata.Location = New System.Drawing.Point(4, 4)
        Me.btPasHGdata.Name = "btPasHGdata"
        Me.btPasHGdata.Size = New System.Drawing.Size(138, 24)
        Me.btPasHGdata.TabIndex = 2
        Me.btPasHGdata.Text = "Paste"
        Me.btPasHGdata.UseVisualStyleBackColor = True
        '
        'btCleHGdata
        '
        Me.btCleHGdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCleHGdata.Location = New System.Drawing.Point(149, 4)
        Me.btCleHGdata.Name = "btCleHGdata"
        Me.btCleHGdata.Size = New System.Drawing.Size(138, 24)
        Me.btCleHGdata.TabIndex = 3
        Me.btCleHGdata.Text = "Clear"
        Me.btCleHGdata.UseVisualStyleBackColor = True
        '
        'dgvHGdata
        '
        Me.dgvHGdata.AllowUserToAddRows = False
        Me.dgvHGdata.AllowUserToDeleteRows = False
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle43.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle43.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHGdata.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle43
        Me.dgvHGdata.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle44.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle44.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle44.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle44.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle44.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvHGdata.DefaultCellStyle = DataGridViewCellStyle44
        Me.dgvHGdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHGdata.Location = New System.Drawing.Point(4, 4)
        Me.dgvHGdata.Name = "dgvHGdata"
        Me.dgvHGdata.RowHeadersWidth = 82
        Me.dgvHGdata.Size = New System.Drawing.Size(583, 562)
        Me.dgvHGdata.TabIndex = 1
        '
        'tpOffline
        '
        Me.tpOffline.Controls.Add(Me.TableLayoutPanel81)
        Me.tpOffline.Location = New System.Drawing.Point(4, 22)
        Me.tpOffline.Name = "tpOffline"
        Me.tpOffline.Size = New System.Drawing.Size(597, 647)
        Me.tpOffline.TabIndex = 1
        Me.tpOffline.Text = "Offline data"
        Me.tpOffline.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel81
        '
        Me.TableLayoutPanel81.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel81.ColumnCount = 1
        Me.TableLayoutPanel81.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel81.Controls.Add(Me.chlbObjektyOffline, 0, 0)
        Me.TableLayoutPanel81.Controls.Add(Me.chbSelectAllOffline, 0, 1)
        Me.TableLayoutPanel81.Controls.Add(Me.btSaveOffline, 0, 3)
        Me.TableLayoutPanel81.Controls.Add(Me.chbCheckDepth, 0, 2)
        Me.TableLayoutPanel81.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel81.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel81.Name = "TableLayoutPanel81"
        Me.TableLayoutPanel81.RowCount = 4
        Me.TableLayoutPanel81.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel81.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel81.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel81.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel81.Size = New System.Drawing.Size(597, 647)
        Me.TableLayoutPanel81.TabIndex = 0
        '
        'chlbObjektyOffline
        '
        Me.chlbObjektyOffline.CheckOnClick = True
        Me.chlbObjektyOffline.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chlbObjektyOffline.FormattingEnabled = True
        Me.chlbObjektyOffline.Location = New System.Drawing.Point(4, 4)
        Me.chlbObjektyOffline.MultiColumn = True
        Me.chlbObjektyOffline.Name = "chlbObjektyOffline"
        Me.chlbObjektyOffline.Size = New System.Drawing.Size(589, 525)
        Me.chlbObjektyOffline.TabIndex = 0
        '
        'chbSelectAllOffline
        '
        Me.chbSelectAllOffline.AutoSize = True
        Me.chbSelectAllOffline.Location = New System.Drawing.Point(6, 538)
        Me.chbSelectAllOffline.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbSelectAllOffline.Name = "chbSelectAllOffline"
        Me.chbSelectAllOffline.Size = New System.Drawing.Size(69, 17)
        Me.chbSelectAllOffline.TabIndex = 1
        Me.chbSelectAllOffline.Text = "Select all"
        Me.chbSelectAllOffline.UseVisualStyleBackColor = True
        '
        'btSaveOffline
        '
        Me.btSaveOffline.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveOffline.Location = New System.Drawing.Point(4, 619)
        Me.btSaveOffline.Name = "btSaveOffline"
        Me.btSaveOffline.Size = New System.Drawing.Size(589, 24)
        Me.btSaveOffline.TabIndex = 2
        Me.btSaveOffline.Text = "Create xlsx file"
        Me.btSaveOffline.UseVisualStyleBackColor = True
        '
        'chbCheckDepth
        '
        Me.chbCheckDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chbCheckDepth.Location = New System.Drawing.Point(6, 566)
        Me.chbCheckDepth.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.chbCheckDepth.Name = "chbCheckDepth"
        Me.chbCheckDepth.Size = New System.Drawing.Size(585, 44)
        Me.chbCheckDepth.TabIndex = 3
        Me.chbCheckDepth.Text = "Find out the established depth for selected objects? This option can slow down th" & _
    "e offline spreadsheet creation process."
        Me.chbCheckDepth.UseVisualStyleBackColor = True
        '
        'tpDataloggerData
        '
        Me.tpDataloggerData.Controls.Add(Me.TabControl6)
        Me.tpDataloggerData.Location = New System.Drawing.Point(4, 22)
        Me.tpDataloggerData.Name = "tpDataloggerData"
        Me.tpDataloggerData.Size = New System.Drawing.Size(611, 678)
        Me.tpDataloggerData.TabIndex = 5
        Me.tpDataloggerData.Text = "Datalogger data"
        Me.tpDataloggerData.UseVisualStyleBackColor = True
        '
        'TabControl6
        '
        Me.TabControl6.Controls.Add(Me.tpAddDataloggerData)
        Me.TabControl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl6.Location = New System.Drawing.Point(0, 0)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(611, 678)
        Me.TabControl6.TabIndex = 0
        '
        'tpAddDataloggerData
        '
        Me.tpAddDataloggerData.Controls.Add(Me.TableLayoutPanel52)
        Me.tpAddDataloggerData.Location = New System.Drawing.Point(4, 22)
        Me.tpAddDataloggerData.Name = "tpAddDataloggerData"
        Me.tpAddDataloggerData.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpAddDataloggerData.Size = New System.Drawing.Size(603, 652)
        Me.tpAddDataloggerData.TabIndex = 0
        Me.tpAddDataloggerData.Text = "Add new data"
        Me.tpAddDataloggerData.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel52
        '
        Me.TableLayoutPanel52.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel52.ColumnCount = 1
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel52.Controls.Add(Me.TableLayoutPanel53, 0, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.TabControl7, 0, 3)
        Me.TableLayoutPanel52.Controls.Add(Me.TableLayoutPanel56, 0, 2)
        Me.TableLayoutPanel52.Controls.Add(Me.TableLayoutPanel51, 0, 1)
        Me.TableLayoutPanel52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel52.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel52.Name = "TableLayoutPanel52"
        Me.TableLayoutPanel52.RowCount = 5
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel52.Size = New System.Drawing.Size(597, 646)
        Me.TableLayoutPanel52.TabIndex = 0
        '
        'TableLayoutPanel53
        '
        Me.TableLayoutPanel53.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel53.ColumnCount = 2
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel53.Controls.Add(Me.Label43, 0, 0)
        Me.TableLayoutPanel53.Controls.Add(Me.cbObjectDataloggerData, 1, 0)
        Me.TableLayoutPanel53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel53.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel53.Name = "TableLayoutPanel53"
        Me.TableLayoutPanel53.RowCount = 1
        Me.TableLayoutPanel53.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel53.Size = New System.Drawing.Size(589, 29)
        Me.TableLayoutPanel53.TabIndex = 1
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 6)
        Me.Label43.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(72, 13)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Select object:"
        '
        'cbObjectDataloggerData
        '
        Me.cbObjectDataloggerData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbObjectDataloggerData.FormattingEnabled = True
        Me.cbObjectDataloggerData.Location = New System.Drawing.Point(210, 4)
        Me.cbObjectDataloggerData.Name = "cbObjectDataloggerData"
        Me.cbObjectDataloggerData.Size = New System.Drawing.Size(375, 21)
        Me.cbObjectDataloggerData.TabIndex = 1
        '
        'TabControl7
        '
        Me.TabControl7.Controls.Add(Me.tpDatalogger_1)
        Me.TabControl7.Controls.Add(Me.tpDatalogger_2)
        Me.TabControl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl7.Location = New System.Drawing.Point(4, 147)
    End Sub

End Class
