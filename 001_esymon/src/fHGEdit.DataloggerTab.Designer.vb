Partial Class fHGEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Label6.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(109, 13)
        Label6.TabIndex = 3
        Label6.Text = "Description (optional):"
        TableLayoutPanel21.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel21.ColumnCount = 2
        TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        TableLayoutPanel21.Controls.Add(Label10, 0, 0)
        TableLayoutPanel21.Controls.Add(tbDepth, 1, 0)
        TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel21.Location = New System.Drawing.Point(4, 174)
        TableLayoutPanel21.Name = "TableLayoutPanel21"
        TableLayoutPanel21.RowCount = 1
        TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel21.Size = New System.Drawing.Size(583, 27)
        TableLayoutPanel21.TabIndex = 30
        Label10.AutoSize = True
        Label10.Location = New System.Drawing.Point(6, 6)
        Label10.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(85, 13)
        Label10.TabIndex = 0
        Label10.Text = "Depth (optional):"
        tbDepth.Dock = System.Windows.Forms.DockStyle.Fill
        tbDepth.Location = New System.Drawing.Point(237, 4)
        tbDepth.Name = "tbDepth"
        tbDepth.Size = New System.Drawing.Size(342, 20)
        tbDepth.TabIndex = 89
        TableLayoutPanel22.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel22.ColumnCount = 2
        TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        TableLayoutPanel22.Controls.Add(Label13, 0, 0)
        TableLayoutPanel22.Controls.Add(tbStationing, 1, 0)
        TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel22.Location = New System.Drawing.Point(4, 208)
        TableLayoutPanel22.Name = "TableLayoutPanel22"
        TableLayoutPanel22.RowCount = 1
        TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel22.Size = New System.Drawing.Size(583, 27)
        TableLayoutPanel22.TabIndex = 31
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(6, 6)
        Label13.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(103, 13)
        Label13.TabIndex = 0
        Label13.Text = "Stationing (optional):"
        tbStationing.Dock = System.Windows.Forms.DockStyle.Fill
        tbStationing.Location = New System.Drawing.Point(237, 4)
        tbStationing.Name = "tbStationing"
        tbStationing.Size = New System.Drawing.Size(342, 20)
        tbStationing.TabIndex = 90
        tpAddBatch.Controls.Add(TableLayoutPanel3)
        tpAddBatch.Location = New System.Drawing.Point(4, 22)
        tpAddBatch.Name = "tpAddBatch"
        tpAddBatch.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        tpAddBatch.Size = New System.Drawing.Size(597, 651)
        tpAddBatch.TabIndex = 1
        tpAddBatch.Text = "Batch"
        tpAddBatch.UseVisualStyleBackColor = True
        TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel3.ColumnCount = 1
        TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel3.Controls.Add(dgvBatchBHs, 0, 0)
        TableLayoutPanel3.Controls.Add(TableLayoutPanel18, 0, 1)
        TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 2
        TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel3.Size = New System.Drawing.Size(591, 645)
        TableLayoutPanel3.TabIndex = 3
        dgvBatchBHs.AllowUserToAddRows = False
        dgvBatchBHs.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dgvBatchBHs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        dgvBatchBHs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvBatchBHs.DefaultCellStyle = DataGridViewCellStyle4
        dgvBatchBHs.Dock = System.Windows.Forms.DockStyle.Fill
        dgvBatchBHs.Location = New System.Drawing.Point(4, 4)
        dgvBatchBHs.Name = "dgvBatchBHs"
        dgvBatchBHs.RowHeadersWidth = 82
        dgvBatchBHs.Size = New System.Drawing.Size(583, 599)
        dgvBatchBHs.TabIndex = 0
        TableLayoutPanel18.ColumnCount = 3
        TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        TableLayoutPanel18.Controls.Add(btPaste, 0, 0)
        TableLayoutPanel18.Controls.Add(btAddBHs, 2, 0)
        TableLayoutPanel18.Controls.Add(btClear, 1, 0)
        TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel18.Location = New System.Drawing.Point(4, 610)
        TableLayoutPanel18.Name = "TableLayoutPanel18"
        TableLayoutPanel18.RowCount = 1
        TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel18.Size = New System.Drawing.Size(583, 31)
        TableLayoutPanel18.TabIndex = 4
        btPaste.Dock = System.Windows.Forms.DockStyle.Fill
        btPaste.Location = New System.Drawing.Point(3, 3)
        btPaste.Name = "btPaste"
        btPaste.Size = New System.Drawing.Size(186, 25)
        btPaste.TabIndex = 1
        btPaste.Text = "Paste"
        btPaste.UseVisualStyleBackColor = True
        btAddBHs.Dock = System.Windows.Forms.DockStyle.Fill
        btAddBHs.Location = New System.Drawing.Point(393, 3)
        btAddBHs.Name = "btAddBHs"
        btAddBHs.Size = New System.Drawing.Size(187, 25)
        btAddBHs.TabIndex = 3
        btAddBHs.Text = "+Add boreholes"
        btAddBHs.UseVisualStyleBackColor = True
        btClear.Dock = System.Windows.Forms.DockStyle.Fill
        btClear.Location = New System.Drawing.Point(195, 3)
        btClear.Name = "btClear"
        btClear.Size = New System.Drawing.Size(192, 25)
        btClear.TabIndex = 2
        btClear.Text = "Clear"
        btClear.UseVisualStyleBackColor = True
        tpDatalogger.Controls.Add(tcDatalogger)
        tpDatalogger.Location = New System.Drawing.Point(4, 22)
        tpDatalogger.Name = "tpDatalogger"
        tpDatalogger.Size = New System.Drawing.Size(597, 651)
        tpDatalogger.TabIndex = 3
        tpDatalogger.Text = "Datalogger data"
        tpDatalogger.UseVisualStyleBackColor = True
        tcDatalogger.Controls.Add(tpGeneralDatalog)
        tcDatalogger.Controls.Add(tpFiedlerDatalog)
        tcDatalogger.Controls.Add(tbSommerDatalog)
        tcDatalogger.Dock = System.Windows.Forms.DockStyle.Fill
        tcDatalogger.Location = New System.Drawing.Point(0, 0)
        tcDatalogger.Name = "tcDatalogger"
        tcDatalogger.SelectedIndex = 0
        tcDatalogger.Size = New System.Drawing.Size(597, 651)
        tcDatalogger.TabIndex = 19
        tpGeneralDatalog.Controls.Add(TableLayoutPanel44)
        tpGeneralDatalog.Location = New System.Drawing.Point(4, 22)
        tpGeneralDatalog.Name = "tpGeneralDatalog"
        tpGeneralDatalog.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        tpGeneralDatalog.Size = New System.Drawing.Size(589, 625)
        tpGeneralDatalog.TabIndex = 0
        tpGeneralDatalog.Text = "General datalogger"
        tpGeneralDatalog.UseVisualStyleBackColor = True
        TableLayoutPanel44.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel44.ColumnCount = 1
        TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel44.Controls.Add(TableLayoutPanel45, 0, 0)
        TableLayoutPanel44.Controls.Add(Label40, 0, 5)
        TableLayoutPanel44.Controls.Add(Label38, 0, 8)
        TableLayoutPanel44.Controls.Add(TableLayoutPanel46, 0, 1)
        TableLayoutPanel44.Controls.Add(TableLayoutPanel47, 0, 2)
        TableLayoutPanel44.Controls.Add(TableLayoutPanel48, 0, 3)
        TableLayoutPanel44.Controls.Add(Label34, 0, 4)
        TableLayoutPanel44.Controls.Add(TableLayoutPanel49, 0, 6)
        TableLayoutPanel44.Controls.Add(TableLayoutPanel50, 0, 7)
        TableLayoutPanel44.Controls.Add(TableLayoutPanel55, 0, 9)
        TableLayoutPanel44.Controls.Add(btSaveDatalogger, 0, 10)
        TableLayoutPanel44.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel44.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel44.Name = "TableLayoutPanel44"
        TableLayoutPanel44.RowCount = 12
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        TableLayoutPanel44.Size = New System.Drawing.Size(583, 619)
        TableLayoutPanel44.TabIndex = 18
        TableLayoutPanel45.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel45.ColumnCount = 2
        TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel45.Controls.Add(Label32, 0, 0)
        TableLayoutPanel45.Controls.Add(cbObjectDatalogger, 1, 0)
        TableLayoutPanel45.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel45.Location = New System.Drawing.Point(4, 4)
        TableLayoutPanel45.Name = "TableLayoutPanel45"
        TableLayoutPanel45.RowCount = 1
        TableLayoutPanel45.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel45.Size = New System.Drawing.Size(575, 29)
        TableLayoutPanel45.TabIndex = 0
        Label32.AutoSize = True
        Label32.Location = New System.Drawing.Point(6, 6)
        Label32.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(92, 13)
        Label32.TabIndex = 0
        Label32.Text = "Applicable for BH:"
        cbObjectDatalogger.Dock = System.Windows.Forms.DockStyle.Fill
        cbObjectDatalogger.FormattingEnabled = True
        cbObjectDatalogger.Location = New System.Drawing.Point(291, 4)
        cbObjectDatalogger.Name = "cbObjectDatalogger"
        cbObjectDatalogger.Size = New System.Drawing.Size(280, 21)
        cbObjectDatalogger.TabIndex = 1
        Label40.AutoSize = True
        Label40.Location = New System.Drawing.Point(6, 174)
        Label40.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(254, 13)
        Label40.TabIndex = 14
        Label40.Text = "For instance: c5-((c1*v1*v1+c2*v1+c3)+c4*v2)/9.81"
        Label38.AutoSize = True
        Label38.Location = New System.Drawing.Point(6, 502)
        Label38.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(54, 13)
        Label38.TabIndex = 11
        Label38.Text = "Comment."
        TableLayoutPanel46.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel46.ColumnCount = 2
        TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel46.Controls.Add(Label41, 0, 0)
        TableLayoutPanel46.Controls.Add(cbDepthDatalogger, 1, 0)
        TableLayoutPanel46.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel46.Location = New System.Drawing.Point(4, 40)
        TableLayoutPanel46.Name = "TableLayoutPanel46"
        TableLayoutPanel46.RowCount = 1
        TableLayoutPanel46.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel46.Size = New System.Drawing.Size(575, 29)
        TableLayoutPanel46.TabIndex = 1
        Label41.AutoSize = True
        Label41.Location = New System.Drawing.Point(6, 6)
        Label41.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(135, 13)
        Label41.TabIndex = 15
        Label41.Text = "Select depth (if applicable):"
        cbDepthDatalogger.Dock = System.Windows.Forms.DockStyle.Fill
        cbDepthDatalogger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbDepthDatalogger.FormattingEnabled = True
        cbDepthDatalogger.Location = New System.Drawing.Point(291, 4)
        cbDepthDatalogger.Name = "cbDepthDatalogger"
        cbDepthDatalogger.Size = New System.Drawing.Size(280, 21)
        cbDepthDatalogger.TabIndex = 16
        TableLayoutPanel47.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel47.ColumnCount = 2
        TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel47.Controls.Add(Label42, 0, 0)
        TableLayoutPanel47.Controls.Add(tbDepthDatalogger, 1, 0)
        TableLayoutPanel47.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel47.Location = New System.Drawing.Point(4, 76)
        TableLayoutPanel47.Name = "TableLayoutPanel47"
        TableLayoutPanel47.RowCount = 1
        TableLayoutPanel47.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel47.Size = New System.Drawing.Size(575, 29)
        TableLayoutPanel47.TabIndex = 2
        Label42.AutoSize = True
        Label42.Location = New System.Drawing.Point(6, 6)
        Label42.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(123, 13)
        Label42.TabIndex = 17
        Label42.Text = "Edit depth (if applicable):"
        tbDepthDatalogger.Dock = System.Windows.Forms.DockStyle.Fill
        tbDepthDatalogger.Location = New System.Drawing.Point(291, 4)
        tbDepthDatalogger.Name = "tbDepthDatalogger"
        tbDepthDatalogger.Size = New System.Drawing.Size(280, 20)
        tbDepthDatalogger.TabIndex = 18
        TableLayoutPanel48.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel48.ColumnCount = 2
        TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel48.Controls.Add(Label33, 0, 0)
        TableLayoutPanel48.Controls.Add(tbEquation, 1, 0)
        TableLayoutPanel48.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel48.Location = New System.Drawing.Point(4, 112)
        TableLayoutPanel48.Name = "TableLayoutPanel48"
        TableLayoutPanel48.RowCount = 1
        TableLayoutPanel48.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel48.Size = New System.Drawing.Size(575, 29)
        TableLayoutPanel48.TabIndex = 3
        Label33.AutoSize = True
        Label33.Location = New System.Drawing.Point(6, 6)
        Label33.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(52, 13)
        Label33.TabIndex = 2
        Label33.Text = "Equation:"
        tbEquation.Dock = System.Windows.Forms.DockStyle.Fill
        tbEquation.Location = New System.Drawing.Point(291, 4)
        tbEquation.Name = "tbEquation"
        tbEquation.Size = New System.Drawing.Size(280, 20)
        tbEquation.TabIndex = 4
        Label34.AutoSize = True
        Label34.Location = New System.Drawing.Point(6, 150)
        Label34.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(168, 13)
        Label34.TabIndex = 3
        Label34.Text = "Acceptable operators: (  )  +  -  *  /"
        TableLayoutPanel49.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel49.ColumnCount = 2
        TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel49.Controls.Add(Label35, 0, 0)
        TableLayoutPanel49.Controls.Add(Label36, 1, 0)
        TableLayoutPanel49.Controls.Add(Label39, 0, 2)
        TableLayoutPanel49.Controls.Add(dgvVariables, 0, 1)
        TableLayoutPanel49.Controls.Add(dgvConstants, 1, 1)
        TableLayoutPanel49.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel49.Location = New System.Drawing.Point(4, 196)
        TableLayoutPanel49.Name = "TableLayoutPanel49"
        TableLayoutPanel49.RowCount = 3
        TableLayoutPanel49.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        TableLayoutPanel49.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel49.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        TableLayoutPanel49.Size = New System.Drawing.Size(575, 261)
        TableLayoutPanel49.TabIndex = 15
        Label35.AutoSize = True
        Label35.Location = New System.Drawing.Point(6, 6)
        Label35.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(53, 13)
        Label35.TabIndex = 5
        Label35.Text = "Variables:"
        Label36.AutoSize = True
        Label36.Location = New System.Drawing.Point(293, 6)
        Label36.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(57, 13)
        Label36.TabIndex = 6
        Label36.Text = "Constants:"
        Label39.AutoSize = True
        Label39.Location = New System.Drawing.Point(6, 242)
        Label39.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(249, 13)
        Label39.TabIndex = 12
        Label39.Text = "Start with editing values of constants and variables."
        dgvVariables.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dgvVariables.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        dgvVariables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvVariables.DefaultCellStyle = DataGridViewCellStyle2
        dgvVariables.Dock = System.Windows.Forms.DockStyle.Fill
        dgvVariables.Location = New System.Drawing.Point(4, 28)
        dgvVariables.Name = "dgvVariables"
        dgvVariables.RowHeadersWidth = 82
        dgvVariables.Size = New System.Drawing.Size(280, 205)
        dgvVariables.TabIndex = 7
        dgvConstants.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dgvConstants.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        dgvConstants.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvConstants.DefaultCellStyle = DataGridViewCellStyle6
        dgvConstants.Dock = System.Windows.Forms.DockStyle.Fill
        dgvConstants.Location = New System.Drawing.Point(291, 28)
        dgvConstants.Name = "dgvConstants"
        dgvConstants.RowHeadersWidth = 82
        dgvConstants.Size = New System.Drawing.Size(280, 205)
        dgvConstants.TabIndex = 8
        TableLayoutPanel50.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel50.ColumnCount = 2
        TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel50.Controls.Add(btTestEquation, 0, 0)
        TableLayoutPanel50.Controls.Add(Label37, 1, 0)
        TableLayoutPanel50.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel50.Location = New System.Drawing.Point(4, 464)
        TableLayoutPanel50.Name = "TableLayoutPanel50"
        TableLayoutPanel50.RowCount = 1
        TableLayoutPanel50.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel50.Size = New System.Drawing.Size(575, 29)
        TableLayoutPanel50.TabIndex = 16
        btTestEquation.Dock = System.Windows.Forms.DockStyle.Fill
        btTestEquation.Location = New System.Drawing.Point(4, 4)
        btTestEquation.Name = "btTestEquation"
        btTestEquation.Size = New System.Drawing.Size(280, 21)
        btTestEquation.TabIndex = 9
        btTestEquation.Text = "Test equation"
        btTestEquation.UseVisualStyleBackColor = True
        Label37.AutoSize = True
        Label37.Location = New System.Drawing.Point(293, 6)
        Label37.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(43, 13)
        Label37.TabIndex = 10
        Label37.Text = "Result: "
        TableLayoutPanel55.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel55.ColumnCount = 2
        TableLayoutPanel55.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel55.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel55.Controls.Add(Label45, 0, 0)
        TableLayoutPanel55.Controls.Add(cbDataloggerValueType, 1, 0)
        TableLayoutPanel55.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel55.Location = New System.Drawing.Point(4, 524)
        TableLayoutPanel55.Name = "TableLayoutPanel55"
        TableLayoutPanel55.RowCount = 1
        TableLayoutPanel55.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel55.Size = New System.Drawing.Size(575, 29)
        TableLayoutPanel55.TabIndex = 18
        Label45.AutoSize = True
        Label45.Location = New System.Drawing.Point(6, 6)
        Label45.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(60, 13)
        Label45.TabIndex = 0
        Label45.Text = "Value type:"
        cbDataloggerValueType.Dock = System.Windows.Forms.DockStyle.Fill
        cbDataloggerValueType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbDataloggerValueType.FormattingEnabled = True
        cbDataloggerValueType.Location = New System.Drawing.Point(291, 4)
        cbDataloggerValueType.Name = "cbDataloggerValueType"
        cbDataloggerValueType.Size = New System.Drawing.Size(280, 21)
        cbDataloggerValueType.TabIndex = 1
        btSaveDatalogger.Dock = System.Windows.Forms.DockStyle.Fill
        btSaveDatalogger.Location = New System.Drawing.Point(4, 560)
        btSaveDatalogger.Name = "btSaveDatalogger"
        btSaveDatalogger.Size = New System.Drawing.Size(575, 24)
        btSaveDatalogger.TabIndex = 13
        btSaveDatalogger.Text = "Save datalogger data"
        btSaveDatalogger.UseVisualStyleBackColor = True
        tpFiedlerDatalog.Controls.Add(TableLayoutPanel54)
        tpFiedlerDatalog.Location = New System.Drawing.Point(4, 22)
        tpFiedlerDatalog.Name = "tpFiedlerDatalog"
        tpFiedlerDatalog.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        tpFiedlerDatalog.Size = New System.Drawing.Size(593, 637)
        tpFiedlerDatalog.TabIndex = 1
        tpFiedlerDatalog.Text = "Fiedler"
        tpFiedlerDatalog.UseVisualStyleBackColor = True
        TableLayoutPanel54.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel54.ColumnCount = 1
        TableLayoutPanel54.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel54.Controls.Add(TableLayoutPanel59, 0, 0)
        TableLayoutPanel54.Controls.Add(TableLayoutPanel60, 0, 1)
        TableLayoutPanel54.Controls.Add(TableLayoutPanel61, 0, 2)
        TableLayoutPanel54.Controls.Add(TableLayoutPanel62, 0, 3)
        TableLayoutPanel54.Controls.Add(gbFiedlerFlowLogger, 0, 5)
        TableLayoutPanel54.Controls.Add(btSaveFiedlerDatalog, 0, 8)
        TableLayoutPanel54.Controls.Add(gbFiedlerWarning, 0, 4)
        TableLayoutPanel54.Controls.Add(gbFiedlerTemp, 0, 7)
        TableLayoutPanel54.Controls.Add(gbFiedlerLevel, 0, 6)
        TableLayoutPanel54.Controls.Add(Label73, 0, 9)
        TableLayoutPanel54.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel54.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel54.Name = "TableLayoutPanel54"
        TableLayoutPanel54.RowCount = 10
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 172.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel54.Size = New System.Drawing.Size(587, 631)
        TableLayoutPanel54.TabIndex = 0
        TableLayoutPanel59.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel59.ColumnCount = 2
        TableLayoutPanel59.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel59.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel59.Controls.Add(Label46, 0, 0)
        TableLayoutPanel59.Controls.Add(cbObjectFiedler, 1, 0)
        TableLayoutPanel59.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel59.Location = New System.Drawing.Point(4, 4)
        TableLayoutPanel59.Name = "TableLayoutPanel59"
        TableLayoutPanel59.RowCount = 1
        TableLayoutPanel59.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel59.Size = New System.Drawing.Size(579, 29)
        TableLayoutPanel59.TabIndex = 1
        Label46.AutoSize = True
        Label46.Location = New System.Drawing.Point(6, 6)
        Label46.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(92, 13)
        Label46.TabIndex = 0
        Label46.Text = "Applicable for BH:"
        cbObjectFiedler.Dock = System.Windows.Forms.DockStyle.Fill
        cbObjectFiedler.FormattingEnabled = True
        cbObjectFiedler.Location = New System.Drawing.Point(293, 4)
        cbObjectFiedler.Name = "cbObjectFiedler"
        cbObjectFiedler.Size = New System.Drawing.Size(282, 21)
        cbObjectFiedler.TabIndex = 1
        TableLayoutPanel60.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel60.ColumnCount = 2
        TableLayoutPanel60.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel60.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel60.Controls.Add(Label48, 0, 0)
        TableLayoutPanel60.Controls.Add(cbDepthFiedler, 1, 0)
        TableLayoutPanel60.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel60.Location = New System.Drawing.Point(4, 40)
        TableLayoutPanel60.Name = "TableLayoutPanel60"
        TableLayoutPanel60.RowCount = 1
        TableLayoutPanel60.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel60.Size = New System.Drawing.Size(579, 29)
        TableLayoutPanel60.TabIndex = 2
        Label48.AutoSize = True
        Label48.Location = New System.Drawing.Point(6, 6)
        Label48.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(135, 13)
        Label48.TabIndex = 15
        Label48.Text = "Select depth (if applicable):"
        cbDepthFiedler.Dock = System.Windows.Forms.DockStyle.Fill
        cbDepthFiedler.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbDepthFiedler.FormattingEnabled = True
        cbDepthFiedler.Location = New System.Drawing.Point(293, 4)
        cbDepthFiedler.Name = "cbDepthFiedler"
        cbDepthFiedler.Size = New System.Drawing.Size(282, 21)
        cbDepthFiedler.TabIndex = 16
        TableLayoutPanel61.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel61.ColumnCount = 2
        TableLayoutPanel61.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel61.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel61.Controls.Add(Label49, 0, 0)
        TableLayoutPanel61.Controls.Add(tbDepthFiedler, 1, 0)
        TableLayoutPanel61.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel61.Location = New System.Drawing.Point(4, 76)
        TableLayoutPanel61.Name = "TableLayoutPanel61"
        TableLayoutPanel61.RowCount = 1
        TableLayoutPanel61.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel61.Size = New System.Drawing.Size(579, 29)
        TableLayoutPanel61.TabIndex = 3
        Label49.AutoSize = True
        Label49.Location = New System.Drawing.Point(6, 6)
        Label49.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(123, 13)
        Label49.TabIndex = 17
        Label49.Text = "Edit depth (if applicable):"
        tbDepthFiedler.Dock = System.Windows.Forms.DockStyle.Fill
        tbDepthFiedler.Location = New System.Drawing.Point(293, 4)
        tbDepthFiedler.Name = "tbDepthFiedler"
        tbDepthFiedler.Size = New System.Drawing.Size(282, 20)
        tbDepthFiedler.TabIndex = 18
        TableLayoutPanel62.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel62.ColumnCount = 4
        TableLayoutPanel62.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel62.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel62.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel62.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel62.Controls.Add(cbFiedlerValueType, 3, 0)
        TableLayoutPanel62.Controls.Add(Label55, 2, 0)
        TableLayoutPanel62.Controls.Add(Label50, 0, 0)
        TableLayoutPanel62.Controls.Add(tbFiedlerID, 1, 0)
        TableLayoutPanel62.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel62.Location = New System.Drawing.Point(4, 112)
        TableLayoutPanel62.Name = "TableLayoutPanel62"
        TableLayoutPanel62.RowCount = 1
        TableLayoutPanel62.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel62.Size = New System.Drawing.Size(579, 29)
        TableLayoutPanel62.TabIndex = 5
        cbFiedlerValueType.Dock = System.Windows.Forms.DockStyle.Fill
        cbFiedlerValueType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbFiedlerValueType.FormattingEnabled = True
        cbFiedlerValueType.Location = New System.Drawing.Point(436, 4)
        cbFiedlerValueType.Name = "cbFiedlerValueType"
        cbFiedlerValueType.Size = New System.Drawing.Size(139, 21)
        cbFiedlerValueType.TabIndex = 1
        Label55.AutoSize = True
        Label55.Location = New System.Drawing.Point(294, 6)
        Label55.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(60, 13)
        Label55.TabIndex = 0
        Label55.Text = "Value type:"
        Label50.AutoSize = True
        Label50.Location = New System.Drawing.Point(6, 6)
        Label50.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(55, 13)
        Label50.TabIndex = 0
        Label50.Text = "Fiedler ID:"
        tbFiedlerID.Dock = System.Windows.Forms.DockStyle.Fill
        tbFiedlerID.Location = New System.Drawing.Point(148, 4)
        tbFiedlerID.Name = "tbFiedlerID"
        tbFiedlerID.Size = New System.Drawing.Size(137, 20)
        tbFiedlerID.TabIndex = 1
        gbFiedlerFlowLogger.Controls.Add(TableLayoutPanel63)
        gbFiedlerFlowLogger.Controls.Add(chbFiedlerFlow)
        gbFiedlerFlowLogger.Dock = System.Windows.Forms.DockStyle.Fill
        gbFiedlerFlowLogger.Location = New System.Drawing.Point(4, 229)
        gbFiedlerFlowLogger.Name = "gbFiedlerFlowLogger"
        gbFiedlerFlowLogger.Size = New System.Drawing.Size(579, 166)
        gbFiedlerFlowLogger.TabIndex = 4
        gbFiedlerFlowLogger.TabStop = False
        TableLayoutPanel63.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel63.ColumnCount = 1
        TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel63.Controls.Add(TableLayoutPanel64, 0, 0)
        TableLayoutPanel63.Controls.Add(TableLayoutPanel65, 0, 1)
        TableLayoutPanel63.Controls.Add(TableLayoutPanel69, 0, 2)
        TableLayoutPanel63.Controls.Add(TableLayoutPanel70, 0, 3)
        TableLayoutPanel63.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel63.Location = New System.Drawing.Point(3, 16)
        TableLayoutPanel63.Name = "TableLayoutPanel63"
        TableLayoutPanel63.RowCount = 4
        TableLayoutPanel63.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        TableLayoutPanel63.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel63.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel63.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel63.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel63.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel63.Size = New System.Drawing.Size(573, 147)
        TableLayoutPanel63.TabIndex = 1
        TableLayoutPanel64.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel64.ColumnCount = 3
        TableLayoutPanel64.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel64.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        TableLayoutPanel64.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        TableLayoutPanel64.Controls.Add(cbFiedlerWeirType, 1, 0)
        TableLayoutPanel64.Controls.Add(Label51, 0, 0)
        TableLayoutPanel64.Controls.Add(btFiedlerWeirPic, 2, 0)
        TableLayoutPanel64.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel64.Location = New System.Drawing.Point(4, 4)
        TableLayoutPanel64.Name = "TableLayoutPanel64"
        TableLayoutPanel64.RowCount = 1
        TableLayoutPanel64.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel64.Size = New System.Drawing.Size(565, 31)
        TableLayoutPanel64.TabIndex = 6
        cbFiedlerWeirType.Dock = System.Windows.Forms.DockStyle.Fill
        cbFiedlerWeirType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbFiedlerWeirType.FormattingEnabled = True
        cbFiedlerWeirType.Location = New System.Drawing.Point(285, 5)
        cbFiedlerWeirType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        cbFiedlerWeirType.Name = "cbFiedlerWeirType"
        cbFiedlerWeirType.Size = New System.Drawing.Size(246, 21)
        cbFiedlerWeirType.TabIndex = 1
        Label51.AutoSize = True
        Label51.Location = New System.Drawing.Point(6, 8)
        Label51.Margin = New System.Windows.Forms.Padding(5, 7, 5, 5)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(55, 13)
        Label51.TabIndex = 0
        Label51.Text = "Weir type:"
        btFiedlerWeirPic.Dock = System.Windows.Forms.DockStyle.Fill
        btFiedlerWeirPic.Image = My.Resources.Resources.help
        btFiedlerWeirPic.Location = New System.Drawing.Point(538, 4)
        btFiedlerWeirPic.Name = "btFiedlerWeirPic"
        btFiedlerWeirPic.Size = New System.Drawing.Size(23, 23)
        btFiedlerWeirPic.TabIndex = 2
        btFiedlerWeirPic.UseVisualStyleBackColor = True
        TableLayoutPanel65.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel65.ColumnCount = 6
        TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.0!))
        TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.0!))
        TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.0!))
        TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.0!))
        TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.0!))
        TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.0!))
        TableLayoutPanel65.Controls.Add(tbFiedlerS, 5, 0)
        TableLayoutPanel65.Controls.Add(tbFiedlerWeirWidth, 3, 0)
        TableLayoutPanel65.Controls.Add(tbFiedlerChannelWidth, 1, 0)
        TableLayoutPanel65.Controls.Add(Label54, 4, 0)
        TableLayoutPanel65.Controls.Add(Label53, 2, 0)
        TableLayoutPanel65.Controls.Add(Label52, 0, 0)
        TableLayoutPanel65.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel65.Location = New System.Drawing.Point(4, 42)
        TableLayoutPanel65.Name = "TableLayoutPanel65"
        TableLayoutPanel65.RowCount = 1
        TableLayoutPanel65.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel65.Size = New System.Drawing.Size(565, 29)
        TableLayoutPanel65.TabIndex = 7
        tbFiedlerS.Dock = System.Windows.Forms.DockStyle.Fill
        tbFiedlerS.Location = New System.Drawing.Point(526, 4)
        tbFiedlerS.Name = "tbFiedlerS"
        tbFiedlerS.Size = New System.Drawing.Size(35, 20)
        tbFiedlerS.TabIndex = 5
        tbFiedlerWeirWidth.Dock = System.Windows.Forms.DockStyle.Fill
        tbFiedlerWeirWidth.Location = New System.Drawing.Point(246, 4)
        tbFiedlerWeirWidth.Name = "tbFiedlerWeirWidth"
        tbFiedlerWeirWidth.Size = New System.Drawing.Size(33, 20)
        tbFiedlerWeirWidth.TabIndex = 4
        tbFiedlerChannelWidth.Dock = System.Windows.Forms.DockStyle.Fill
        tbFiedlerChannelWidth.Location = New System.Drawing.Point(105, 4)
        tbFiedlerChannelWidth.Name = "tbFiedlerChannelWidth"
        tbFiedlerChannelWidth.Size = New System.Drawing.Size(33, 20)
        tbFiedlerChannelWidth.TabIndex = 3
        Label54.AutoSize = True
        Label54.Location = New System.Drawing.Point(288, 6)
        Label54.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(198, 13)
        Label54.TabIndex = 7
        Label54.Text = "Height of weir above channel bottom (s):"
        Label53.AutoSize = True
        Label53.Location = New System.Drawing.Point(147, 6)
        Label53.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(75, 13)
        Label53.TabIndex = 6
        Label53.Text = "Weir width (b):"
        Label52.AutoSize = True
        Label52.Location = New System.Drawing.Point(6, 6)
        Label52.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(77, 17)
        Label52.TabIndex = 2
        Label52.Text = "Channel width (B):"
        TableLayoutPanel69.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel69.ColumnCount = 4
        TableLayoutPanel69.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel69.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel69.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel69.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        TableLayoutPanel69.Controls.Add(tbFiedlerMax, 3, 0)
        TableLayoutPanel69.Controls.Add(Label57, 2, 0)
        TableLayoutPanel69.Controls.Add(Label56, 0, 0)
        TableLayoutPanel69.Controls.Add(tbFiedlerMin, 1, 0)
        TableLayoutPanel69.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel69.Location = New System.Drawing.Point(4, 78)
        TableLayoutPanel69.Name = "TableLayoutPanel69"
        TableLayoutPanel69.RowCount = 1
        TableLayoutPanel69.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel69.Size = New System.Drawing.Size(565, 29)
        TableLayoutPanel69.TabIndex = 10
        tbFiedlerMax.Dock = System.Windows.Forms.DockStyle.Fill
        tbFiedlerMax.Location = New System.Drawing.Point(427, 4)
        tbFiedlerMax.Name = "tbFiedlerMax"
        tbFiedlerMax.Size = New System.Drawing.Size(134, 20)
        tbFiedlerMax.TabIndex = 1
        Label57.AutoSize = True
        Label57.Location = New System.Drawing.Point(288, 6)
        Label57.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(54, 13)
        Label57.TabIndex = 0
        Label57.Text = "Maximum:"
        Label56.AutoSize = True
        Label56.Location = New System.Drawing.Point(6, 6)
        Label56.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(51, 13)
        Label56.TabIndex = 0
        Label56.Text = "Minimum:"
        tbFiedlerMin.Dock = System.Windows.Forms.DockStyle.Fill
        tbFiedlerMin.Location = New System.Drawing.Point(145, 4)
        tbFiedlerMin.Name = "tbFiedlerMin"
        tbFiedlerMin.Size = New System.Drawing.Size(134, 20)
        tbFiedlerMin.TabIndex = 1
        TableLayoutPanel70.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        TableLayoutPanel70.ColumnCount = 2
        TableLayoutPanel70.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel70.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel70.Controls.Add(Label60, 0, 0)
        TableLayoutPanel70.Controls.Add(nudFiedlerChannelNumFlow, 1, 0)
        TableLayoutPanel70.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel70.Location = New System.Drawing.Point(4, 114)
        TableLayoutPanel70.Name = "TableLayoutPanel70"
        TableLayoutPanel70.RowCount = 1
        TableLayoutPanel70.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel70.Size = New System.Drawing.Size(565, 29)
        TableLayoutPanel70.TabIndex = 11
        Label60.AutoSize = True
        Label60.Location = New System.Drawing.Point(6, 6)
        Label60.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(83, 13)
        Label60.TabIndex = 0
        Label60.Text = "Column number:"
        nudFiedlerChannelNumFlow.Dock = System.Windows.Forms.DockStyle.Fill
        nudFiedlerChannelNumFlow.Location = New System.Drawing.Point(286, 4)
        nudFiedlerChannelNumFlow.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        nudFiedlerChannelNumFlow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        nudFiedlerChannelNumFlow.Name = "nudFiedlerChannelNumFlow"
        nudFiedlerChannelNumFlow.Size = New System.Drawing.Size(275, 20)
        nudFiedlerChannelNumFlow.TabIndex = 1
        nudFiedlerChannelNumFlow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        chbFiedlerFlow.AutoSize = True
        chbFiedlerFlow.BackColor = System.Drawing.Color.White
        chbFiedlerFlow.Location = New System.Drawing.Point(9, 0)
        chbFiedlerFlow.Name = "chbFiedlerFlow"
        chbFiedlerFlow.Size = New System.Drawing.Size(82, 17)
        chbFiedlerFlow.TabIndex = 0
        chbFiedlerFlow.Text = "Flow sensor"
        chbFiedlerFlow.UseVisualStyleBackColor = False
    End Sub

End Class
