<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLastChanges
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpSample = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbTypMon = New System.Windows.Forms.ComboBox()
        Me.btViewMon = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tbAfterDate = New System.Windows.Forms.TextBox()
        Me.rbAfterDate = New System.Windows.Forms.RadioButton()
        Me.rbNumberOfDays = New System.Windows.Forms.RadioButton()
        Me.nudDaysMon = New System.Windows.Forms.NumericUpDown()
        Me.chbFinPDF_only = New System.Windows.Forms.CheckBox()
        Me.dgvMonitor = New System.Windows.Forms.DataGridView()
        Me.tpDoc = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbAreaDoc = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.btViewDoc = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.tbAfterDateDoc = New System.Windows.Forms.TextBox()
        Me.rbAfterDateDoc = New System.Windows.Forms.RadioButton()
        Me.rbNumOfDaysDoc = New System.Windows.Forms.RadioButton()
        Me.nudDaysDoc = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbSubType = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvDoc = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.myProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1.SuspendLayout()
        Me.tpSample.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudDaysMon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDoc.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudDaysDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgvDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpSample)
        Me.TabControl1.Controls.Add(Me.tpDoc)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 539)
        Me.TabControl1.TabIndex = 4
        '
        'tpSample
        '
        Me.tpSample.Controls.Add(Me.SplitContainer2)
        Me.tpSample.Location = New System.Drawing.Point(4, 22)
        Me.tpSample.Name = "tpSample"
        Me.tpSample.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSample.Size = New System.Drawing.Size(776, 513)
        Me.tpSample.TabIndex = 0
        Me.tpSample.Text = "Monitoring"
        Me.tpSample.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer2.Panel1MinSize = 200
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgvMonitor)
        Me.SplitContainer2.Panel2MinSize = 300
        Me.SplitContainer2.Size = New System.Drawing.Size(770, 507)
        Me.SplitContainer2.SplitterDistance = 207
        Me.SplitContainer2.TabIndex = 6
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbArea, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbTypMon, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btViewMon, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chbFinPDF_only, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 136.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(207, 507)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 4)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Area:"
        '
        'cbArea
        '
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(4, 28)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(199, 21)
        Me.cbArea.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 55)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Type of Monitoring:"
        '
        'cbTypMon
        '
        Me.cbTypMon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbTypMon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypMon.FormattingEnabled = True
        Me.cbTypMon.Location = New System.Drawing.Point(4, 79)
        Me.cbTypMon.Name = "cbTypMon"
        Me.cbTypMon.Size = New System.Drawing.Size(199, 21)
        Me.cbTypMon.TabIndex = 4
        '
        'btViewMon
        '
        Me.btViewMon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btViewMon.Location = New System.Drawing.Point(4, 267)
        Me.btViewMon.Name = "btViewMon"
        Me.btViewMon.Size = New System.Drawing.Size(199, 23)
        Me.btViewMon.TabIndex = 6
        Me.btViewMon.Text = "View last records ->"
        Me.btViewMon.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbAfterDate)
        Me.GroupBox1.Controls.Add(Me.rbAfterDate)
        Me.GroupBox1.Controls.Add(Me.rbNumberOfDays)
        Me.GroupBox1.Controls.Add(Me.nudDaysMon)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 130)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(199, 130)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Last edits"
        '
        'tbAfterDate
        '
        Me.tbAfterDate.Enabled = False
        Me.tbAfterDate.Location = New System.Drawing.Point(8, 100)
        Me.tbAfterDate.Name = "tbAfterDate"
        Me.tbAfterDate.Size = New System.Drawing.Size(162, 20)
        Me.tbAfterDate.TabIndex = 7
        '
        'rbAfterDate
        '
        Me.rbAfterDate.AutoSize = True
        Me.rbAfterDate.Location = New System.Drawing.Point(8, 77)
        Me.rbAfterDate.Name = "rbAfterDate"
        Me.rbAfterDate.Size = New System.Drawing.Size(71, 17)
        Me.rbAfterDate.TabIndex = 6
        Me.rbAfterDate.TabStop = True
        Me.rbAfterDate.Text = "After date"
        Me.rbAfterDate.UseVisualStyleBackColor = True
        '
        'rbNumberOfDays
        '
        Me.rbNumberOfDays.AutoSize = True
        Me.rbNumberOfDays.Location = New System.Drawing.Point(8, 19)
        Me.rbNumberOfDays.Name = "rbNumberOfDays"
        Me.rbNumberOfDays.Size = New System.Drawing.Size(126, 17)
        Me.rbNumberOfDays.TabIndex = 0
        Me.rbNumberOfDays.TabStop = True
        Me.rbNumberOfDays.Text = "Number of days back"
        Me.rbNumberOfDays.UseVisualStyleBackColor = True
        '
        'nudDaysMon
        '
        Me.nudDaysMon.Location = New System.Drawing.Point(8, 42)
        Me.nudDaysMon.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nudDaysMon.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDaysMon.Name = "nudDaysMon"
        Me.nudDaysMon.Size = New System.Drawing.Size(162, 20)
        Me.nudDaysMon.TabIndex = 5
        Me.nudDaysMon.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chbFinPDF_only
        '
        Me.chbFinPDF_only.AutoSize = True
        Me.chbFinPDF_only.Location = New System.Drawing.Point(4, 106)
        Me.chbFinPDF_only.Name = "chbFinPDF_only"
        Me.chbFinPDF_only.Size = New System.Drawing.Size(93, 17)
        Me.chbFinPDF_only.TabIndex = 8
        Me.chbFinPDF_only.Text = "Only final PDF"
        Me.chbFinPDF_only.UseVisualStyleBackColor = True
        '
        'dgvMonitor
        '
        Me.dgvMonitor.AllowUserToAddRows = False
        Me.dgvMonitor.AllowUserToDeleteRows = False
        Me.dgvMonitor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMonitor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMonitor.Location = New System.Drawing.Point(0, 0)
        Me.dgvMonitor.Name = "dgvMonitor"
        Me.dgvMonitor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMonitor.Size = New System.Drawing.Size(559, 507)
        Me.dgvMonitor.TabIndex = 0
        '
        'tpDoc
        '
        Me.tpDoc.Controls.Add(Me.SplitContainer1)
        Me.tpDoc.Location = New System.Drawing.Point(4, 22)
        Me.tpDoc.Name = "tpDoc"
        Me.tpDoc.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDoc.Size = New System.Drawing.Size(776, 513)
        Me.tpDoc.TabIndex = 1
        Me.tpDoc.Text = "Documents"
        Me.tpDoc.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer1.Panel1MinSize = 200
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Panel2MinSize = 300
        Me.SplitContainer1.Size = New System.Drawing.Size(770, 507)
        Me.SplitContainer1.SplitterDistance = 207
        Me.SplitContainer1.TabIndex = 7
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbAreaDoc, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cbType, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btViewDoc, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cbSubType, 0, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 136.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(207, 507)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Area:"
        '
        'cbAreaDoc
        '
        Me.cbAreaDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAreaDoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAreaDoc.FormattingEnabled = True
        Me.cbAreaDoc.Location = New System.Drawing.Point(4, 28)
        Me.cbAreaDoc.Name = "cbAreaDoc"
        Me.cbAreaDoc.Size = New System.Drawing.Size(199, 21)
        Me.cbAreaDoc.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 55)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Type of Document:"
        '
        'cbType
        '
        Me.cbType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(4, 79)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(199, 21)
        Me.cbType.TabIndex = 4
        '
        'btViewDoc
        '
        Me.btViewDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btViewDoc.Location = New System.Drawing.Point(4, 294)
        Me.btViewDoc.Name = "btViewDoc"
        Me.btViewDoc.Size = New System.Drawing.Size(199, 23)
        Me.btViewDoc.TabIndex = 6
        Me.btViewDoc.Text = "View last records ->"
        Me.btViewDoc.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tbAfterDateDoc)
        Me.GroupBox2.Controls.Add(Me.rbAfterDateDoc)
        Me.GroupBox2.Controls.Add(Me.rbNumOfDaysDoc)
        Me.GroupBox2.Controls.Add(Me.nudDaysDoc)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(4, 157)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(199, 130)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Last edits"
        '
        'tbAfterDateDoc
        '
        Me.tbAfterDateDoc.Enabled = False
        Me.tbAfterDateDoc.Location = New System.Drawing.Point(8, 100)
        Me.tbAfterDateDoc.Name = "tbAfterDateDoc"
        Me.tbAfterDateDoc.Size = New System.Drawing.Size(162, 20)
        Me.tbAfterDateDoc.TabIndex = 7
        '
        'rbAfterDateDoc
        '
        Me.rbAfterDateDoc.AutoSize = True
        Me.rbAfterDateDoc.Location = New System.Drawing.Point(8, 77)
        Me.rbAfterDateDoc.Name = "rbAfterDateDoc"
        Me.rbAfterDateDoc.Size = New System.Drawing.Size(71, 17)
        Me.rbAfterDateDoc.TabIndex = 6
        Me.rbAfterDateDoc.TabStop = True
        Me.rbAfterDateDoc.Text = "After date"
        Me.rbAfterDateDoc.UseVisualStyleBackColor = True
        '
        'rbNumOfDaysDoc
        '
        Me.rbNumOfDaysDoc.AutoSize = True
        Me.rbNumOfDaysDoc.Location = New System.Drawing.Point(8, 19)
        Me.rbNumOfDaysDoc.Name = "rbNumOfDaysDoc"
        Me.rbNumOfDaysDoc.Size = New System.Drawing.Size(126, 17)
        Me.rbNumOfDaysDoc.TabIndex = 0
        Me.rbNumOfDaysDoc.TabStop = True
        Me.rbNumOfDaysDoc.Text = "Number of days back"
        Me.rbNumOfDaysDoc.UseVisualStyleBackColor = True
        '
        'nudDaysDoc
        '
        Me.nudDaysDoc.Location = New System.Drawing.Point(8, 42)
        Me.nudDaysDoc.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nudDaysDoc.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDaysDoc.Name = "nudDaysDoc"
        Me.nudDaysDoc.Size = New System.Drawing.Size(162, 20)
        Me.nudDaysDoc.TabIndex = 5
        Me.nudDaysDoc.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 106)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Subtype of Document:"
        '
        'cbSubType
        '
        Me.cbSubType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSubType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSubType.FormattingEnabled = True
        Me.cbSubType.Location = New System.Drawing.Point(4, 130)
        Me.cbSubType.Name = "cbSubType"
        Me.cbSubType.Size = New System.Drawing.Size(199, 21)
        Me.cbSubType.TabIndex = 9
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.dgvDoc, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(559, 507)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'dgvDoc
        '
        Me.dgvDoc.AllowUserToAddRows = False
        Me.dgvDoc.AllowUserToDeleteRows = False
        Me.dgvDoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDoc.Location = New System.Drawing.Point(4, 4)
        Me.dgvDoc.MultiSelect = False
        Me.dgvDoc.Name = "dgvDoc"
        Me.dgvDoc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDoc.Size = New System.Drawing.Size(551, 475)
        Me.dgvDoc.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 486)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Label6"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.myProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 539)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(267, 17)
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.Text = "Ready..."
        Me.myStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'myProgressBar
        '
        Me.myProgressBar.AutoSize = False
        Me.myProgressBar.Name = "myProgressBar"
        Me.myProgressBar.Size = New System.Drawing.Size(500, 16)
        '
        'bWorkerSFTP
        '
        Me.bWorkerSFTP.WorkerReportsProgress = True
        '
        'fLastChanges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "fLastChanges"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fLastChanges"
        Me.TabControl1.ResumeLayout(False)
        Me.tpSample.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudDaysMon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDoc.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudDaysDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgvDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpSample As System.Windows.Forms.TabPage
    Friend WithEvents tpDoc As System.Windows.Forms.TabPage
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudDaysMon As System.Windows.Forms.NumericUpDown
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbArea As System.Windows.Forms.ComboBox
    Friend WithEvents cbTypMon As System.Windows.Forms.ComboBox
    Friend WithEvents dgvMonitor As System.Windows.Forms.DataGridView
    Friend WithEvents btViewMon As System.Windows.Forms.Button
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents tbAfterDate As TextBox
    Friend WithEvents rbAfterDate As RadioButton
    Friend WithEvents rbNumberOfDays As RadioButton
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cbAreaDoc As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbType As ComboBox
    Friend WithEvents btViewDoc As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents tbAfterDateDoc As TextBox
    Friend WithEvents rbAfterDateDoc As RadioButton
    Friend WithEvents rbNumOfDaysDoc As RadioButton
    Friend WithEvents nudDaysDoc As NumericUpDown
    Friend WithEvents dgvDoc As DataGridView
    Friend WithEvents Label5 As Label
    Friend WithEvents cbSubType As ComboBox
    Friend WithEvents myProgressBar As ToolStripProgressBar
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents chbFinPDF_only As CheckBox
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker
End Class
