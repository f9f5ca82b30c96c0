Partial Class fHGEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btSaveFiedlerDatalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveFiedlerDatalog.Location = New System.Drawing.Point(4, 510)
        Me.btSaveFiedlerDatalog.Name = "btSaveFiedlerDatalog"
        Me.btSaveFiedlerDatalog.Size = New System.Drawing.Size(579, 23)
        Me.btSaveFiedlerDatalog.TabIndex = 6
        Me.btSaveFiedlerDatalog.Text = "Save Fiedler setup"
        Me.btSaveFiedlerDatalog.UseVisualStyleBackColor = True
        '
        'gbFiedlerWarning
        '
        Me.gbFiedlerWarning.Controls.Add(Me.TableLayoutPanel71)
        Me.gbFiedlerWarning.Controls.Add(Me.chbFiedlerWarning)
        Me.gbFiedlerWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbFiedlerWarning.Location = New System.Drawing.Point(4, 148)
        Me.gbFiedlerWarning.Name = "gbFiedlerWarning"
        Me.gbFiedlerWarning.Size = New System.Drawing.Size(579, 74)
        Me.gbFiedlerWarning.TabIndex = 8
        Me.gbFiedlerWarning.TabStop = False
        '
        'TableLayoutPanel71
        '
        Me.TableLayoutPanel71.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel71.ColumnCount = 2
        Me.TableLayoutPanel71.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel71.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel71.Controls.Add(Me.Label58, 0, 0)
        Me.TableLayoutPanel71.Controls.Add(Me.Label59, 0, 1)
        Me.TableLayoutPanel71.Controls.Add(Me.tbFiedlerWarningMin, 1, 0)
        Me.TableLayoutPanel71.Controls.Add(Me.tbFiedlerWarningMax, 1, 1)
        Me.TableLayoutPanel71.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel71.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel71.Name = "TableLayoutPanel71"
        Me.TableLayoutPanel71.RowCount = 2
        Me.TableLayoutPanel71.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel71.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel71.Size = New System.Drawing.Size(573, 55)
        Me.TableLayoutPanel71.TabIndex = 1
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(6, 6)
        Me.Label58.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(163, 13)
        Me.Label58.TabIndex = 1
        Me.Label58.Text = "When minimum value is reached:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(6, 33)
        Me.Label59.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(166, 13)
        Me.Label59.TabIndex = 2
        Me.Label59.Text = "When maximum value is reached:"
        '
        'tbFiedlerWarningMin
        '
        Me.tbFiedlerWarningMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbFiedlerWarningMin.Location = New System.Drawing.Point(290, 4)
        Me.tbFiedlerWarningMin.Name = "tbFiedlerWarningMin"
        Me.tbFiedlerWarningMin.Size = New System.Drawing.Size(279, 20)
        Me.tbFiedlerWarningMin.TabIndex = 3
        '
        'tbFiedlerWarningMax
        '
        Me.tbFiedlerWarningMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbFiedlerWarningMax.Location = New System.Drawing.Point(290, 31)
        Me.tbFiedlerWarningMax.Name = "tbFiedlerWarningMax"
        Me.tbFiedlerWarningMax.Size = New System.Drawing.Size(279, 20)
        Me.tbFiedlerWarningMax.TabIndex = 4
        '
        'chbFiedlerWarning
        '
        Me.chbFiedlerWarning.AutoSize = True
        Me.chbFiedlerWarning.BackColor = System.Drawing.Color.White
        Me.chbFiedlerWarning.Location = New System.Drawing.Point(9, 0)
        Me.chbFiedlerWarning.Name = "chbFiedlerWarning"
        Me.chbFiedlerWarning.Size = New System.Drawing.Size(136, 17)
        Me.chbFiedlerWarning.TabIndex = 0
        Me.chbFiedlerWarning.Text = "Send warning message"
        Me.chbFiedlerWarning.UseVisualStyleBackColor = False
        '
        'gbFiedlerTemp
        '
        Me.gbFiedlerTemp.Controls.Add(Me.TableLayoutPanel66)
        Me.gbFiedlerTemp.Controls.Add(Me.chbFiedlerTemp)
        Me.gbFiedlerTemp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbFiedlerTemp.Location = New System.Drawing.Point(4, 456)
        Me.gbFiedlerTemp.Name = "gbFiedlerTemp"
        Me.gbFiedlerTemp.Size = New System.Drawing.Size(579, 47)
        Me.gbFiedlerTemp.TabIndex = 9
        Me.gbFiedlerTemp.TabStop = False
        '
        'TableLayoutPanel66
        '
        Me.TableLayoutPanel66.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel66.ColumnCount = 2
        Me.TableLayoutPanel66.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel66.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel66.Controls.Add(Me.Label61, 0, 0)
        Me.TableLayoutPanel66.Controls.Add(Me.nudFiedlerChannelNumTemp, 1, 0)
        Me.TableLayoutPanel66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel66.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel66.Name = "TableLayoutPanel66"
        Me.TableLayoutPanel66.RowCount = 1
        Me.TableLayoutPanel66.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel66.Size = New System.Drawing.Size(573, 28)
        Me.TableLayoutPanel66.TabIndex = 1
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(6, 6)
        Me.Label61.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(83, 13)
        Me.Label61.TabIndex = 0
        Me.Label61.Text = "Column number:"
        '
        'nudFiedlerChannelNumTemp
        '
        Me.nudFiedlerChannelNumTemp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudFiedlerChannelNumTemp.Location = New System.Drawing.Point(290, 4)
        Me.nudFiedlerChannelNumTemp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudFiedlerChannelNumTemp.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFiedlerChannelNumTemp.Name = "nudFiedlerChannelNumTemp"
        Me.nudFiedlerChannelNumTemp.Size = New System.Drawing.Size(279, 20)
        Me.nudFiedlerChannelNumTemp.TabIndex = 1
        Me.nudFiedlerChannelNumTemp.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chbFiedlerTemp
        '
        Me.chbFiedlerTemp.AutoSize = True
        Me.chbFiedlerTemp.BackColor = System.Drawing.Color.White
        Me.chbFiedlerTemp.Location = New System.Drawing.Point(9, 0)
        Me.chbFiedlerTemp.Name = "chbFiedlerTemp"
        Me.chbFiedlerTemp.Size = New System.Drawing.Size(120, 17)
        Me.chbFiedlerTemp.TabIndex = 0
        Me.chbFiedlerTemp.Text = "Temperature sensor"
        Me.chbFiedlerTemp.UseVisualStyleBackColor = False
        '
        'gbFiedlerLevel
        '
        Me.gbFiedlerLevel.Controls.Add(Me.TableLayoutPanel67)
        Me.gbFiedlerLevel.Controls.Add(Me.chbFiedlerLevel)
        Me.gbFiedlerLevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbFiedlerLevel.Location = New System.Drawing.Point(4, 402)
        Me.gbFiedlerLevel.Name = "gbFiedlerLevel"
        Me.gbFiedlerLevel.Size = New System.Drawing.Size(579, 47)
        Me.gbFiedlerLevel.TabIndex = 10
        Me.gbFiedlerLevel.TabStop = False
        '
        'TableLayoutPanel67
        '
        Me.TableLayoutPanel67.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel67.ColumnCount = 2
        Me.TableLayoutPanel67.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel67.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel67.Controls.Add(Me.nudFiedlerChannelNumLevel, 1, 0)
        Me.TableLayoutPanel67.Controls.Add(Me.Label62, 0, 0)
        Me.TableLayoutPanel67.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel67.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel67.Name = "TableLayoutPanel67"
        Me.TableLayoutPanel67.RowCount = 1
        Me.TableLayoutPanel67.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel67.Size = New System.Drawing.Size(573, 28)
        Me.TableLayoutPanel67.TabIndex = 1
        '
        'nudFiedlerChannelNumLevel
        '
        Me.nudFiedlerChannelNumLevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudFiedlerChannelNumLevel.Location = New System.Drawing.Point(290, 4)
        Me.nudFiedlerChannelNumLevel.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudFiedlerChannelNumLevel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFiedlerChannelNumLevel.Name = "nudFiedlerChannelNumLevel"
        Me.nudFiedlerChannelNumLevel.Size = New System.Drawing.Size(279, 20)
        Me.nudFiedlerChannelNumLevel.TabIndex = 0
        Me.nudFiedlerChannelNumLevel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(6, 6)
        Me.Label62.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(83, 13)
        Me.Label62.TabIndex = 1
        Me.Label62.Text = "Column number:"
        '
        'chbFiedlerLevel
        '
        Me.chbFiedlerLevel.AutoSize = True
        Me.chbFiedlerLevel.BackColor = System.Drawing.Color.White
        Me.chbFiedlerLevel.Location = New System.Drawing.Point(9, 0)
        Me.chbFiedlerLevel.Name = "chbFiedlerLevel"
        Me.chbFiedlerLevel.Size = New System.Drawing.Size(86, 17)
        Me.chbFiedlerLevel.TabIndex = 0
        Me.chbFiedlerLevel.Text = "Level sensor"
        Me.chbFiedlerLevel.UseVisualStyleBackColor = False
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label73.Location = New System.Drawing.Point(6, 542)
        Me.Label73.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(45, 13)
        Me.Label73.TabIndex = 11
        Me.Label73.Text = "Label73"
        '
        'tbSommerDatalog
        '
        Me.tbSommerDatalog.Controls.Add(Me.TableLayoutPanel74)
        Me.tbSommerDatalog.Location = New System.Drawing.Point(4, 22)
        Me.tbSommerDatalog.Name = "tbSommerDatalog"
        Me.tbSommerDatalog.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tbSommerDatalog.Size = New System.Drawing.Size(593, 637)
        Me.tbSommerDatalog.TabIndex = 2
        Me.tbSommerDatalog.Text = "Sommer"
        Me.tbSommerDatalog.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel74
        '
        Me.TableLayoutPanel74.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel74.ColumnCount = 1
        Me.TableLayoutPanel74.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel74.Controls.Add(Me.TableLayoutPanel75, 0, 0)
        Me.TableLayoutPanel74.Controls.Add(Me.TableLayoutPanel76, 0, 1)
        Me.TableLayoutPanel74.Controls.Add(Me.TableLayoutPanel77, 0, 2)
        Me.TableLayoutPanel74.Controls.Add(Me.TableLayoutPanel78, 0, 3)
        Me.TableLayoutPanel74.Controls.Add(Me.GroupBox1, 0, 5)
        Me.TableLayoutPanel74.Controls.Add(Me.btSaveSommerDatalog, 0, 7)
        Me.TableLayoutPanel74.Controls.Add(Me.GroupBox3, 0, 6)
        Me.TableLayoutPanel74.Controls.Add(Me.GroupBox4, 0, 4)
        Me.TableLayoutPanel74.Controls.Add(Me.Label72, 0, 8)
        Me.TableLayoutPanel74.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel74.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel74.Name = "TableLayoutPanel74"
        Me.TableLayoutPanel74.RowCount = 9
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 152.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel74.Size = New System.Drawing.Size(587, 631)
        Me.TableLayoutPanel74.TabIndex = 1
        '
        'TableLayoutPanel75
        '
        Me.TableLayoutPanel75.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel75.ColumnCount = 2
        Me.TableLayoutPanel75.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel75.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel75.Controls.Add(Me.Label67, 0, 0)
        Me.TableLayoutPanel75.Controls.Add(Me.cbObjectSommer, 1, 0)
        Me.TableLayoutPanel75.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel75.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel75.Name = "TableLayoutPanel75"
        Me.TableLayoutPanel75.RowCount = 1
        Me.TableLayoutPanel75.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel75.Size = New System.Drawing.Size(579, 29)
        Me.TableLayoutPanel75.TabIndex = 1
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(6, 6)
        Me.Label67.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(92, 13)
        Me.Label67.TabIndex = 0
        Me.Label67.Text = "Applicable for BH:"
        '
        'cbObjectSommer
        '
        Me.cbObjectSommer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbObjectSommer.FormattingEnabled = True
        Me.cbObjectSommer.Location = New System.Drawing.Point(293, 4)
        Me.cbObjectSommer.Name = "cbObjectSommer"
        Me.cbObjectSommer.Size = New System.Drawing.Size(282, 21)
        Me.cbObjectSommer.TabIndex = 1
        '
        'TableLayoutPanel76
        '
        Me.TableLayoutPanel76.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel76.ColumnCount = 2
        Me.TableLayoutPanel76.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel76.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel76.Controls.Add(Me.Label68, 0, 0)
        Me.TableLayoutPanel76.Controls.Add(Me.cbDepthSommer, 1, 0)
        Me.TableLayoutPanel76.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel76.Location = New System.Drawing.Point(4, 40)
        Me.TableLayoutPanel76.Name = "TableLayoutPanel76"
        Me.TableLayoutPanel76.RowCount = 1
        Me.TableLayoutPanel76.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel76.Size = New System.Drawing.Size(579, 29)
        Me.TableLayoutPanel76.TabIndex = 2
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(6, 6)
        Me.Label68.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(135, 13)
        Me.Label68.TabIndex = 15
        Me.Label68.Text = "Select depth (if applicable):"
        '
        'cbDepthSommer
        '
        Me.cbDepthSommer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDepthSommer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepthSommer.FormattingEnabled = True
        Me.cbDepthSommer.Location = New System.Drawing.Point(293, 4)
        Me.cbDepthSommer.Name = "cbDepthSommer"
        Me.cbDepthSommer.Size = New System.Drawing.Size(282, 21)
        Me.cbDepthSommer.TabIndex = 16
        '
        'TableLayoutPanel77
        '
        Me.TableLayoutPanel77.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel77.ColumnCount = 2
        Me.TableLayoutPanel77.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel77.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel77.Controls.Add(Me.Label69, 0, 0)
        Me.TableLayoutPanel77.Controls.Add(Me.tbDepthSommer, 1, 0)
        Me.TableLayoutPanel77.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel77.Location = New System.Drawing.Point(4, 76)
        Me.TableLayoutPanel77.Name = "TableLayoutPanel77"
        Me.TableLayoutPanel77.RowCount = 1
        Me.TableLayoutPanel77.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel77.Size = New System.Drawing.Size(579, 29)
        Me.TableLayoutPanel77.TabIndex = 3
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(6, 6)
        Me.Label69.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(123, 13)
        Me.Label69.TabIndex = 17
        Me.Label69.Text = "Edit depth (if applicable):"
        '
        'tbDepthSommer
        '
        Me.tbDepthSommer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDepthSommer.Location = New System.Drawing.Point(293, 4)
        Me.tbDepthSommer.Name = "tbDepthSommer"
        Me.tbDepthSommer.Size = New System.Drawing.Size(282, 20)
        Me.tbDepthSommer.TabIndex = 18
        '
        'TableLayoutPanel78
        '
        Me.TableLayoutPanel78.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel78.ColumnCount = 4
        Me.TableLayoutPanel78.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel78.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel78.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel78.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel78.Controls.Add(Me.cbSommerValueType, 3, 0)
        Me.TableLayoutPanel78.Controls.Add(Me.Label70, 2, 0)
        Me.TableLayoutPanel78.Controls.Add(Me.Label71, 0, 0)
        Me.TableLayoutPanel78.Controls.Add(Me.tbSommerID, 1, 0)
        Me.TableLayoutPanel78.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel78.Location = New System.Drawing.Point(4, 112)
        Me.TableLayoutPanel78.Name = "TableLayoutPanel78"
        Me.TableLayoutPanel78.RowCount = 1
        Me.TableLayoutPanel78.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel78.Size = New System.Drawing.Size(579, 29)
        Me.TableLayoutPanel78.TabIndex = 5
        '
        'cbSommerValueType
        '
        Me.cbSommerValueType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSommerValueType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSommerValueType.FormattingEnabled = True
        Me.cbSommerValueType.Location = New System.Drawing.Point(436, 4)
        Me.cbSommerValueType.Name = "cbSommerValueType"
        Me.cbSommerValueType.Size = New System.Drawing.Size(139, 21)
        Me.cbSommerValueType.TabIndex = 1
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(294, 6)
        Me.Label70.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(60, 13)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "Value type:"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(6, 6)
        Me.Label71.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(62, 13)
        Me.Label71.TabIndex = 0
        Me.Label71.Text = "Sommer ID:"
        '
        'tbSommerID
        '
        Me.tbSommerID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSommerID.Location = New System.Drawing.Point(148, 4)
        Me.tbSommerID.Name = "tbSommerID"
        Me.tbSommerID.Size = New System.Drawing.Size(137, 20)
        Me.tbSommerID.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel83)
        Me.GroupBox1.Controls.Add(Me.chbSommerFlow)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 301)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(579, 47)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel83
        '
        Me.TableLayoutPanel83.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel83.ColumnCount = 4
        Me.TableLayoutPanel83.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel83.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel83.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel83.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel83.Controls.Add(Me.Label78, 0, 0)
        Me.TableLayoutPanel83.Controls.Add(Me.nudSommerChannelNumFlow, 1, 0)
        Me.TableLayoutPanel83.Controls.Add(Me.cbSommerUnitFlow, 3, 0)
        Me.TableLayoutPanel83.Controls.Add(Me.Label75, 2, 0)
        Me.TableLayoutPanel83.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel83.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel83.Name = "TableLayoutPanel83"
        Me.TableLayoutPanel83.RowCount = 1
        Me.TableLayoutPanel83.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel83.Size = New System.Drawing.Size(573, 28)
        Me.TableLayoutPanel83.TabIndex = 11
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(6, 6)
        Me.Label78.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(83, 13)
        Me.Label78.TabIndex = 0
        Me.Label78.Text = "Column number:"
        '
        'nudSommerChannelNumFlow
        '
        Me.nudSommerChannelNumFlow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSommerChannelNumFlow.Location = New System.Drawing.Point(147, 4)
        Me.nudSommerChannelNumFlow.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSommerChannelNumFlow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSommerChannelNumFlow.Name = "nudSommerChannelNumFlow"
        Me.nudSommerChannelNumFlow.Size = New System.Drawing.Size(136, 20)
        Me.nudSommerChannelNumFlow.TabIndex = 1
        Me.nudSommerChannelNumFlow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbSommerUnitFlow
        '
        Me.cbSommerUnitFlow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSommerUnitFlow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSommerUnitFlow.FormattingEnabled = True
        Me.cbSommerUnitFlow.Location = New System.Drawing.Point(433, 4)
        Me.cbSommerUnitFlow.Name = "cbSommerUnitFlow"
        Me.cbSommerUnitFlow.Size = New System.Drawing.Size(136, 21)
        Me.cbSommerUnitFlow.TabIndex = 2
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(292, 6)
        Me.Label75.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(94, 13)
        Me.Label75.TabIndex = 3
        Me.Label75.Text = "Measurement unit:"
        '
        'chbSommerFlow
        '
        Me.chbSommerFlow.AutoSize = True
        Me.chbSommerFlow.BackColor = System.Drawing.Color.White
        Me.chbSommerFlow.Checked = True
        Me.chbSommerFlow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbSommerFlow.Location = New System.Drawing.Point(9, 0)
        Me.chbSommerFlow.Name = "chbSommerFlow"
        Me.chbSommerFlow.Size = New System.Drawing.Size(82, 17)
        Me.chbSommerFlow.TabIndex = 0
        Me.chbSommerFlow.Text = "Flow sensor"
        Me.chbSommerFlow.UseVisualStyleBackColor = False
        '
        'btSaveSommerDatalog
        '
        Me.btSaveSommerDatalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSaveSommerDatalog.Location = New System.Drawing.Point(4, 409)
        Me.btSaveSommerDatalog.Name = "btSaveSommerDatalog"
        Me.btSaveSommerDatalog.Size = New System.Drawing.Size(579, 23)
        Me.btSaveSommerDatalog.TabIndex = 6
        Me.btSaveSommerDatalog.Text = "Save Sommer setup"
        Me.btSaveSommerDatalog.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel85)
        Me.GroupBox3.Controls.Add(Me.chbSommerTemp)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(4, 355)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(579, 47)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        '
        'TableLayoutPanel85
        '
        Me.TableLayoutPanel85.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel85.ColumnCount = 4
        Me.TableLayoutPanel85.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel85.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel85.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel85.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel85.Controls.Add(Me.Label81, 0, 0)
        Me.TableLayoutPanel85.Controls.Add(Me.nudSommerChannelNumTemp, 1, 0)
        Me.TableLayoutPanel85.Controls.Add(Me.Label76, 2, 0)
        Me.TableLayoutPanel85.Controls.Add(Me.cbSommerUnitTemp, 3, 0)
        Me.TableLayoutPanel85.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel85.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel85.Name = "TableLayoutPanel85"
        Me.TableLayoutPanel85.RowCount = 1
        Me.TableLayoutPanel85.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel85.Size = New System.Drawing.Size(573, 28)
        Me.TableLayoutPanel85.TabIndex = 1
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(6, 6)
        Me.Label81.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(83, 13)
        Me.Label81.TabIndex = 0
        Me.Label81.Text = "Column number:"
        '
        'nudSommerChannelNumTemp
        '
        Me.nudSommerChannelNumTemp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSommerChannelNumTemp.Location = New System.Drawing.Point(147, 4)
        Me.nudSommerChannelNumTemp.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSommerChannelNumTemp.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSommerChannelNumTemp.Name = "nudSommerChannelNumTemp"
        Me.nudSommerChannelNumTemp.Size = New System.Drawing.Size(136, 20)
        Me.nudSommerChannelNumTemp.TabIndex = 1
        Me.nudSommerChannelNumTemp.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(292, 6)
        Me.Label76.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(94, 13)
        Me.Label76.TabIndex = 2
        Me.Label76.Text = "Measurement unit:"
        '
        'cbSommerUnitTemp
        '
        Me.cbSommerUnitTemp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSommerUnitTemp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSommerUnitTemp.FormattingEnabled = True
        Me.cbSommerUnitTemp.Location = New System.Drawing.Point(433, 4)
        Me.cbSommerUnitTemp.Name = "cbSommerUnitTemp"
        Me.cbSommerUnitTemp.Size = New System.Drawing.Size(136, 21)
        Me.cbSommerUnitTemp.TabIndex = 3
        '
        'chbSommerTemp
        '
        Me.chbSommerTemp.AutoSize = True
        Me.chbSommerTemp.BackColor = System.Drawing.Color.White
        Me.chbSommerTemp.Location = New System.Drawing.Point(9, 0)
        Me.chbSommerTemp.Name = "chbSommerTemp"
        Me.chbSommerTemp.Size = New System.Drawing.Size(120, 17)
        Me.chbSommerTemp.TabIndex = 0
        Me.chbSommerTemp.Text = "Temperature sensor"
        Me.chbSommerTemp.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel79)
        Me.GroupBox4.Controls.Add(Me.chbSommerLevel)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(4, 148)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(579, 146)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        '
        'TableLayoutPanel79
        '
        Me.TableLayoutPanel79.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel79.ColumnCount = 1
        Me.TableLayoutPanel79.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel79.Controls.Add(Me.TableLayoutPanel86, 0, 0)
        Me.TableLayoutPanel79.Controls.Add(Me.TableLayoutPanel84, 0, 2)
        Me.TableLayoutPanel79.Controls.Add(Me.chbSommerWarning, 0, 1)
        Me.TableLayoutPanel79.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel79.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel79.Name = "TableLayoutPanel79"
        Me.TableLayoutPanel79.RowCount = 3
        Me.TableLayoutPanel79.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel79.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel79.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel79.Size = New System.Drawing.Size(573, 127)
        Me.TableLayoutPanel79.TabIndex = 1
        '
        'TableLayoutPanel86
        '
        Me.TableLayoutPanel86.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel86.ColumnCount = 4
        Me.TableLayoutPanel86.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel86.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel86.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel86.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel86.Controls.Add(Me.nudSommerCHannelNumLevel, 1, 0)
        Me.TableLayoutPanel86.Controls.Add(Me.Label82, 0, 0)
        Me.TableLayoutPanel86.Controls.Add(Me.Label74, 2, 0)
        Me.TableLayoutPanel86.Controls.Add(Me.cbSommerUnitLevel, 3, 0)
        Me.TableLayoutPanel86.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel86.Name = "TableLayoutPanel86"
        Me.TableLayoutPanel86.RowCount = 1
        Me.TableLayoutPanel86.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel86.Size = New System.Drawing.Size(553, 28)
        Me.TableLayoutPanel86.TabIndex = 1
        '
        'nudSommerCHannelNumLevel
        '
        Me.nudSommerCHannelNumLevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSommerCHannelNumLevel.Location = New System.Drawing.Point(142, 4)
        Me.nudSommerCHannelNumLevel.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSommerCHannelNumLevel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSommerCHannelNumLevel.Name = "nudSommerCHannelNumLevel"
        Me.nudSommerCHannelNumLevel.Size = New System.Drawing.Size(131, 20)
        Me.nudSommerCHannelNumLevel.TabIndex = 0
        Me.nudSommerCHannelNumLevel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(6, 6)
        Me.Label82.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(83, 13)
        Me.Label82.TabIndex = 1
        Me.Label82.Text = "Column number:"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(282, 6)
        Me.Label74.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(94, 13)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "Measurement unit:"
        '
        'cbSommerUnitLevel
        '
        Me.cbSommerUnitLevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSommerUnitLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSommerUnitLevel.FormattingEnabled = True
        Me.cbSommerUnitLevel.Location = New System.Drawing.Point(418, 4)
        Me.cbSommerUnitLevel.Name = "cbSommerUnitLevel"
        Me.cbSommerUnitLevel.Size = New System.Drawing.Size(131, 21)
        Me.cbSommerUnitLevel.TabIndex = 3
        '
        'TableLayoutPanel84
        '
        Me.TableLayoutPanel84.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel84.ColumnCount = 2
        Me.TableLayoutPanel84.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel84.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel84.Controls.Add(Me.Label79, 0, 0)
        Me.TableLayoutPanel84.Controls.Add(Me.Label80, 0, 1)
        Me.TableLayoutPanel84.Controls.Add(Me.tbSommerWarningMin, 1, 0)
        Me.TableLayoutPanel84.Controls.Add(Me.tbSommerWarningMax, 1, 1)
        Me.TableLayoutPanel84.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel84.Location = New System.Drawing.Point(4, 68)
        Me.TableLayoutPanel84.Name = "TableLayoutPanel84"
        Me.TableLayoutPanel84.RowCount = 2
        Me.TableLayoutPanel84.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel84.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel84.Size = New System.Drawing.Size(565, 55)
        Me.TableLayoutPanel84.TabIndex = 1
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(6, 6)
        Me.Label79.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(163, 13)
        Me.Label79.TabIndex = 1
        Me.Label79.Text = "When minimum value is reached:"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(6, 33)
        Me.Label80.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(166, 13)
        Me.Label80.TabIndex = 2
        Me.Label80.Text = "When maximum value is reached:"
        '
        'tbSommerWarningMin
        '
        Me.tbSommerWarningMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSommerWarningMin.Location = New System.Drawing.Point(286, 4)
        Me.tbSommerWarningMin.Name = "tbSommerWarningMin"
        Me.tbSommerWarningMin.Size = New System.Drawing.Size(275, 20)
        Me.tbSommerWarningMin.TabIndex = 3
        '
        'tbSommerWarningMax
        '
        Me.tbSommerWarningMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSommerWarningMax.Location = New System.Drawing.Point(286, 31)
        Me.tbSommerWarningMax.Name = "tbSommerWarningMax"
        Me.tbSommerWarningMax.Size = New System.Drawing.Size(275, 20)
        Me.tbSommerWarningMax.TabIndex = 4
        '
        'chbSommerWarning
        '
        Me.chbSommerWarning.AutoSize = True
        Me.chbSommerWarning.BackColor = System.Drawing.Color.White
        Me.chbSommerWarning.Location = New System.Drawing.Point(11, 42)
        Me.chbSommerWarning.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.chbSommerWarning.Name = "chbSommerWarning"
        Me.chbSommerWarning.Size = New System.Drawing.Size(136, 17)
        Me.chbSommerWarning.TabIndex = 0
        Me.chbSommerWarning.Text = "Send warning message"
        Me.chbSommerWarning.UseVisualStyleBackColor = False
        '
        'chbSommerLevel
        '
        Me.chbSommerLevel.AutoSize = True
        Me.chbSommerLevel.BackColor = System.Drawing.Color.White
        Me.chbSommerLevel.Checked = True
        Me.chbSommerLevel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbSommerLevel.Location = New System.Drawing.Point(9, 0)
        Me.chbSommerLevel.Name = "chbSommerLevel"
        Me.chbSommerLevel.Size = New System.Drawing.Size(86, 17)
        Me.chbSommerLevel.TabIndex = 0
        Me.chbSommerLevel.Text = "Level sensor"
        Me.chbSommerLevel.UseVisualStyleBackColor = False
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label72.Location = New System.Drawing.Point(6, 441)
        Me.Label72.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(45, 13)
        Me.Label72.TabIndex = 11
        Me.Label72.Text = "Label72"
        '
        'tpDelete
        '
        Me.tpDelete.Controls.Add(Me.TableLayoutPanel12)
        Me.tpDelete.Location = New System.Drawing.Point(4, 22)
        Me.tpDelete.Name = "tpDelete"
        Me.tpDelete.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpDelete.Size = New System.Drawing.Size(597, 651)
        Me.tpDelete.TabIndex = 2
        Me.tpDelete.Text = "Delete"
        Me.tpDelete.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.dgvObject, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.btDelete, 0, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel13, 0, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 3
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(591, 645)
        Me.TableLayoutPanel12.TabIndex = 3
        '
        'dgvObject
        '
        Me.dgvObject.AllowUserToAddRows = False
        Me.dgvObject.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvObject.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvObject.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvObject.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvObject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvObject.Location = New System.Drawing.Point(4, 38)
        Me.dgvObject.Name = "dgvObject"
        Me.dgvObject.ReadOnly = True
        Me.dgvObject.RowHeadersWidth = 82
        Me.dgvObject.Size = New System.Drawing.Size(583, 569)
        Me.dgvObject.TabIndex = 11
        '
        'btDelete
        '
        Me.btDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btDelete.Location = New System.Drawing.Point(4, 614)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(583, 27)
        Me.btDelete.TabIndex = 12
        Me.btDelete.Text = "-Delete borehole(s)"
        Me.btDelete.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.cbObject, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(583, 27)
        Me.TableLayoutPanel13.TabIndex = 13
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 6)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Object"
        '
        'cbObject
        '
        Me.cbObject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObject.FormattingEnabled = True
        Me.cbObject.Location = New System.Drawing.Point(237, 4)
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Size = New System.Drawing.Size(342, 21)
        Me.cbObject.TabIndex = 10
        '
        'tpLimits
        '
        Me.tpLimits.Controls.Add(Me.TableLayoutPanel68)
        Me.tpLimits.Location = New System.Drawing.Point(4, 22)
        Me.tpLimits.Name = "tpLimits"
        Me.tpLimits.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tpLimits.Size = New System.Drawing.Size(611, 678)
        Me.tpLimits.TabIndex = 6
        Me.tpLimits.Text = "Limits"
        Me.tpLimits.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel68
        '
        Me.TableLayoutPanel68.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel68.ColumnCount = 1
        Me.TableLayoutPanel68.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel68.Controls.Add(Me.gbLimitType, 0, 0)
        Me.TableLayoutPanel68.Controls.Add(Me.Label63, 0, 1)
        Me.TableLayoutPanel68.Controls.Add(Me.chbSelAllLimitType, 0, 3)
        Me.TableLayoutPanel68.Controls.Add(Me.lvParamsLimitType, 0, 5)
        Me.TableLayoutPanel68.Controls.Add(Me.lvObjectsLimitType, 0, 2)
        Me.TableLayoutPanel68.Controls.Add(Me.Label64, 0, 4)
        Me.TableLayoutPanel68.Controls.Add(Me.gbLimits, 0, 6)
        Me.TableLayoutPanel68.Controls.Add(Me.dgvLimits, 0, 8)
        Me.TableLayoutPanel68.Controls.Add(Me.TableLayoutPanel72, 0, 7)
        Me.TableLayoutPanel68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel68.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel68.Name = "TableLayoutPanel68"
        Me.TableLayoutPanel68.RowCount = 9
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel68.Size = New System.Drawing.Size(605, 672)
        Me.TableLayoutPanel68.TabIndex = 1
        '
        'gbLimitType
        '
        Me.gbLimitType.Controls.Add(Me.TableLayoutPanel73)
        Me.gbLimitType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbLimitType.Location = New System.Drawing.Point(4, 4)
        Me.gbLimitType.Name = "gbLimitType"
        Me.gbLimitType.Size = New System.Drawing.Size(597, 78)
        Me.gbLimitType.TabIndex = 0
        Me.gbLimitType.TabStop = False
        Me.gbLimitType.Text = "Type of limits"
        '
        'TableLayoutPanel73
        '
        Me.TableLayoutPanel73.ColumnCount = 3
        Me.TableLayoutPanel73.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel73.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel73.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel73.Controls.Add(Me.rbEditExistingLimitType, 0, 1)
        Me.TableLayoutPanel73.Controls.Add(Me.cbLimitType, 1, 1)
        Me.TableLayoutPanel73.Controls.Add(Me.rbCreateNewLimitType, 0, 0)
        Me.TableLayoutPanel73.Controls.Add(Me.btDeleteLimit, 2, 1)
        Me.TableLayoutPanel73.Controls.Add(Me.tbNewLimitType, 1, 0)
        Me.TableLayoutPanel73.Controls.Add(Me.btRefresh, 2, 0)
        Me.TableLayoutPanel73.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel73.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel73.Name = "TableLayoutPanel73"
        Me.TableLayoutPanel73.RowCount = 2
        Me.TableLayoutPanel73.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel73.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel73.Size = New System.Drawing.Size(591, 59)
        Me.TableLayoutPanel73.TabIndex = 19
        '
        'rbEditExistingLimitType
        '
        Me.rbEditExistingLimitType.AutoSize = True
        Me.rbEditExistingLimitType.Location = New System.Drawing.Point(5, 34)
        Me.rbEditExistingLimitType.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rbEditExistingLimitType.Name = "rbEditExistingLimitType"
        Me.rbEditExistingLimitType.Size = New System.Drawing.Size(81, 17)
        Me.rbEditExistingLimitType.TabIndex = 1
        Me.rbEditExistingLimitType.Text = "Edit existing"
        Me.rbEditExistingLimitType.UseVisualStyleBackColor = True
        '
        'cbLimitType
        '
        Me.cbLimitType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLimitType.Enabled = False
        Me.cbLimitType.FormattingEnabled = True
        Me.cbLimitType.Location = New System.Drawing.Point(153, 34)
        Me.cbLimitType.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.cbLimitType.Name = "cbLimitType"
        Me.cbLimitType.Size = New System.Drawing.Size(214, 21)
        Me.cbLimitType.TabIndex = 3
        '
        'rbCreateNewLimitType
        '
        Me.rbCreateNewLimitType.AutoSize = True
        Me.rbCreateNewLimitType.Checked = True
        Me.rbCreateNewLimitType.Location = New System.Drawing.Point(5, 5)
        Me.rbCreateNewLimitType.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.rbCreateNewLimitType.Name = "rbCreateNewLimitType"
        Me.rbCreateNewLimitType.Size = New System.Drawing.Size(79, 17)
        Me.rbCreateNewLimitType.TabIndex = 0
        Me.rbCreateNewLimitType.TabStop = True
        Me.rbCreateNewLimitType.Text = "Create new"
        Me.rbCreateNewLimitType.UseVisualStyleBackColor = True
        '
        'btDeleteLimit
        '
        Me.btDeleteLimit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btDeleteLimit.Enabled = False
        Me.btDeleteLimit.Location = New System.Drawing.Point(373, 32)
        Me.btDeleteLimit.Name = "btDeleteLimit"
        Me.btDeleteLimit.Size = New System.Drawing.Size(215, 24)
        Me.btDeleteLimit.TabIndex = 5
        Me.btDeleteLimit.Text = "Delete limit"
        Me.btDeleteLimit.UseVisualStyleBackColor = True
        '
        'tbNewLimitType
        '
        Me.tbNewLimitType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNewLimitType.Location = New System.Drawing.Point(153, 5)
        Me.tbNewLimitType.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.tbNewLimitType.Name = "tbNewLimitType"
        Me.tbNewLimitType.Size = New System.Drawing.Size(214, 20)
        Me.tbNewLimitType.TabIndex = 2
        '
        'btRefresh
        '
        Me.btRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btRefresh.Location = New System.Drawing.Point(373, 3)
        Me.btRefresh.Name = "btRefresh"
        Me.btRefresh.Size = New System.Drawing.Size(215, 23)
        Me.btRefresh.TabIndex = 4
        Me.btRefresh.Text = "Refresh"
        Me.btRefresh.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(6, 91)
        Me.Label63.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(46, 13)
        Me.Label63.TabIndex = 2
        Me.Label63.Text = "Objects:"
        '
        'chbSelAllLimitType
        '
        Me.chbSelAllLimitType.AutoSize = True
        Me.chbSelAllLimitType.Location = New System.Drawing.Point(6, 231)
        Me.chbSelAllLimitType.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.chbSelAllLimitType.Name = "chbSelAllLimitType"
        Me.chbSelAllLimitType.Size = New System.Drawing.Size(69, 17)
        Me.chbSelAllLimitType.TabIndex = 3
        Me.chbSelAllLimitType.Text = "Select all"
        Me.chbSelAllLimitType.UseVisualStyleBackColor = True
        '
        'lvParamsLimitType
        '
        Me.lvParamsLimitType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParamsLimitType.FullRowSelect = True
        Me.lvParamsLimitType.GridLines = True
        Me.lvParamsLimitType.HideSelection = False
        Me.lvParamsLimitType.Location = New System.Drawing.Point(4, 279)
        Me.lvParamsLimitType.MultiSelect = False
        Me.lvParamsLimitType.Name = "lvParamsLimitType"
        Me.lvParamsLimitType.Size = New System.Drawing.Size(597, 111)
        Me.lvParamsLimitType.TabIndex = 4
        Me.lvParamsLimitType.UseCompatibleStateImageBehavior = False
        '
        'lvObjectsLimitType
        '
        Me.lvObjectsLimitType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvObjectsLimitType.FullRowSelect = True
        Me.lvObjectsLimitType.GridLines = True
        Me.lvObjectsLimitType.HideSelection = False
        Me.lvObjectsLimitType.Location = New System.Drawing.Point(4, 113)
        Me.lvObjectsLimitType.Name = "lvObjectsLimitType"
        Me.lvObjectsLimitType.Size = New System.Drawing.Size(597, 111)
        Me.lvObjectsLimitType.TabIndex = 5
        Me.lvObjectsLimitType.UseCompatibleStateImageBehavior = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(6, 257)
        Me.Label64.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(63, 13)
        Me.Label64.TabIndex = 6
        Me.Label64.Text = "Parameters:"
        '
        'gbLimits
        '
        Me.gbLimits.Controls.Add(Me.tbMaximumLimit)
        Me.gbLimits.Controls.Add(Me.tbMinimumLimit)
        Me.gbLimits.Controls.Add(Me.Label66)
        Me.gbLimits.Controls.Add(Me.Label65)
        Me.gbLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbLimits.Location = New System.Drawing.Point(4, 397)
        Me.gbLimits.Name = "gbLimits"
        Me.gbLimits.Size = New System.Drawing.Size(597, 76)
        Me.gbLimits.TabIndex = 7
        Me.gbLimits.TabStop = False
        Me.gbLimits.Text = "Limit values (leaving both values blank will remove selected parameter from list " &
    "of limit values)"
        '
        'tbMaximumLimit
        '
        Me.tbMaximumLimit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMaximumLimit.Location = New System.Drawing.Point(155, 48)
        Me.tbMaximumLimit.Name = "tbMaximumLimit"
        Me.tbMaximumLimit.Size = New System.Drawing.Size(436, 20)
        Me.tbMaximumLimit.TabIndex = 3
        '
        'tbMinimumLimit
        '
        Me.tbMinimumLimit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMinimumLimit.Location = New System.Drawing.Point(155, 22)
        Me.tbMinimumLimit.Name = "tbMinimumLimit"
        Me.tbMinimumLimit.Size = New System.Drawing.Size(436, 20)
        Me.tbMinimumLimit.TabIndex = 2
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(16, 51)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(54, 13)
        Me.Label66.TabIndex = 1
        Me.Label66.Text = "Maximum:"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(16, 25)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(51, 13)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "Minimum:"
        '
        'dgvLimits
        '
        Me.dgvLimits.AllowUserToAddRows = False
        Me.dgvLimits.AllowUserToDeleteRows = False
    End Sub

End Class
