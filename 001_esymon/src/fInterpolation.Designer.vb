<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fInterpolation
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tssLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.zgc1 = New ZedGraph.ZedGraphControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btSaveAsCont = New System.Windows.Forms.Button()
        Me.tbSaveAsCont = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbLayer = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbField = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbFilter = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btSaveAs = New System.Windows.Forms.Button()
        Me.tbSaveAs = New System.Windows.Forms.TextBox()
        Me.chbAddGrid = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbXSize = New System.Windows.Forms.TextBox()
        Me.tbYSize = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nudYCount = New System.Windows.Forms.NumericUpDown()
        Me.nudXCount = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chbGenerateCont = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDataRange = New System.Windows.Forms.TextBox()
        Me.tbDataMax = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbDataMin = New System.Windows.Forms.TextBox()
        Me.chbAddCont = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbIntervalCont = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpTable = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.tpIDW = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudCountIDW = New System.Windows.Forms.NumericUpDown()
        Me.rbFixedCount = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbDistanceIDW = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rbFixedDist = New System.Windows.Forms.RadioButton()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudExpIDW = New System.Windows.Forms.NumericUpDown()
        Me.btRunIDW = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.nudYCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudXCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpTable.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIDW.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudCountIDW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.nudExpIDW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tsProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 707)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tssLabel
        '
        Me.tssLabel.Name = "tssLabel"
        Me.tssLabel.Size = New System.Drawing.Size(335, 17)
        Me.tssLabel.Spring = True
        Me.tssLabel.Text = "Ready..."
        Me.tssLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsProgress
        '
        Me.tsProgress.Name = "tsProgress"
        Me.tsProgress.Size = New System.Drawing.Size(625, 16)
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
        Me.SplitContainer1.Panel1MinSize = 360
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 400
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 707)
        Me.SplitContainer1.SplitterDistance = 360
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.zgc1, 0, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbLayer, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbField, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tbFilter, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.chbAddGrid, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chbGenerateCont, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.chbAddCont, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 14)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 18
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(360, 707)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'zgc1
        '
        Me.zgc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgc1.IsEnableSelection = True
        Me.zgc1.IsEnableVEdit = True
        Me.zgc1.Location = New System.Drawing.Point(4, 527)
        Me.zgc1.Name = "zgc1"
        Me.zgc1.ScrollGrace = 0R
        Me.zgc1.ScrollMaxX = 0R
        Me.zgc1.ScrollMaxY = 0R
        Me.zgc1.ScrollMaxY2 = 0R
        Me.zgc1.ScrollMinX = 0R
        Me.zgc1.ScrollMinY = 0R
        Me.zgc1.ScrollMinY2 = 0R
        Me.zgc1.Size = New System.Drawing.Size(352, 176)
        Me.zgc1.TabIndex = 18
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btSaveAsCont)
        Me.Panel3.Controls.Add(Me.tbSaveAsCont)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(4, 378)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(352, 28)
        Me.Panel3.TabIndex = 14
        '
        'btSaveAsCont
        '
        Me.btSaveAsCont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSaveAsCont.Location = New System.Drawing.Point(307, 3)
        Me.btSaveAsCont.Name = "btSaveAsCont"
        Me.btSaveAsCont.Size = New System.Drawing.Size(42, 20)
        Me.btSaveAsCont.TabIndex = 1
        Me.btSaveAsCont.Text = "..."
        Me.btSaveAsCont.UseVisualStyleBackColor = True
        '
        'tbSaveAsCont
        '
        Me.tbSaveAsCont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSaveAsCont.Location = New System.Drawing.Point(3, 3)
        Me.tbSaveAsCont.Name = "tbSaveAsCont"
        Me.tbSaveAsCont.ReadOnly = True
        Me.tbSaveAsCont.Size = New System.Drawing.Size(298, 20)
        Me.tbSaveAsCont.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select layer"
        '
        'cbLayer
        '
        Me.cbLayer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLayer.FormattingEnabled = True
        Me.cbLayer.Location = New System.Drawing.Point(4, 25)
        Me.cbLayer.Name = "cbLayer"
        Me.cbLayer.Size = New System.Drawing.Size(352, 21)
        Me.cbLayer.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 53)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select field (Z value)"
        '
        'cbField
        '
        Me.cbField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbField.FormattingEnabled = True
        Me.cbField.Location = New System.Drawing.Point(4, 74)
        Me.cbField.Name = "cbField"
        Me.cbField.Size = New System.Drawing.Size(352, 21)
        Me.cbField.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 102)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(202, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Data exclusion filter (eg, z=-999 or z>100)"
        '
        'tbFilter
        '
        Me.tbFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbFilter.Location = New System.Drawing.Point(4, 123)
        Me.tbFilter.Name = "tbFilter"
        Me.tbFilter.Size = New System.Drawing.Size(352, 20)
        Me.tbFilter.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 253)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Save grid file as"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btSaveAs)
        Me.Panel1.Controls.Add(Me.tbSaveAs)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 274)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(352, 28)
        Me.Panel1.TabIndex = 7
        '
        'btSaveAs
        '
        Me.btSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSaveAs.Location = New System.Drawing.Point(307, 3)
        Me.btSaveAs.Name = "btSaveAs"
        Me.btSaveAs.Size = New System.Drawing.Size(42, 20)
        Me.btSaveAs.TabIndex = 1
        Me.btSaveAs.Text = "..."
        Me.btSaveAs.UseVisualStyleBackColor = True
        '
        'tbSaveAs
        '
        Me.tbSaveAs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSaveAs.Location = New System.Drawing.Point(3, 3)
        Me.tbSaveAs.Name = "tbSaveAs"
        Me.tbSaveAs.ReadOnly = True
        Me.tbSaveAs.Size = New System.Drawing.Size(298, 20)
        Me.tbSaveAs.TabIndex = 0
        '
        'chbAddGrid
        '
        Me.chbAddGrid.AutoSize = True
        Me.chbAddGrid.Checked = True
        Me.chbAddGrid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAddGrid.Location = New System.Drawing.Point(4, 309)
        Me.chbAddGrid.Name = "chbAddGrid"
        Me.chbAddGrid.Size = New System.Drawing.Size(170, 17)
        Me.chbAddGrid.TabIndex = 8
        Me.chbAddGrid.Text = "Add new grid into map window"
        Me.chbAddGrid.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 151)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Grid size"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tbXSize, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tbYSize, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.nudYCount, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.nudXCount, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 172)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(352, 74)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(217, 4)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Cell size (dec deg)"
        '
        'tbXSize
        '
        Me.tbXSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbXSize.Location = New System.Drawing.Point(217, 25)
        Me.tbXSize.Name = "tbXSize"
        Me.tbXSize.Size = New System.Drawing.Size(131, 20)
        Me.tbXSize.TabIndex = 6
        '
        'tbYSize
        '
        Me.tbYSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbYSize.Location = New System.Drawing.Point(217, 51)
        Me.tbYSize.Name = "tbYSize"
        Me.tbYSize.Size = New System.Drawing.Size(131, 20)
        Me.tbYSize.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 25)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "X direction"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 51)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Y direction"
        '
        'nudYCount
        '
        Me.nudYCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudYCount.Location = New System.Drawing.Point(80, 51)
        Me.nudYCount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudYCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudYCount.Name = "nudYCount"
        Me.nudYCount.Size = New System.Drawing.Size(130, 20)
        Me.nudYCount.TabIndex = 5
        Me.nudYCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudXCount
        '
        Me.nudXCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudXCount.Location = New System.Drawing.Point(80, 25)
        Me.nudXCount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudXCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudXCount.Name = "nudXCount"
        Me.nudXCount.Size = New System.Drawing.Size(130, 20)
        Me.nudXCount.TabIndex = 4
        Me.nudXCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(80, 4)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Cell count"
        '
        'chbGenerateCont
        '
        Me.chbGenerateCont.AutoSize = True
        Me.chbGenerateCont.Checked = True
        Me.chbGenerateCont.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbGenerateCont.Location = New System.Drawing.Point(4, 333)
        Me.chbGenerateCont.Name = "chbGenerateCont"
        Me.chbGenerateCont.Size = New System.Drawing.Size(133, 17)
        Me.chbGenerateCont.TabIndex = 12
        Me.chbGenerateCont.Text = "Generate contour lines"
        Me.chbGenerateCont.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 357)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Save contour shapefile as"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel4.Controls.Add(Me.tbDataRange, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.tbDataMax, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label17, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.tbDataMin, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(4, 447)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(352, 49)
        Me.TableLayoutPanel4.TabIndex = 16
        '
        'tbDataRange
        '
        Me.tbDataRange.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDataRange.Location = New System.Drawing.Point(237, 25)
        Me.tbDataRange.Name = "tbDataRange"
        Me.tbDataRange.ReadOnly = True
        Me.tbDataRange.Size = New System.Drawing.Size(111, 20)
        Me.tbDataRange.TabIndex = 5
        '
        'tbDataMax
        '
        Me.tbDataMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDataMax.Location = New System.Drawing.Point(120, 25)
        Me.tbDataMax.Name = "tbDataMax"
        Me.tbDataMax.ReadOnly = True
        Me.tbDataMax.Size = New System.Drawing.Size(110, 20)
        Me.tbDataMax.TabIndex = 4
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(237, 4)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Range"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(120, 4)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Maximum"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(4, 4)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Minimum"
        '
        'tbDataMin
        '
        Me.tbDataMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDataMin.Location = New System.Drawing.Point(4, 25)
        Me.tbDataMin.Name = "tbDataMin"
        Me.tbDataMin.ReadOnly = True
        Me.tbDataMin.Size = New System.Drawing.Size(109, 20)
        Me.tbDataMin.TabIndex = 3
        '
        'chbAddCont
        '
        Me.chbAddCont.AutoSize = True
        Me.chbAddCont.Checked = True
        Me.chbAddCont.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAddCont.Location = New System.Drawing.Point(4, 503)
        Me.chbAddCont.Name = "chbAddCont"
        Me.chbAddCont.Size = New System.Drawing.Size(194, 17)
        Me.chbAddCont.TabIndex = 15
        Me.chbAddCont.Text = "Add new contours into map window"
        Me.chbAddCont.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.tbIntervalCont)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(4, 413)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(352, 27)
        Me.Panel4.TabIndex = 17
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(121, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Specify contour interval:"
        '
        'tbIntervalCont
        '
        Me.tbIntervalCont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbIntervalCont.Location = New System.Drawing.Point(207, 3)
        Me.tbIntervalCont.Name = "tbIntervalCont"
        Me.tbIntervalCont.Size = New System.Drawing.Size(140, 20)
        Me.tbIntervalCont.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpTable)
        Me.TabControl1.Controls.Add(Me.tpIDW)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(644, 707)
        Me.TabControl1.TabIndex = 0
        '
        'tpTable
        '
        Me.tpTable.Controls.Add(Me.DataGridView1)
        Me.tpTable.Location = New System.Drawing.Point(4, 22)
        Me.tpTable.Name = "tpTable"
        Me.tpTable.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTable.Size = New System.Drawing.Size(636, 681)
        Me.tpTable.TabIndex = 1
        Me.tpTable.Text = "Attribute table"
        Me.tpTable.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(630, 675)
        Me.DataGridView1.TabIndex = 0
        '
        'tpIDW
        '
        Me.tpIDW.Controls.Add(Me.TableLayoutPanel3)
        Me.tpIDW.Location = New System.Drawing.Point(4, 22)
        Me.tpIDW.Name = "tpIDW"
        Me.tpIDW.Padding = New System.Windows.Forms.Padding(3)
        Me.tpIDW.Size = New System.Drawing.Size(636, 681)
        Me.tpIDW.TabIndex = 0
        Me.tpIDW.Text = "IDW"
        Me.tpIDW.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btRunIDW, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(630, 675)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.nudCountIDW)
        Me.GroupBox1.Controls.Add(Me.rbFixedCount)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.tbDistanceIDW)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.rbFixedDist)
        Me.GroupBox1.Controls.Add(Me.rbAll)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(622, 149)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General options"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Location = New System.Drawing.Point(37, 121)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Count:"
        '
        'nudCountIDW
        '
        Me.nudCountIDW.Enabled = False
        Me.nudCountIDW.Location = New System.Drawing.Point(95, 119)
        Me.nudCountIDW.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCountIDW.Name = "nudCountIDW"
        Me.nudCountIDW.Size = New System.Drawing.Size(100, 20)
        Me.nudCountIDW.TabIndex = 6
        Me.nudCountIDW.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbFixedCount
        '
        Me.rbFixedCount.AutoSize = True
        Me.rbFixedCount.Location = New System.Drawing.Point(18, 96)
        Me.rbFixedCount.Name = "rbFixedCount"
        Me.rbFixedCount.Size = New System.Drawing.Size(80, 17)
        Me.rbFixedCount.TabIndex = 5
        Me.rbFixedCount.TabStop = True
        Me.rbFixedCount.Text = "Fixed count"
        Me.rbFixedCount.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Location = New System.Drawing.Point(201, 73)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "m"
        '
        'tbDistanceIDW
        '
        Me.tbDistanceIDW.Enabled = False
        Me.tbDistanceIDW.Location = New System.Drawing.Point(95, 70)
        Me.tbDistanceIDW.Name = "tbDistanceIDW"
        Me.tbDistanceIDW.Size = New System.Drawing.Size(100, 20)
        Me.tbDistanceIDW.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Location = New System.Drawing.Point(37, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Distance:"
        '
        'rbFixedDist
        '
        Me.rbFixedDist.AutoSize = True
        Me.rbFixedDist.Location = New System.Drawing.Point(18, 49)
        Me.rbFixedDist.Name = "rbFixedDist"
        Me.rbFixedDist.Size = New System.Drawing.Size(93, 17)
        Me.rbFixedDist.TabIndex = 1
        Me.rbFixedDist.Text = "Fixed distance"
        Me.rbFixedDist.UseVisualStyleBackColor = True
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Checked = True
        Me.rbAll.Location = New System.Drawing.Point(18, 24)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(81, 17)
        Me.rbAll.TabIndex = 0
        Me.rbAll.TabStop = True
        Me.rbAll.Text = "Use all data"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.nudExpIDW)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(4, 160)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(622, 27)
        Me.Panel2.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 5)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Exponent"
        '
        'nudExpIDW
        '
        Me.nudExpIDW.Location = New System.Drawing.Point(95, 3)
        Me.nudExpIDW.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudExpIDW.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudExpIDW.Name = "nudExpIDW"
        Me.nudExpIDW.Size = New System.Drawing.Size(100, 20)
        Me.nudExpIDW.TabIndex = 2
        Me.nudExpIDW.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'btRunIDW
        '
        Me.btRunIDW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btRunIDW.Location = New System.Drawing.Point(4, 194)
        Me.btRunIDW.Name = "btRunIDW"
        Me.btRunIDW.Size = New System.Drawing.Size(622, 23)
        Me.btRunIDW.TabIndex = 4
        Me.btRunIDW.Text = "Run calculation"
        Me.btRunIDW.UseVisualStyleBackColor = True
        '
        'fInterpolation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "fInterpolation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interpolation"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.nudYCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudXCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpTable.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIDW.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudCountIDW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nudExpIDW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents tsProgress As ToolStripProgressBar
    Friend WithEvents tssLabel As ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cbLayer As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cbField As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tbFilter As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btSaveAs As Button
    Friend WithEvents tbSaveAs As TextBox
    Friend WithEvents chbAddGrid As CheckBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpTable As TabPage
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents tpIDW As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents tbXSize As TextBox
    Friend WithEvents tbYSize As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents nudYCount As NumericUpDown
    Friend WithEvents nudXCount As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents nudCountIDW As NumericUpDown
    Friend WithEvents rbFixedCount As RadioButton
    Friend WithEvents Label12 As Label
    Friend WithEvents tbDistanceIDW As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents rbFixedDist As RadioButton
    Friend WithEvents rbAll As RadioButton
    Friend WithEvents Label10 As Label
    Friend WithEvents nudExpIDW As NumericUpDown
    Friend WithEvents btRunIDW As Button
    Friend WithEvents chbGenerateCont As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents btSaveAsCont As Button
    Friend WithEvents tbSaveAsCont As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents chbAddCont As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents tbDataRange As TextBox
    Friend WithEvents tbDataMax As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents tbDataMin As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents tbIntervalCont As TextBox
    Friend WithEvents zgc1 As ZedGraph.ZedGraphControl
End Class
