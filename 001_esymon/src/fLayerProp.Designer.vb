<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLayerProp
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btOk = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpPoint = New System.Windows.Forms.TabPage()
        Me.chbLabelFrame = New System.Windows.Forms.CheckBox()
        Me.btPointLabel = New System.Windows.Forms.Button()
        Me.btColorfillPoint = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nupSymSize = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbSymbol = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btColorPoint = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbLabelPoint = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tpLine = New System.Windows.Forms.TabPage()
        Me.nupLineWidthLine = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btColorLine = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbLineStyleLine = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbLabelLine = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tpPolygon = New System.Windows.Forms.TabPage()
        Me.gbHatch = New System.Windows.Forms.GroupBox()
        Me.chbHatch = New System.Windows.Forms.CheckBox()
        Me.cbFillHatchStyle = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nupFilltransparency = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btColorfillPoly = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.nupLineWidthPoly = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btColorOutline = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbLineStylePoly = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbLabelPoly = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tpGrid = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbPreColScheme = New System.Windows.Forms.ComboBox()
        Me.nudGridTransp = New System.Windows.Forms.NumericUpDown()
        Me.tpImage = New System.Windows.Forms.TabPage()
        Me.gbTranColor = New System.Windows.Forms.GroupBox()
        Me.chbTranColor = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btTranCol = New System.Windows.Forms.Button()
        Me.nudImageTransp = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudSatur = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nudHue = New System.Windows.Forms.NumericUpDown()
        Me.nudGamma = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.nudContr = New System.Windows.Forms.NumericUpDown()
        Me.nudBright = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbLorralinRainbow = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.nudLorralinFieldRain = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpPoint.SuspendLayout()
        CType(Me.nupSymSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLine.SuspendLayout()
        CType(Me.nupLineWidthLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPolygon.SuspendLayout()
        Me.gbHatch.SuspendLayout()
        CType(Me.nupFilltransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupLineWidthPoly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGrid.SuspendLayout()
        CType(Me.nudGridTransp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpImage.SuspendLayout()
        Me.gbTranColor.SuspendLayout()
        CType(Me.nudImageTransp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSatur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGamma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudContr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLorralinFieldRain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(286, 349)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btOk)
        Me.Panel1.Controls.Add(Me.btClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 317)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(280, 29)
        Me.Panel1.TabIndex = 0
        '
        'btOk
        '
        Me.btOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOk.Location = New System.Drawing.Point(196, 3)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(75, 23)
        Me.btOk.TabIndex = 0
        Me.btOk.Text = "OK"
        Me.btOk.UseVisualStyleBackColor = True
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(115, 3)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(75, 23)
        Me.btClose.TabIndex = 5
        Me.btClose.Text = "Close"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpPoint)
        Me.TabControl1.Controls.Add(Me.tpLine)
        Me.TabControl1.Controls.Add(Me.tpPolygon)
        Me.TabControl1.Controls.Add(Me.tpGrid)
        Me.TabControl1.Controls.Add(Me.tpImage)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(280, 308)
        Me.TabControl1.TabIndex = 1
        '
        'tpPoint
        '
        Me.tpPoint.Controls.Add(Me.nudLorralinFieldRain)
        Me.tpPoint.Controls.Add(Me.Label27)
        Me.tpPoint.Controls.Add(Me.cbLorralinRainbow)
        Me.tpPoint.Controls.Add(Me.Label26)
        Me.tpPoint.Controls.Add(Me.chbLabelFrame)
        Me.tpPoint.Controls.Add(Me.btPointLabel)
        Me.tpPoint.Controls.Add(Me.btColorfillPoint)
        Me.tpPoint.Controls.Add(Me.Label7)
        Me.tpPoint.Controls.Add(Me.nupSymSize)
        Me.tpPoint.Controls.Add(Me.Label4)
        Me.tpPoint.Controls.Add(Me.cbSymbol)
        Me.tpPoint.Controls.Add(Me.Label3)
        Me.tpPoint.Controls.Add(Me.btColorPoint)
        Me.tpPoint.Controls.Add(Me.Label2)
        Me.tpPoint.Controls.Add(Me.cbLabelPoint)
        Me.tpPoint.Controls.Add(Me.Label1)
        Me.tpPoint.Location = New System.Drawing.Point(4, 22)
        Me.tpPoint.Name = "tpPoint"
        Me.tpPoint.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPoint.Size = New System.Drawing.Size(272, 282)
        Me.tpPoint.TabIndex = 0
        Me.tpPoint.Text = "Points"
        Me.tpPoint.UseVisualStyleBackColor = True
        '
        'chbLabelFrame
        '
        Me.chbLabelFrame.AutoSize = True
        Me.chbLabelFrame.Location = New System.Drawing.Point(104, 78)
        Me.chbLabelFrame.Name = "chbLabelFrame"
        Me.chbLabelFrame.Size = New System.Drawing.Size(81, 17)
        Me.chbLabelFrame.TabIndex = 11
        Me.chbLabelFrame.Text = "Label frame"
        Me.chbLabelFrame.UseVisualStyleBackColor = True
        '
        'btPointLabel
        '
        Me.btPointLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btPointLabel.Location = New System.Drawing.Point(104, 44)
        Me.btPointLabel.Name = "btPointLabel"
        Me.btPointLabel.Size = New System.Drawing.Size(157, 28)
        Me.btPointLabel.TabIndex = 10
        Me.btPointLabel.Text = "Label font"
        Me.btPointLabel.UseVisualStyleBackColor = True
        '
        'btColorfillPoint
        '
        Me.btColorfillPoint.Location = New System.Drawing.Point(104, 167)
        Me.btColorfillPoint.Name = "btColorfillPoint"
        Me.btColorfillPoint.Size = New System.Drawing.Size(157, 23)
        Me.btColorfillPoint.TabIndex = 8
        Me.btColorfillPoint.Text = "Color..."
        Me.btColorfillPoint.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Outline color:"
        '
        'nupSymSize
        '
        Me.nupSymSize.Location = New System.Drawing.Point(104, 196)
        Me.nupSymSize.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nupSymSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupSymSize.Name = "nupSymSize"
        Me.nupSymSize.Size = New System.Drawing.Size(157, 20)
        Me.nupSymSize.TabIndex = 4
        Me.nupSymSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 198)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Symbol size:"
        '
        'cbSymbol
        '
        Me.cbSymbol.FormattingEnabled = True
        Me.cbSymbol.Location = New System.Drawing.Point(104, 111)
        Me.cbSymbol.Name = "cbSymbol"
        Me.cbSymbol.Size = New System.Drawing.Size(157, 21)
        Me.cbSymbol.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 172)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Fill color:"
        '
        'btColorPoint
        '
        Me.btColorPoint.Location = New System.Drawing.Point(104, 138)
        Me.btColorPoint.Name = "btColorPoint"
        Me.btColorPoint.Size = New System.Drawing.Size(157, 23)
        Me.btColorPoint.TabIndex = 3
        Me.btColorPoint.Text = "Color..."
        Me.btColorPoint.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Symbol:"
        '
        'cbLabelPoint
        '
        Me.cbLabelPoint.FormattingEnabled = True
        Me.cbLabelPoint.Location = New System.Drawing.Point(104, 17)
        Me.cbLabelPoint.Name = "cbLabelPoint"
        Me.cbLabelPoint.Size = New System.Drawing.Size(157, 21)
        Me.cbLabelPoint.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Display label:"
        '
        'tpLine
        '
        Me.tpLine.Controls.Add(Me.nupLineWidthLine)
        Me.tpLine.Controls.Add(Me.Label10)
        Me.tpLine.Controls.Add(Me.btColorLine)
        Me.tpLine.Controls.Add(Me.Label9)
        Me.tpLine.Controls.Add(Me.cbLineStyleLine)
        Me.tpLine.Controls.Add(Me.Label8)
        Me.tpLine.Controls.Add(Me.cbLabelLine)
        Me.tpLine.Controls.Add(Me.Label5)
        Me.tpLine.Location = New System.Drawing.Point(4, 22)
        Me.tpLine.Name = "tpLine"
        Me.tpLine.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLine.Size = New System.Drawing.Size(272, 282)
        Me.tpLine.TabIndex = 1
        Me.tpLine.Text = "Lines"
        Me.tpLine.UseVisualStyleBackColor = True
        '
        'nupLineWidthLine
        '
        Me.nupLineWidthLine.Location = New System.Drawing.Point(104, 100)
        Me.nupLineWidthLine.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nupLineWidthLine.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupLineWidthLine.Name = "nupLineWidthLine"
        Me.nupLineWidthLine.Size = New System.Drawing.Size(157, 20)
        Me.nupLineWidthLine.TabIndex = 7
        Me.nupLineWidthLine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Line width:"
        '
        'btColorLine
        '
        Me.btColorLine.Location = New System.Drawing.Point(104, 71)
        Me.btColorLine.Name = "btColorLine"
        Me.btColorLine.Size = New System.Drawing.Size(157, 23)
        Me.btColorLine.TabIndex = 5
        Me.btColorLine.Text = "Color..."
        Me.btColorLine.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Line color:"
        '
        'cbLineStyleLine
        '
        Me.cbLineStyleLine.FormattingEnabled = True
        Me.cbLineStyleLine.Location = New System.Drawing.Point(104, 44)
        Me.cbLineStyleLine.Name = "cbLineStyleLine"
        Me.cbLineStyleLine.Size = New System.Drawing.Size(157, 21)
        Me.cbLineStyleLine.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Line style:"
        '
        'cbLabelLine
        '
        Me.cbLabelLine.FormattingEnabled = True
        Me.cbLabelLine.Location = New System.Drawing.Point(104, 17)
        Me.cbLabelLine.Name = "cbLabelLine"
        Me.cbLabelLine.Size = New System.Drawing.Size(157, 21)
        Me.cbLabelLine.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Display label:"
        '
        'tpPolygon
        '
        Me.tpPolygon.Controls.Add(Me.gbHatch)
        Me.tpPolygon.Controls.Add(Me.nupFilltransparency)
        Me.tpPolygon.Controls.Add(Me.Label19)
        Me.tpPolygon.Controls.Add(Me.btColorfillPoly)
        Me.tpPolygon.Controls.Add(Me.Label18)
        Me.tpPolygon.Controls.Add(Me.nupLineWidthPoly)
        Me.tpPolygon.Controls.Add(Me.Label16)
        Me.tpPolygon.Controls.Add(Me.btColorOutline)
        Me.tpPolygon.Controls.Add(Me.Label15)
        Me.tpPolygon.Controls.Add(Me.cbLineStylePoly)
        Me.tpPolygon.Controls.Add(Me.Label14)
        Me.tpPolygon.Controls.Add(Me.cbLabelPoly)
        Me.tpPolygon.Controls.Add(Me.Label13)
        Me.tpPolygon.Location = New System.Drawing.Point(4, 22)
        Me.tpPolygon.Name = "tpPolygon"
        Me.tpPolygon.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPolygon.Size = New System.Drawing.Size(272, 282)
        Me.tpPolygon.TabIndex = 2
        Me.tpPolygon.Text = "Polygons"
        Me.tpPolygon.UseVisualStyleBackColor = True
        '
        'gbHatch
        '
        Me.gbHatch.Controls.Add(Me.chbHatch)
        Me.gbHatch.Controls.Add(Me.cbFillHatchStyle)
        Me.gbHatch.Controls.Add(Me.Label17)
        Me.gbHatch.Location = New System.Drawing.Point(9, 126)
        Me.gbHatch.Name = "gbHatch"
        Me.gbHatch.Size = New System.Drawing.Size(252, 59)
        Me.gbHatch.TabIndex = 22
        Me.gbHatch.TabStop = False
        '
        'chbHatch
        '
        Me.chbHatch.AutoSize = True
        Me.chbHatch.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chbHatch.Location = New System.Drawing.Point(6, 0)
        Me.chbHatch.Name = "chbHatch"
        Me.chbHatch.Size = New System.Drawing.Size(75, 17)
        Me.chbHatch.TabIndex = 23
        Me.chbHatch.Text = "Use hatch"
        Me.chbHatch.UseVisualStyleBackColor = False
        '
        'cbFillHatchStyle
        '
        Me.cbFillHatchStyle.FormattingEnabled = True
        Me.cbFillHatchStyle.Location = New System.Drawing.Point(102, 22)
        Me.cbFillHatchStyle.Name = "cbFillHatchStyle"
        Me.cbFillHatchStyle.Size = New System.Drawing.Size(144, 21)
        Me.cbFillHatchStyle.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 25)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Fill hatch style:"
        '
        'nupFilltransparency
        '
        Me.nupFilltransparency.Location = New System.Drawing.Point(111, 220)
        Me.nupFilltransparency.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nupFilltransparency.Name = "nupFilltransparency"
        Me.nupFilltransparency.Size = New System.Drawing.Size(150, 20)
        Me.nupFilltransparency.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 222)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Fill transparency:"
        '
        'btColorfillPoly
        '
        Me.btColorfillPoly.Location = New System.Drawing.Point(111, 191)
        Me.btColorfillPoly.Name = "btColorfillPoly"
        Me.btColorfillPoly.Size = New System.Drawing.Size(150, 23)
        Me.btColorfillPoly.TabIndex = 19
        Me.btColorfillPoly.Text = "Color..."
        Me.btColorfillPoly.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 196)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 13)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Fill color:"
        '
        'nupLineWidthPoly
        '
        Me.nupLineWidthPoly.Location = New System.Drawing.Point(111, 100)
        Me.nupLineWidthPoly.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nupLineWidthPoly.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupLineWidthPoly.Name = "nupLineWidthPoly"
        Me.nupLineWidthPoly.Size = New System.Drawing.Size(150, 20)
        Me.nupLineWidthPoly.TabIndex = 15
        Me.nupLineWidthPoly.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 102)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Line width:"
        '
        'btColorOutline
        '
        Me.btColorOutline.Location = New System.Drawing.Point(111, 71)
        Me.btColorOutline.Name = "btColorOutline"
        Me.btColorOutline.Size = New System.Drawing.Size(150, 23)
        Me.btColorOutline.TabIndex = 13
        Me.btColorOutline.Text = "Color..."
        Me.btColorOutline.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 76)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Line color:"
        '
        'cbLineStylePoly
        '
        Me.cbLineStylePoly.FormattingEnabled = True
        Me.cbLineStylePoly.Location = New System.Drawing.Point(111, 44)
        Me.cbLineStylePoly.Name = "cbLineStylePoly"
        Me.cbLineStylePoly.Size = New System.Drawing.Size(150, 21)
        Me.cbLineStylePoly.TabIndex = 11
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Line style:"
        '
        'cbLabelPoly
        '
        Me.cbLabelPoly.FormattingEnabled = True
        Me.cbLabelPoly.Location = New System.Drawing.Point(111, 17)
        Me.cbLabelPoly.Name = "cbLabelPoly"
        Me.cbLabelPoly.Size = New System.Drawing.Size(150, 21)
        Me.cbLabelPoly.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Display label:"
        '
        'tpGrid
        '
        Me.tpGrid.Controls.Add(Me.Label25)
        Me.tpGrid.Controls.Add(Me.Label24)
        Me.tpGrid.Controls.Add(Me.cbPreColScheme)
        Me.tpGrid.Controls.Add(Me.nudGridTransp)
        Me.tpGrid.Location = New System.Drawing.Point(4, 22)
        Me.tpGrid.Name = "tpGrid"
        Me.tpGrid.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGrid.Size = New System.Drawing.Size(272, 282)
        Me.tpGrid.TabIndex = 3
        Me.tpGrid.Text = "Grids"
        Me.tpGrid.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 46)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(75, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Transparency:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(74, 13)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Color scheme:"
        '
        'cbPreColScheme
        '
        Me.cbPreColScheme.FormattingEnabled = True
        Me.cbPreColScheme.Location = New System.Drawing.Point(111, 17)
        Me.cbPreColScheme.Name = "cbPreColScheme"
        Me.cbPreColScheme.Size = New System.Drawing.Size(150, 21)
        Me.cbPreColScheme.TabIndex = 0
        '
        'nudGridTransp
        '
        Me.nudGridTransp.Location = New System.Drawing.Point(111, 44)
        Me.nudGridTransp.Name = "nudGridTransp"
        Me.nudGridTransp.Size = New System.Drawing.Size(150, 20)
        Me.nudGridTransp.TabIndex = 1
        '
        'tpImage
        '
        Me.tpImage.Controls.Add(Me.gbTranColor)
        Me.tpImage.Controls.Add(Me.nudImageTransp)
        Me.tpImage.Controls.Add(Me.Label23)
        Me.tpImage.Controls.Add(Me.Label21)
        Me.tpImage.Controls.Add(Me.nudSatur)
        Me.tpImage.Controls.Add(Me.Label20)
        Me.tpImage.Controls.Add(Me.nudHue)
        Me.tpImage.Controls.Add(Me.nudGamma)
        Me.tpImage.Controls.Add(Me.Label12)
        Me.tpImage.Controls.Add(Me.nudContr)
        Me.tpImage.Controls.Add(Me.nudBright)
        Me.tpImage.Controls.Add(Me.Label11)
        Me.tpImage.Controls.Add(Me.Label6)
        Me.tpImage.Location = New System.Drawing.Point(4, 22)
        Me.tpImage.Name = "tpImage"
        Me.tpImage.Size = New System.Drawing.Size(272, 282)
        Me.tpImage.TabIndex = 4
        Me.tpImage.Text = "Images"
        Me.tpImage.UseVisualStyleBackColor = True
        '
        'gbTranColor
        '
        Me.gbTranColor.Controls.Add(Me.chbTranColor)
        Me.gbTranColor.Controls.Add(Me.Label22)
        Me.gbTranColor.Controls.Add(Me.btTranCol)
        Me.gbTranColor.Location = New System.Drawing.Point(9, 148)
        Me.gbTranColor.Name = "gbTranColor"
        Me.gbTranColor.Size = New System.Drawing.Size(252, 58)
        Me.gbTranColor.TabIndex = 15
        Me.gbTranColor.TabStop = False
        '
        'chbTranColor
        '
        Me.chbTranColor.AutoSize = True
        Me.chbTranColor.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chbTranColor.Location = New System.Drawing.Point(6, 0)
        Me.chbTranColor.Name = "chbTranColor"
        Me.chbTranColor.Size = New System.Drawing.Size(127, 17)
        Me.chbTranColor.TabIndex = 13
        Me.chbTranColor.Text = "Use transparent color"
        Me.chbTranColor.UseVisualStyleBackColor = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 26)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(107, 13)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "Transparentní barva:"
        '
        'btTranCol
        '
        Me.btTranCol.Location = New System.Drawing.Point(119, 21)
        Me.btTranCol.Name = "btTranCol"
        Me.btTranCol.Size = New System.Drawing.Size(127, 23)
        Me.btTranCol.TabIndex = 12
        Me.btTranCol.Text = "Color..."
        Me.btTranCol.UseVisualStyleBackColor = True
        '
        'nudImageTransp
        '
        Me.nudImageTransp.Location = New System.Drawing.Point(119, 212)
        Me.nudImageTransp.Name = "nudImageTransp"
        Me.nudImageTransp.Size = New System.Drawing.Size(142, 20)
        Me.nudImageTransp.TabIndex = 14
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 214)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(75, 13)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Transparency:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 124)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(58, 13)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Saturation:"
        '
        'nudSatur
        '
        Me.nudSatur.DecimalPlaces = 2
        Me.nudSatur.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudSatur.Location = New System.Drawing.Point(119, 122)
        Me.nudSatur.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudSatur.Name = "nudSatur"
        Me.nudSatur.Size = New System.Drawing.Size(142, 20)
        Me.nudSatur.TabIndex = 9
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 98)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 13)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Hue:"
        '
        'nudHue
        '
        Me.nudHue.Location = New System.Drawing.Point(119, 96)
        Me.nudHue.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.nudHue.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.nudHue.Name = "nudHue"
        Me.nudHue.Size = New System.Drawing.Size(142, 20)
        Me.nudHue.TabIndex = 7
        '
        'nudGamma
        '
        Me.nudGamma.DecimalPlaces = 2
        Me.nudGamma.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudGamma.Location = New System.Drawing.Point(119, 70)
        Me.nudGamma.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudGamma.Name = "nudGamma"
        Me.nudGamma.Size = New System.Drawing.Size(142, 20)
        Me.nudGamma.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Gamma:"
        '
        'nudContr
        '
        Me.nudContr.DecimalPlaces = 2
        Me.nudContr.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudContr.Location = New System.Drawing.Point(119, 44)
        Me.nudContr.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudContr.Name = "nudContr"
        Me.nudContr.Size = New System.Drawing.Size(142, 20)
        Me.nudContr.TabIndex = 4
        '
        'nudBright
        '
        Me.nudBright.DecimalPlaces = 2
        Me.nudBright.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudBright.Location = New System.Drawing.Point(119, 18)
        Me.nudBright.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBright.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudBright.Name = "nudBright"
        Me.nudBright.Size = New System.Drawing.Size(142, 20)
        Me.nudBright.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Contrast:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Brightness:"
        '
        'FontDialog1
        '
        Me.FontDialog1.ShowColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 228)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 12
        Me.Label26.Text = "Rainbow"
        '
        'cbLorralinRainbow
        '
        Me.cbLorralinRainbow.FormattingEnabled = True
        Me.cbLorralinRainbow.Location = New System.Drawing.Point(104, 224)
        Me.cbLorralinRainbow.Name = "cbLorralinRainbow"
        Me.cbLorralinRainbow.Size = New System.Drawing.Size(156, 21)
        Me.cbLorralinRainbow.TabIndex = 13
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 256)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(189, 13)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "Přadové číslo pole (počítáno od nuly):"
        '
        'nudLorralinFieldRain
        '
        Me.nudLorralinFieldRain.Location = New System.Drawing.Point(213, 252)
        Me.nudLorralinFieldRain.Name = "nudLorralinFieldRain"
        Me.nudLorralinFieldRain.Size = New System.Drawing.Size(48, 20)
        Me.nudLorralinFieldRain.TabIndex = 15
        '
        'fLayerProp
        '
        Me.AcceptButton = Me.btOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(286, 349)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fLayerProp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fLayerProp"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpPoint.ResumeLayout(False)
        Me.tpPoint.PerformLayout()
        CType(Me.nupSymSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLine.ResumeLayout(False)
        Me.tpLine.PerformLayout()
        CType(Me.nupLineWidthLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPolygon.ResumeLayout(False)
        Me.tpPolygon.PerformLayout()
        Me.gbHatch.ResumeLayout(False)
        Me.gbHatch.PerformLayout()
        CType(Me.nupFilltransparency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupLineWidthPoly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGrid.ResumeLayout(False)
        Me.tpGrid.PerformLayout()
        CType(Me.nudGridTransp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpImage.ResumeLayout(False)
        Me.tpImage.PerformLayout()
        Me.gbTranColor.ResumeLayout(False)
        Me.gbTranColor.PerformLayout()
        CType(Me.nudImageTransp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSatur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGamma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudContr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLorralinFieldRain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btOk As System.Windows.Forms.Button
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpPoint As System.Windows.Forms.TabPage
    Friend WithEvents tpLine As System.Windows.Forms.TabPage
    Friend WithEvents tpPolygon As System.Windows.Forms.TabPage
    Friend WithEvents nupSymSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbSymbol As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btColorPoint As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbLabelPoint As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btColorfillPoint As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btColorLine As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbLineStyleLine As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbLabelLine As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nupLineWidthLine As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nupLineWidthPoly As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btColorOutline As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbLineStylePoly As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbLabelPoly As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nupFilltransparency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btColorfillPoly As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cbFillHatchStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents gbHatch As System.Windows.Forms.GroupBox
    Friend WithEvents chbHatch As System.Windows.Forms.CheckBox
    Friend WithEvents tpGrid As System.Windows.Forms.TabPage
    Friend WithEvents tpImage As System.Windows.Forms.TabPage
    Friend WithEvents btTranCol As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents nudSatur As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents nudHue As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudGamma As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents nudContr As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBright As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudImageTransp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents nudGridTransp As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbTranColor As System.Windows.Forms.GroupBox
    Friend WithEvents chbTranColor As System.Windows.Forms.CheckBox
    Friend WithEvents cbPreColScheme As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btPointLabel As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents chbLabelFrame As System.Windows.Forms.CheckBox
    Friend WithEvents cbLorralinRainbow As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents nudLorralinFieldRain As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
End Class
