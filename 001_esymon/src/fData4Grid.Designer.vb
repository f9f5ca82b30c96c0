<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fData4Grid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chbOnlyMultiple = New System.Windows.Forms.CheckBox()
        Me.nudRecords = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbAggregate = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbMatrice = New System.Windows.Forms.ComboBox()
        Me.lvDatum = New System.Windows.Forms.ListView()
        Me.btShowTable = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.btMakeLayer = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chbIgnoreHours = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbParamSelect = New System.Windows.Forms.TextBox()
        Me.lvParametr = New System.Windows.Forms.ListView()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.btApplyDates = New System.Windows.Forms.Button()
        Me.chbDate = New System.Windows.Forms.CheckBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopyNoHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.nudRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.gbDate.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1716)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(3, 0, 37, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(2688, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 340
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel2MinSize = 340
        Me.SplitContainer1.Size = New System.Drawing.Size(2688, 1716)
        Me.SplitContainer1.SplitterDistance = 906
        Me.SplitContainer1.SplitterWidth = 11
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lvDatum, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btShowTable, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btClose, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.btMakeLayer, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gbDate, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(906, 1716)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chbOnlyMultiple, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.nudRecords, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(9, 623)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(888, 62)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 13)
        Me.Label3.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 32)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Label3"
        '
        'chbOnlyMultiple
        '
        Me.chbOnlyMultiple.AutoSize = True
        Me.chbOnlyMultiple.Checked = True
        Me.chbOnlyMultiple.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbOnlyMultiple.Location = New System.Drawing.Point(275, 8)
        Me.chbOnlyMultiple.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.chbOnlyMultiple.Name = "chbOnlyMultiple"
        Me.chbOnlyMultiple.Size = New System.Drawing.Size(268, 36)
        Me.chbOnlyMultiple.TabIndex = 8
        Me.chbOnlyMultiple.Text = "Minimum records"
        Me.chbOnlyMultiple.UseVisualStyleBackColor = True
        '
        'nudRecords
        '
        Me.nudRecords.Location = New System.Drawing.Point(718, 8)
        Me.nudRecords.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.nudRecords.Name = "nudRecords"
        Me.nudRecords.Size = New System.Drawing.Size(160, 38)
        Me.nudRecords.TabIndex = 9
        Me.nudRecords.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.cbAggregate, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(9, 1425)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(888, 72)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'cbAggregate
        '
        Me.cbAggregate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAggregate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAggregate.FormattingEnabled = True
        Me.cbAggregate.Location = New System.Drawing.Point(364, 8)
        Me.cbAggregate.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.cbAggregate.Name = "cbAggregate"
        Me.cbAggregate.Size = New System.Drawing.Size(515, 39)
        Me.cbAggregate.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 13)
        Me.Label4.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(262, 32)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Aggregate function:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cbMatrice, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(9, 92)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(888, 69)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 13)
        Me.Label1.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Material:"
        '
        'cbMatrice
        '
        Me.cbMatrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMatrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMatrice.FormattingEnabled = True
        Me.cbMatrice.Location = New System.Drawing.Point(364, 8)
        Me.cbMatrice.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.cbMatrice.Name = "cbMatrice"
        Me.cbMatrice.Size = New System.Drawing.Size(515, 39)
        Me.cbMatrice.TabIndex = 1
        '
        'lvDatum
        '
        Me.lvDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDatum.HideSelection = False
        Me.lvDatum.Location = New System.Drawing.Point(9, 978)
        Me.lvDatum.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.lvDatum.Name = "lvDatum"
        Me.lvDatum.Size = New System.Drawing.Size(888, 432)
        Me.lvDatum.TabIndex = 8
        Me.lvDatum.UseCompatibleStateImageBehavior = False
        '
        'btShowTable
        '
        Me.btShowTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btShowTable.Location = New System.Drawing.Point(9, 1512)
        Me.btShowTable.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btShowTable.Name = "btShowTable"
        Me.btShowTable.Size = New System.Drawing.Size(888, 55)
        Me.btShowTable.TabIndex = 10
        Me.btShowTable.Text = "Show table ->"
        Me.btShowTable.UseVisualStyleBackColor = True
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(9, 1652)
        Me.btClose.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(888, 55)
        Me.btClose.TabIndex = 11
        Me.btClose.Text = "Close"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'btMakeLayer
        '
        Me.btMakeLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btMakeLayer.Location = New System.Drawing.Point(9, 1582)
        Me.btMakeLayer.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btMakeLayer.Name = "btMakeLayer"
        Me.btMakeLayer.Size = New System.Drawing.Size(888, 55)
        Me.btMakeLayer.TabIndex = 12
        Me.btMakeLayer.Text = "Create layer and add it to mapwindow"
        Me.btMakeLayer.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbArea, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 8)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(888, 69)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 13)
        Me.Label5.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 32)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Area:"
        '
        'cbArea
        '
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(364, 8)
        Me.cbArea.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(515, 39)
        Me.cbArea.TabIndex = 1
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chbIgnoreHours, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(9, 700)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(888, 62)
        Me.TableLayoutPanel6.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 13)
        Me.Label6.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 32)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Label6"
        '
        'chbIgnoreHours
        '
        Me.chbIgnoreHours.AutoSize = True
        Me.chbIgnoreHours.Location = New System.Drawing.Point(275, 8)
        Me.chbIgnoreHours.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.chbIgnoreHours.Name = "chbIgnoreHours"
        Me.chbIgnoreHours.Size = New System.Drawing.Size(210, 36)
        Me.chbIgnoreHours.TabIndex = 1
        Me.chbIgnoreHours.Text = "Ignore hours"
        Me.chbIgnoreHours.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.lvParametr, 0, 2)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(9, 176)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(888, 432)
        Me.TableLayoutPanel8.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 13)
        Me.Label2.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 31)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Label2"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.tbParamSelect, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(9, 64)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(870, 67)
        Me.TableLayoutPanel7.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 13)
        Me.Label7.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 32)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Label7"
        '
        'tbParamSelect
        '
        Me.tbParamSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbParamSelect.Location = New System.Drawing.Point(530, 8)
        Me.tbParamSelect.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tbParamSelect.Name = "tbParamSelect"
        Me.tbParamSelect.Size = New System.Drawing.Size(331, 38)
        Me.tbParamSelect.TabIndex = 1
        '
        'lvParametr
        '
        Me.lvParametr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParametr.HideSelection = False
        Me.lvParametr.Location = New System.Drawing.Point(9, 146)
        Me.lvParametr.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.lvParametr.Name = "lvParametr"
        Me.lvParametr.Size = New System.Drawing.Size(870, 278)
        Me.lvParametr.TabIndex = 6
        Me.lvParametr.UseCompatibleStateImageBehavior = False
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.btApplyDates)
        Me.gbDate.Controls.Add(Me.chbDate)
        Me.gbDate.Controls.Add(Me.dtpTo)
        Me.gbDate.Controls.Add(Me.dtpFrom)
        Me.gbDate.Controls.Add(Me.Label9)
        Me.gbDate.Controls.Add(Me.Label8)
        Me.gbDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDate.Location = New System.Drawing.Point(4, 773)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(898, 194)
        Me.gbDate.TabIndex = 17
        Me.gbDate.TabStop = False
        '
        'btApplyDates
        '
        Me.btApplyDates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btApplyDates.Location = New System.Drawing.Point(681, 54)
        Me.btApplyDates.Name = "btApplyDates"
        Me.btApplyDates.Size = New System.Drawing.Size(194, 99)
        Me.btApplyDates.TabIndex = 5
        Me.btApplyDates.Text = "Apply dates"
        Me.btApplyDates.UseVisualStyleBackColor = True
        '
        'chbDate
        '
        Me.chbDate.AutoSize = True
        Me.chbDate.Location = New System.Drawing.Point(25, -1)
        Me.chbDate.Name = "chbDate"
        Me.chbDate.Size = New System.Drawing.Size(337, 36)
        Me.chbDate.TabIndex = 4
        Me.chbDate.Text = "Omezit časový interval"
        Me.chbDate.UseVisualStyleBackColor = True
        '
        'dtpTo
        '
        Me.dtpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTo.Location = New System.Drawing.Point(172, 115)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(484, 38)
        Me.dtpTo.TabIndex = 3
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFrom.Location = New System.Drawing.Point(172, 54)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(484, 38)
        Me.dtpFrom.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(28, 121)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 32)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Do"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(28, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 32)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Od"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 102
        Me.DataGridView1.Size = New System.Drawing.Size(1771, 1716)
        Me.DataGridView1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopyHead, Me.tsmiCopyNoHead})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(389, 148)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Size = New System.Drawing.Size(388, 48)
        Me.tsmiSelectAll.Text = "Select all"
        '
        'tsmiCopyHead
        '
        Me.tsmiCopyHead.Name = "tsmiCopyHead"
        Me.tsmiCopyHead.Size = New System.Drawing.Size(388, 48)
        Me.tsmiCopyHead.Text = "Copy with headers"
        '
        'tsmiCopyNoHead
        '
        Me.tsmiCopyNoHead.Name = "tsmiCopyNoHead"
        Me.tsmiCopyNoHead.Size = New System.Drawing.Size(388, 48)
        Me.tsmiCopyNoHead.Text = "Copy without headers"
        '
        'fData4Grid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2688, 1738)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.MinimumSize = New System.Drawing.Size(2677, 1710)
        Me.Name = "fData4Grid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fData4Grid"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.nudRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents cbMatrice As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lvParametr As ListView
    Friend WithEvents Label3 As Label
    Friend WithEvents cbAggregate As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lvDatum As ListView
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents btShowTable As Button
    Friend WithEvents btClose As Button
    Friend WithEvents btMakeLayer As Button
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiSelectAll As ToolStripMenuItem
    Friend WithEvents tsmiCopyHead As ToolStripMenuItem
    Friend WithEvents tsmiCopyNoHead As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents chbOnlyMultiple As CheckBox
    Friend WithEvents nudRecords As NumericUpDown
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents chbIgnoreHours As CheckBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents tbParamSelect As TextBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents gbDate As GroupBox
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents chbDate As CheckBox
    Friend WithEvents btApplyDates As Button
End Class
