Imports esymon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWarningSurvey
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
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbAlert = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvRecipients = New System.Windows.Forms.ListView()
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.btAlert = New System.Windows.Forms.Button()
        Me.btEditRecip = New System.Windows.Forms.Button()
        Me.gbAreaMonit = New System.Windows.Forms.GroupBox()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvWarning = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dgvOveview = New System.Windows.Forms.DataGridView()
        Me.dgvTop10 = New System.Windows.Forms.DataGridView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpSurveyLimit = New System.Windows.Forms.TabPage()
        Me.tpSurveyMissing = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvSurveyMissing = New System.Windows.Forms.DataGridView()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cbSurveyLimTyp = New System.Windows.Forms.ComboBox()
        Me.btSurveySQL = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.rtbSurveySQL = New System.Windows.Forms.RichTextBox()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbAlert.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.gbAreaMonit.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgvWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgvOveview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTop10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpSurveyLimit.SuspendLayout()
        Me.tpSurveyMissing.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        CType(Me.dgvSurveyMissing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel29.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel, Me.tsProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 707)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Size = New System.Drawing.Size(301, 17)
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.Text = "Ready..."
        Me.myStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsProgress
        '
        Me.tsProgress.AutoSize = False
        Me.tsProgress.Name = "tsProgress"
        Me.tsProgress.Size = New System.Drawing.Size(690, 16)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 300
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 700
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 707)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.gbAlert, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.gbAreaMonit, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(300, 707)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'gbAlert
        '
        Me.gbAlert.Controls.Add(Me.TableLayoutPanel23)
        Me.gbAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAlert.Location = New System.Drawing.Point(4, 88)
        Me.gbAlert.Name = "gbAlert"
        Me.gbAlert.Size = New System.Drawing.Size(292, 615)
        Me.gbAlert.TabIndex = 20
        Me.gbAlert.TabStop = False
        Me.gbAlert.Text = "Red Alert"
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel23.ColumnCount = 1
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.lvRecipients, 0, 1)
        Me.TableLayoutPanel23.Controls.Add(Me.chbSelectAll, 0, 2)
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel24, 0, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 3
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(286, 596)
        Me.TableLayoutPanel23.TabIndex = 0
        '
        'lvRecipients
        '
        Me.lvRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRecipients.HideSelection = False
        Me.lvRecipients.Location = New System.Drawing.Point(4, 42)
        Me.lvRecipients.Name = "lvRecipients"
        Me.lvRecipients.Size = New System.Drawing.Size(278, 522)
        Me.lvRecipients.TabIndex = 2
        Me.lvRecipients.UseCompatibleStateImageBehavior = False
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Location = New System.Drawing.Point(6, 573)
        Me.chbSelectAll.Margin = New System.Windows.Forms.Padding(5)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(170, 17)
        Me.chbSelectAll.TabIndex = 3
        Me.chbSelectAll.Text = "Select/Deselect All Recipients"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.btAlert, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.btEditRecip, 1, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(278, 31)
        Me.TableLayoutPanel24.TabIndex = 4
        '
        'btAlert
        '
        Me.btAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btAlert.Location = New System.Drawing.Point(4, 4)
        Me.btAlert.Name = "btAlert"
        Me.btAlert.Size = New System.Drawing.Size(159, 23)
        Me.btAlert.TabIndex = 0
        Me.btAlert.Text = "Red Alert!!!"
        Me.btAlert.UseVisualStyleBackColor = False
        '
        'btEditRecip
        '
        Me.btEditRecip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btEditRecip.Location = New System.Drawing.Point(170, 4)
        Me.btEditRecip.Name = "btEditRecip"
        Me.btEditRecip.Size = New System.Drawing.Size(104, 23)
        Me.btEditRecip.TabIndex = 1
        Me.btEditRecip.Text = "Edit Recipients"
        Me.btEditRecip.UseVisualStyleBackColor = True
        '
        'gbAreaMonit
        '
        Me.gbAreaMonit.Controls.Add(Me.cbArea)
        Me.gbAreaMonit.Controls.Add(Me.Label4)
        Me.gbAreaMonit.Controls.Add(Me.cbMonit)
        Me.gbAreaMonit.Controls.Add(Me.Label5)
        Me.gbAreaMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAreaMonit.Location = New System.Drawing.Point(4, 4)
        Me.gbAreaMonit.Name = "gbAreaMonit"
        Me.gbAreaMonit.Size = New System.Drawing.Size(292, 77)
        Me.gbAreaMonit.TabIndex = 13
        Me.gbAreaMonit.TabStop = False
        Me.gbAreaMonit.Text = "Area and Type of Monitoring"
        '
        'cbArea
        '
        Me.cbArea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(99, 19)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(187, 21)
        Me.cbArea.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Area:"
        '
        'cbMonit
        '
        Me.cbMonit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.FormattingEnabled = True
        Me.cbMonit.Location = New System.Drawing.Point(99, 46)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(187, 21)
        Me.cbMonit.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Monitoring type:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.dgvWarning, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(690, 675)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'dgvWarning
        '
        Me.dgvWarning.AllowUserToAddRows = False
        Me.dgvWarning.AllowUserToDeleteRows = False
        Me.dgvWarning.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvWarning.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvWarning.Location = New System.Drawing.Point(4, 224)
        Me.dgvWarning.Name = "dgvWarning"
        Me.dgvWarning.Size = New System.Drawing.Size(682, 447)
        Me.dgvWarning.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.dgvOveview, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.dgvTop10, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(682, 188)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(188, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Top 10 points with the highest A-value"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(516, 6)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Warning status overview"
        '
        'dgvOveview
        '
        Me.dgvOveview.AllowUserToAddRows = False
        Me.dgvOveview.AllowUserToDeleteRows = False
        Me.dgvOveview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvOveview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOveview.ColumnHeadersVisible = False
        Me.dgvOveview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOveview.Location = New System.Drawing.Point(514, 29)
        Me.dgvOveview.Name = "dgvOveview"
        Me.dgvOveview.Size = New System.Drawing.Size(164, 155)
        Me.dgvOveview.TabIndex = 2
        '
        'dgvTop10
        '
        Me.dgvTop10.AllowUserToAddRows = False
        Me.dgvTop10.AllowUserToDeleteRows = False
        Me.dgvTop10.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTop10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTop10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTop10.Location = New System.Drawing.Point(4, 29)
        Me.dgvTop10.Name = "dgvTop10"
        Me.dgvTop10.Size = New System.Drawing.Size(503, 155)
        Me.dgvTop10.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 201)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(148, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Complete warning status table"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpSurveyLimit)
        Me.TabControl1.Controls.Add(Me.tpSurveyMissing)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(704, 707)
        Me.TabControl1.TabIndex = 2
        '
        'tpSurveyLimit
        '
        Me.tpSurveyLimit.Controls.Add(Me.TableLayoutPanel2)
        Me.tpSurveyLimit.Location = New System.Drawing.Point(4, 22)
        Me.tpSurveyLimit.Name = "tpSurveyLimit"
        Me.tpSurveyLimit.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSurveyLimit.Size = New System.Drawing.Size(696, 681)
        Me.tpSurveyLimit.TabIndex = 0
        Me.tpSurveyLimit.Text = "Above-limit values"
        Me.tpSurveyLimit.UseVisualStyleBackColor = True
        '
        'tpSurveyMissing
        '
        Me.tpSurveyMissing.Controls.Add(Me.TableLayoutPanel28)
        Me.tpSurveyMissing.Location = New System.Drawing.Point(4, 22)
        Me.tpSurveyMissing.Name = "tpSurveyMissing"
        Me.tpSurveyMissing.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSurveyMissing.Size = New System.Drawing.Size(696, 681)
        Me.tpSurveyMissing.TabIndex = 1
        Me.tpSurveyMissing.Text = "Missing limits"
        Me.tpSurveyMissing.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel28.ColumnCount = 1
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.dgvSurveyMissing, 0, 1)
        Me.TableLayoutPanel28.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TableLayoutPanel29, 0, 2)
        Me.TableLayoutPanel28.Controls.Add(Me.rtbSurveySQL, 0, 3)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel28.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 4
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(690, 675)
        Me.TableLayoutPanel28.TabIndex = 2
        '
        'dgvSurveyMissing
        '
        Me.dgvSurveyMissing.AllowUserToAddRows = False
        Me.dgvSurveyMissing.AllowUserToDeleteRows = False
        Me.dgvSurveyMissing.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSurveyMissing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSurveyMissing.Location = New System.Drawing.Point(3, 28)
        Me.dgvSurveyMissing.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvSurveyMissing.Name = "dgvSurveyMissing"
        Me.dgvSurveyMissing.RowHeadersWidth = 82
        Me.dgvSurveyMissing.RowTemplate.Height = 33
        Me.dgvSurveyMissing.Size = New System.Drawing.Size(684, 425)
        Me.dgvSurveyMissing.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 6)
        Me.Label34.Margin = New System.Windows.Forms.Padding(5)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(127, 13)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Objects with missing limits"
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel29.ColumnCount = 5
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.Label35, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.Label36, 2, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.cbSurveyLimTyp, 3, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.btSurveySQL, 4, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.Label37, 1, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(3, 458)
        Me.TableLayoutPanel29.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(684, 29)
        Me.TableLayoutPanel29.TabIndex = 2
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 6)
        Me.Label35.Margin = New System.Windows.Forms.Padding(5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(58, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Parameter:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(244, 6)
        Me.Label36.Margin = New System.Windows.Forms.Padding(5)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(54, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Limit type:"
        '
        'cbSurveyLimTyp
        '
        Me.cbSurveyLimTyp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSurveyLimTyp.FormattingEnabled = True
        Me.cbSurveyLimTyp.Location = New System.Drawing.Point(343, 3)
        Me.cbSurveyLimTyp.Margin = New System.Windows.Forms.Padding(2)
        Me.cbSurveyLimTyp.Name = "cbSurveyLimTyp"
        Me.cbSurveyLimTyp.Size = New System.Drawing.Size(131, 21)
        Me.cbSurveyLimTyp.TabIndex = 3
        '
        'btSurveySQL
        '
        Me.btSurveySQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btSurveySQL.Location = New System.Drawing.Point(479, 3)
        Me.btSurveySQL.Margin = New System.Windows.Forms.Padding(2)
        Me.btSurveySQL.Name = "btSurveySQL"
        Me.btSurveySQL.Size = New System.Drawing.Size(202, 23)
        Me.btSurveySQL.TabIndex = 3
        Me.btSurveySQL.Text = "Create SQL querry"
        Me.btSurveySQL.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(108, 6)
        Me.Label37.Margin = New System.Windows.Forms.Padding(5)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(66, 13)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "<parameter>"
        '
        'rtbSurveySQL
        '
        Me.rtbSurveySQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbSurveySQL.Location = New System.Drawing.Point(3, 492)
        Me.rtbSurveySQL.Margin = New System.Windows.Forms.Padding(2)
        Me.rtbSurveySQL.Name = "rtbSurveySQL"
        Me.rtbSurveySQL.Size = New System.Drawing.Size(684, 180)
        Me.rtbSurveySQL.TabIndex = 4
        Me.rtbSurveySQL.Text = ""
        '
        'fWarningSurvey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fWarningSurvey"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fWarningSurvey"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbAlert.ResumeLayout(False)
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.gbAreaMonit.ResumeLayout(False)
        Me.gbAreaMonit.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgvWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgvOveview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTop10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpSurveyLimit.ResumeLayout(False)
        Me.tpSurveyMissing.ResumeLayout(False)
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.TableLayoutPanel28.PerformLayout()
        CType(Me.dgvSurveyMissing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents gbAlert As GroupBox
    Friend WithEvents TableLayoutPanel23 As TableLayoutPanel
    Friend WithEvents lvRecipients As ListView
    Friend WithEvents chbSelectAll As CheckBox
    Friend WithEvents TableLayoutPanel24 As TableLayoutPanel
    Friend WithEvents btAlert As Button
    Friend WithEvents btEditRecip As Button
    Friend WithEvents gbAreaMonit As GroupBox
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents dgvWarning As DataGridView
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents dgvOveview As DataGridView
    Friend WithEvents dgvTop10 As DataGridView
    Friend WithEvents Label11 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpSurveyLimit As TabPage
    Friend WithEvents tpSurveyMissing As TabPage
    Friend WithEvents TableLayoutPanel28 As TableLayoutPanel
    Friend WithEvents dgvSurveyMissing As DataGridView
    Friend WithEvents Label34 As Label
    Friend WithEvents TableLayoutPanel29 As TableLayoutPanel
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents cbSurveyLimTyp As ComboBox
    Friend WithEvents btSurveySQL As Button
    Friend WithEvents Label37 As Label
    Friend WithEvents rtbSurveySQL As RichTextBox
End Class
