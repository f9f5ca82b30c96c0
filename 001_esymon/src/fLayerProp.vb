''' <summary>
''' Dialog that edits the display properties of one map layer, which come in and go out as a
''' two-column Parameter/Value string table. The constructor reads the rows for the layer's type
''' into private fields. The Load handler then copies those fields into the controls of the matching
''' tab page. The OK handler rebuilds a table from the controls through SestavPropTab and stores it
''' in dtOutLyrProp. Layer types handled are point, line, polygon, image, grid and wms, and image
''' and wms share one tab.
''' </summary>
Public Class fLayerProp
    ''' <summary>
    ''' Stays True unless the constructor receives Nothing; Load fills the controls from the fields
    ''' only while it is True.
    ''' </summary>
    Dim bNacist As Boolean = True
    Dim sLayerName As String
    Dim iLayerHandle As Integer
    Dim sLayerType As String
    ''' <summary>
    ''' Candidate lists such as labels, symbols, line styles, hatch styles, color schemes and
    ''' rainbows arrive as comma-joined strings and are split into these arrays to fill combo boxes;
    ''' the matching singular field holds the current choice.
    ''' </summary>
    Dim sLabels() As String
    Dim sLabel As String
    Dim sSymbols() As String
    Dim sSymbol As String
    ''' <summary>
    ''' Colors are kept as the Integer from Color.ToArgb of an A,R,G,B string; iColor also holds the
    ''' transparency color for image and wms layers.
    ''' </summary>
    Dim iColor As Integer
    Dim iColorfill As Integer
    Dim iSymSize As Integer
    Dim sLineStyles() As String
    Dim sLineStyle As String
    Dim iLineWidth As Integer
    Dim sFillHatchStyles() As String
    Dim sFillHatchStyle As String
    ''' <summary>
    ''' Polygon fill transparency is an integer shown as is, while dTransp is a fraction that Load
    ''' multiplies by 100 for image and grid layers.
    ''' </summary>
    Dim iFillTransparency As Integer
    Dim sFillType As String
    Dim sFontName As String
    Dim iFontSize As Single
    Dim bFontBold As Boolean
    Dim bFontItalic As Boolean
    Dim bFontUnder As Boolean
    Dim bFontStrike As Boolean
    Dim iFontColor As Integer
    Dim bLabelFrame As Boolean
    ''' <summary>
    ''' Image and wms adjustments, held as Single and shown in numeric up-downs.
    ''' </summary>
    Dim iBright As Single
    Dim iContr As Single
    Dim iGamma As Single
    Dim iHue As Single
    Dim iSatur As Single
    Dim bUseTranspCol As Boolean
    Dim dTransp As Double
    Dim bHillSha As Boolean
    Dim sPreColSchemes() As String
    Dim sPreColScheme As String
    Dim sLorralinRainbows() As String
    Dim sLorralinRainbow As String
    Dim iLorralinFieldRain As Integer

    ''' <summary>
    ''' Each value is found with DataTable.Select on the Parameter column and taken from the first
    ''' matching row. A missing parameter makes dr(0) throw IndexOutOfRangeException, and any
    ''' duplicate rows after the first are ignored. Which parameters are read depends on layertype;
    ''' an unknown type reads nothing past the three common rows.
    ''' </summary>
    Public Sub New(ByVal dtInput As DataTable)

        ' Toto volání je vyžadováno návrhářem.
        InitializeComponent()

        ' Přidejte libovolnou inicializaci po volání InitializeComponent().
        If IsNothing(dtInput) Then
            ' With no input the fields keep their defaults and sLayerType stays Nothing, so
            ' SestavPropTab later falls through to its Case Else.
            bNacist = False
        Else
            Dim dr As DataRow()
            dr = dtInput.Select("Parameter = 'layername'")
            ' Assignments from dr(0)("Value") rely on late-bound conversion of the stored object
            ' to the field's type, so a value that cannot convert, such as a non-numeric
            ' layerhandle, throws here.
            sLayerName = dr(0)("Value")
            dr = dtInput.Select("Parameter = 'layerhandle'")
            iLayerHandle = dr(0)("Value")
            dr = dtInput.Select("Parameter = 'layertype'")
            sLayerType = dr(0)("Value")
            ' Splitting an empty list value gives a one-element array holding an empty string,
            ' which later becomes one blank combo item.
            Dim sSeparators As Char() = {","}
            Dim sColor() As String
            Dim clrPom1 As System.Drawing.Color
            Select Case sLayerType
                Case "point"
                    dr = dtInput.Select("Parameter = 'layerlabels'")
                    sLabels = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'labelfield'")
                    sLabel = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'color'")
                    ' Color strings are four comma-separated numbers in A,R,G,B order. For
                    ' example, "255,0,128,0" gives FromArgb(255, 0, 128, 0), opaque green, which
                    ' is stored as its ToArgb integer. Fewer than four parts throws
                    ' IndexOutOfRangeException, and a part outside 0 to 255 makes FromArgb throw
                    ' ArgumentException.
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    iColor = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'symbols'")
                    sSymbols = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'symbol'")
                    sSymbol = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'symbolsize'")
                    iSymSize = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'colorfill'")
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    iColorfill = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'fontname'")
                    sFontName = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'fontsize'")
                    iFontSize = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'fontbold'")
                    ' Boolean.TryParse accepts True or False in any letter case; any other text
                    ' leaves the flag False without an error, unlike the image flag read further
                    ' down.
                    Boolean.TryParse(dr(0)("Value"), bFontBold)
                    dr = dtInput.Select("Parameter = 'fontitalic'")
                    Boolean.TryParse(dr(0)("Value"), bFontItalic)
                    dr = dtInput.Select("Parameter = 'fontunderline'")
                    Boolean.TryParse(dr(0)("Value"), bFontUnder)
                    dr = dtInput.Select("Parameter = 'fontstrikeout'")
                    Boolean.TryParse(dr(0)("Value"), bFontStrike)
                    dr = dtInput.Select("Parameter = 'fontcolor'")
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    iFontColor = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'labelframe'")
                    Boolean.TryParse(dr(0)("Value"), bLabelFrame)
                    ' The pnt parameters feed the rainbow combo and the field up-down on the point
                    ' tab.
                    dr = dtInput.Select("Parameter = 'pntrainbows'")
                    sLorralinRainbows = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'pntrainbow'")
                    sLorralinRainbow = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'pntfieldrain'")
                    iLorralinFieldRain = dr(0)("Value")
                ' Line layers read only labels, one color, the line style and the width.
                Case "line"
                    dr = dtInput.Select("Parameter = 'layerlabels'")
                    sLabels = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'labelfield'")
                    sLabel = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'color'")
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    iColor = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'linestyles'")
                    sLineStyles = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'linestyle'")
                    sLineStyle = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'linewidth'")
                    iLineWidth = dr(0)("Value")
                ' For polygons, color is the outline and colorfill is the interior; filltype
                ' decides whether the hatch style applies.
                Case "polygon"
                    dr = dtInput.Select("Parameter = 'layerlabels'")
                    sLabels = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'labelfield'")
                    sLabel = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'color'")
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    iColor = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'linestyles'")
                    sLineStyles = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'linestyle'")
                    sLineStyle = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'linewidth'")
                    iLineWidth = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'filltype'")
                    sFillType = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'fillhatchstyles'")
                    sFillHatchStyles = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'fillhatchstyle'")
                    sFillHatchStyle = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'colorfill'")
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    iColorfill = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'filltransparency'")
                    iFillTransparency = dr(0)("Value")
                ' Image and wms read the same adjustments, but only image keeps its
                ' filltransparency fraction in dTransp.
                Case "image"
                    dr = dtInput.Select("Parameter = 'brightness'")
                    iBright = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'contrast'")
                    iContr = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'gamma'")
                    iGamma = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'hue'")
                    iHue = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'saturation'")
                    iSatur = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'use_transparency_color'")
                    ' This flag is converted directly from the stored value, so text that is not a
                    ' Boolean string throws instead of defaulting to False.
                    bUseTranspCol = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'transparency_color'")
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    ' The transparency color is stored in the same iColor field that vector layers
                    ' use for their main color.
                    iColor = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'filltransparency'")
                    dTransp = dr(0)("Value")
                Case "grid"
                    dr = dtInput.Select("Parameter = 'predefined_color_schemes'")
                    sPreColSchemes = dr(0)("Value").ToString.Split(sSeparators)
                    dr = dtInput.Select("Parameter = 'predefined_color_scheme'")
                    sPreColScheme = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'filltransparency'")
                    dTransp = dr(0)("Value")
                Case "wms"
                    dr = dtInput.Select("Parameter = 'brightness'")
                    iBright = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'contrast'")
                    iContr = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'gamma'")
                    iGamma = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'hue'")
                    iHue = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'saturation'")
                    iSatur = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'use_transparency_color'")
                    bUseTranspCol = dr(0)("Value")
                    dr = dtInput.Select("Parameter = 'transparency_color'")
                    sColor = dr(0)("Value").ToString.Split(",")
                    clrPom1 = Color.FromArgb(sColor(0), sColor(1), sColor(2), sColor(3))
                    iColor = clrPom1.ToArgb
                    dr = dtInput.Select("Parameter = 'filltransparency'")
                    ' The filltransparency rows are selected but not read, so dTransp is fixed at
                    ' zero; Load disables the transparency control for wms.
                    dTransp = 0.0
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets every caption from localized resources first, so the form is labelled even when opened
    ''' without input. It then fills only the tab that matches the layer type and makes that tab
    ''' selected. Several controls share a resource key; for example, all color buttons use
    ''' sLbl9_fLayerProp.
    ''' </summary>
    Private Sub fLayerProp_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = LocRM.GetString("sLbl1_fLayerProp")
        tpPoint.Text = LocRM.GetString("sLbl2_fLayerProp")
        tpLine.Text = LocRM.GetString("sLbl3_fLayerProp")
        tpPolygon.Text = LocRM.GetString("sLbl4_fLayerProp")
        tpGrid.Text = LocRM.GetString("sLbl16_fLayerProp")
        Label1.Text = LocRM.GetString("sLbl5_fLayerProp")
        Label2.Text = LocRM.GetString("sLbl6_fLayerProp")
        Label3.Text = LocRM.GetString("sLbl10_fLayerProp")
        Label4.Text = LocRM.GetString("sLbl8_fLayerProp")
        Label7.Text = LocRM.GetString("sLbl7_fLayerProp")
        Label5.Text = LocRM.GetString("sLbl5_fLayerProp")
        Label8.Text = LocRM.GetString("sLbl11_fLayerProp")
        Label9.Text = LocRM.GetString("sLbl12_fLayerProp")
        Label10.Text = LocRM.GetString("sLbl13_fLayerProp")
        Label13.Text = LocRM.GetString("sLbl5_fLayerProp")
        Label14.Text = LocRM.GetString("sLbl11_fLayerProp")
        Label15.Text = LocRM.GetString("sLbl12_fLayerProp")
        Label16.Text = LocRM.GetString("sLbl13_fLayerProp")
        Label17.Text = LocRM.GetString("sLbl14_fLayerProp")
        Label18.Text = LocRM.GetString("sLbl10_fLayerProp")
        Label19.Text = LocRM.GetString("sLbl15_fLayerProp")
        chbHatch.Text = LocRM.GetString("sLbl25_fLayerProp")
        Label24.Text = LocRM.GetString("sLbl26_fLayerProp")
        Label25.Text = LocRM.GetString("sLbl23_fLayerProp")
        Label6.Text = LocRM.GetString("sLbl17_fLayerProp")
        Label11.Text = LocRM.GetString("sLbl18_fLayerProp")
        Label12.Text = LocRM.GetString("sLbl19_fLayerProp")
        Label20.Text = LocRM.GetString("sLbl20_fLayerProp")
        Label21.Text = LocRM.GetString("sLbl21_fLayerProp")
        Label22.Text = LocRM.GetString("sLbl22_fLayerProp")
        Label23.Text = LocRM.GetString("sLbl23_fLayerProp")
        chbTranColor.Text = LocRM.GetString("sLbl24_fLayerProp")
        btColorPoint.Text = LocRM.GetString("sLbl9_fLayerProp")
        btColorfillPoint.Text = LocRM.GetString("sLbl9_fLayerProp")
        chbLabelFrame.Text = LocRM.GetString("sLbl28_fLayerProp")
        btPointLabel.Text = LocRM.GetString("sLbl27_fLayerProp")
        btColorLine.Text = LocRM.GetString("sLbl9_fLayerProp")
        btColorOutline.Text = LocRM.GetString("sLbl9_fLayerProp")
        btTranCol.Text = LocRM.GetString("sLbl9_fLayerProp")
        btClose.Text = LocRM.GetString("Close")
        Label26.Text = LocRM.GetString("sLbl29_fLayerProp")
        Label27.Text = LocRM.GetString("sLbl30_fLayerProp")

        ' Only when input data was given: the title gains the layer name and the controls receive
        ' the values read by the constructor.
        If bNacist Then
            'Naplnění dialogu z načteného layeru
            Me.Text = LocRM.GetString("sLbl1_fLayerProp") & ": " & sLayerName
            Dim clr As System.Drawing.Color
            ' clr starts as the main color, converted from the stored integer with
            ' ColorTranslator.FromOle. Point, line and polygon use it directly for their main
            ' color button, and every other color is converted again before use.
            clr = ColorTranslator.FromOle(iColor)

            Select Case sLayerType
                Case "point"
                    TabControl1.SelectedTab = tpPoint
                    ' "<None>" is added as the first entry and is selected when the stored label
                    ' field is empty, so an unlabeled layer shows an explicit choice.
                    cbLabelPoint.Items.Add("<None>")
                    For Each sLbl In sLabels
                        cbLabelPoint.Items.Add(sLbl)
                    Next
                    If sLabel = "" Then
                        cbLabelPoint.SelectedItem = "<None>"
                    Else
                        cbLabelPoint.SelectedItem = sLabel
                    End If
                    For Each sSym In sSymbols
                        cbSymbol.Items.Add(sSym)
                    Next
                    ' Setting SelectedItem picks the list entry equal to the stored text.
                    cbSymbol.SelectedItem = sSymbol
                    btColorPoint.BackColor = clr
                    clr = ColorTranslator.FromOle(iColorfill)
                    btColorfillPoint.BackColor = clr
                    ' Assigning a NumericUpDown value outside its Minimum to Maximum range throws
                    ' ArgumentOutOfRangeException, so the designer ranges must cover the stored
                    ' values.
                    nupSymSize.Value = iSymSize
                    Dim fs As New System.Drawing.FontStyle
                    ' The style starts as Regular, which is zero; Bold is assigned and each
                    ' further flag is toggled in with Xor. Each flag is a separate bit that is not
                    ' yet set, so Xor acts as Or. For example, bold plus underline gives Bold Xor
                    ' Underline, the combined Bold and Underline style.
                    fs = Drawing.FontStyle.Regular
                    If bFontBold Then
                        fs = Drawing.FontStyle.Bold
                    End If
                    If bFontItalic Then
                        fs = fs Xor Drawing.FontStyle.Italic
                    End If
                    If bFontUnder Then
                        fs = fs Xor Drawing.FontStyle.Underline
                    End If
                    If bFontStrike Then
                        fs = fs Xor Drawing.FontStyle.Strikeout
                    End If
                    Dim fon As Font
                    ' The label font and its color are previewed on the button itself, and
                    ' SestavPropTab later reads both back from this button.
                    fon = New Font(sFontName, iFontSize, fs)
                    btPointLabel.Font = fon
                    clr = ColorTranslator.FromOle(iFontColor)
                    btPointLabel.ForeColor = clr
                    chbLabelFrame.Checked = bLabelFrame
                    ' Rainbow choices are listed, then the stored one is selected.
                    For Each sLorralinRain In sLorralinRainbows
                        cbLorralinRainbow.Items.Add(sLorralinRain)
                    Next
                    cbLorralinRainbow.SelectedItem = sLorralinRainbow
                    nudLorralinFieldRain.Value = iLorralinFieldRain
                Case "line"
                    TabControl1.SelectedTab = tpLine
                    cbLabelLine.Items.Add("<None>")
                    For Each sLbl In sLabels
                        cbLabelLine.Items.Add(sLbl)
                    Next
                    If sLabel = "" Then
                        cbLabelLine.SelectedItem = "<None>"
                    Else
                        cbLabelLine.SelectedItem = sLabel
                    End If
                    ' The line style list comes from the constructor's split of linestyles.
                    For Each sLnStyle In sLineStyles
                        cbLineStyleLine.Items.Add(sLnStyle)
                    Next
                    cbLineStyleLine.SelectedItem = sLineStyle
                    btColorLine.BackColor = clr
                    nupLineWidthLine.Value = iLineWidth
                Case "polygon"
                    TabControl1.SelectedTab = tpPolygon
                    cbLabelPoly.Items.Add("<None>")
                    For Each sLbl In sLabels
                        cbLabelPoly.Items.Add(sLbl)
                    Next
                    If sLabel = "" Then
                        cbLabelPoly.SelectedItem = "<None>"
                    Else
                        cbLabelPoly.SelectedItem = sLabel
                    End If
                    ' Only the exact text ftHatch counts as hatched. Any other fill type unchecks
                    ' the box and disables the hatch combo, the same state chbHatch_CheckedChanged
                    ' keeps afterwards.
                    If sFillType = "ftHatch" Then
                        chbHatch.Checked = True
                        cbFillHatchStyle.Enabled = True
                    Else
                        chbHatch.Checked = False
                        cbFillHatchStyle.Enabled = False
                    End If
                    For Each sLnStyle In sLineStyles
                        cbLineStylePoly.Items.Add(sLnStyle)
                    Next
                    cbLineStylePoly.SelectedItem = sLineStyle
                    btColorOutline.BackColor = clr
                    nupLineWidthPoly.Value = iLineWidth
                    For Each sHatchStyle In sFillHatchStyles
                        cbFillHatchStyle.Items.Add(sHatchStyle)
                    Next
                    cbFillHatchStyle.SelectedItem = sFillHatchStyle
                    clr = ColorTranslator.FromOle(iColorfill)
                    btColorfillPoly.BackColor = clr
                    ' Polygon transparency is shown unscaled, unlike the image and grid fractions.
                    nupFilltransparency.Value = iFillTransparency
                Case "image"
                    ' Image and wms layers both use the tpImage page.
                    TabControl1.SelectedTab = tpImage
                    nudBright.Value = iBright
                    nudContr.Value = iContr
                    nudGamma.Value = iGamma
                    nudHue.Value = iHue
                    nudSatur.Value = iSatur
                    If bUseTranspCol Then
                        chbTranColor.Checked = True
                    Else
                        chbTranColor.Checked = False
                    End If
                    clr = ColorTranslator.FromOle(iColor)
                    btTranCol.BackColor = clr
                    ' The fraction is scaled to a whole percentage, so 0.35 becomes 35. CInt
                    ' rounds halves to even, so 0.125 gives 12.5 and then 12.
                    nudImageTransp.Value = CInt(dTransp * 100)
                Case "grid"
                    TabControl1.SelectedTab = tpGrid
                    For Each sColSch In sPreColSchemes
                        cbPreColScheme.Items.Add(sColSch)
                    Next
                    cbPreColScheme.SelectedItem = sPreColScheme
                    ' Same scaling as for images: a stored 0.5 shows as 50.
                    nudGridTransp.Value = CInt(dTransp * 100)
                Case "wms"
                    TabControl1.SelectedTab = tpImage
                    nudBright.Value = iBright
                    nudContr.Value = iContr
                    nudGamma.Value = iGamma
                    nudHue.Value = iHue
                    nudSatur.Value = iSatur
                    If bUseTranspCol Then
                        chbTranColor.Checked = True
                    Else
                        chbTranColor.Checked = False
                    End If
                    clr = ColorTranslator.FromOle(iColor)
                    btTranCol.BackColor = clr
                    ' Wms has no editable transparency, so the control is disabled and
                    ' SestavPropTab writes a fixed value in its place.
                    nudImageTransp.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Each color button opens the shared ColorDialog1 and keeps the pick in its own BackColor,
    ''' which is where SestavPropTab reads it; Cancel leaves the color unchanged.
    ''' </summary>
    Private Sub btColorPoint_Click(sender As Object, e As EventArgs) Handles btColorPoint.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            btColorPoint.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btColorfillPoint_Click(sender As Object, e As EventArgs) Handles btColorfillPoint.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            btColorfillPoint.BackColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' The font dialog is seeded with the current preview font and color, so Cancel keeps them; OK
    ''' copies the dialog's font and color onto the button.
    ''' </summary>
    Private Sub btPointLabel_Click(sender As Object, e As EventArgs) Handles btPointLabel.Click
        FontDialog1.Font = btPointLabel.Font
        FontDialog1.Color = btPointLabel.ForeColor
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btPointLabel.Font = FontDialog1.Font
            btPointLabel.ForeColor = FontDialog1.Color
        End If
    End Sub

    Private Sub btColorLine_Click(sender As Object, e As EventArgs) Handles btColorLine.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            btColorLine.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btColorOutline_Click(sender As Object, e As EventArgs) Handles btColorOutline.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            btColorOutline.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btColorfillPoly_Click(sender As Object, e As EventArgs) Handles btColorfillPoly.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            btColorfillPoly.BackColor = ColorDialog1.Color
        End If
    End Sub
    Private Sub btTranCol_Click(sender As Object, e As EventArgs) Handles btTranCol.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            btTranCol.BackColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Keeps the hatch style combo enabled only while hatching is on; SestavPropTab still writes
    ''' its selection when it is disabled.
    ''' </summary>
    Private Sub chbHatch_CheckedChanged(sender As Object, e As EventArgs) Handles chbHatch.CheckedChanged
        If chbHatch.Checked Then
            cbFillHatchStyle.Enabled = True
        Else
            cbFillHatchStyle.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes the dialog without writing dtOutLyrProp.
    ''' </summary>
    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The table is built before DialogResult is set, so dtOutLyrProp already holds the edited
    ''' values when the dialog returns OK. For an unknown or missing layer type it becomes Nothing.
    ''' </summary>
    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        dtOutLyrProp = SestavPropTab()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the output table with string Parameter and Value columns, one row per editable
    ''' setting of the current layer type, using the parameter names the constructor reads. List
    ''' parameters and layername, layerhandle and layertype are not written. Numbers and Booleans
    ''' are stored as text, for example a symbol size of 12 or True, which the constructor can
    ''' convert back.
    ''' </summary>
    Private Function SestavPropTab() As DataTable
        Dim dt As New DataTable
        Dim dcName As DataColumn
        dcName = New DataColumn
        dcName.ColumnName = "Parameter"
        dcName.DataType = System.Type.GetType("System.String")
        dt.Columns.Add(dcName)
        dcName = New DataColumn
        dcName.ColumnName = "Value"
        dcName.DataType = System.Type.GetType("System.String")
        dt.Columns.Add(dcName)

        Dim sParameter As String = ""
        Dim sValue As String = ""
        Dim sColor As String = "000000"
        Dim iFilltrans As String = "10"
        Dim drow As DataRow

        Select Case sLayerType
            Case "point"
                'label field
                drow = dt.NewRow()
                ' drow(0) and drow(1) address the Parameter and Value columns by position.
                drow(0) = "labelfield"
                If IsNothing(cbLabelPoint.SelectedItem) Then
                    drow(1) = ""
                Else
                    ' An empty selection is written as an empty string; choosing the "<None>"
                    ' entry writes that text itself.
                    drow(1) = cbLabelPoint.SelectedItem
                End If
                dt.Rows.Add(drow)
                'symbol
                drow = dt.NewRow()
                drow(0) = "symbol"
                If IsNothing(cbSymbol.SelectedItem) Then
                    drow(1) = ""
                Else
                    drow(1) = cbSymbol.SelectedItem
                End If
                dt.Rows.Add(drow)
                'color
                Dim iColor As Integer
                Dim clrColor As System.Drawing.Color
                iColor = ColorTranslator.ToOle(btColorPoint.BackColor)
                clrColor = btColorPoint.BackColor
                drow = dt.NewRow()
                drow(0) = "color"
                ' The row text is the button color's A, R, G and B bytes joined by commas, the
                ' form the constructor parses; opaque red becomes 255,255,0,0.
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'colorfill
                iColor = ColorTranslator.ToOle(btColorfillPoint.BackColor)
                clrColor = btColorfillPoint.BackColor
                drow = dt.NewRow()
                drow(0) = "colorfill"
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'symbolsize
                drow = dt.NewRow()
                drow(0) = "symbolsize"
                ' The decimal up-down value is stored as text, for example 8.
                drow(1) = nupSymSize.Value
                dt.Rows.Add(drow)

                'Font name
                drow = dt.NewRow()
                drow(0) = "fontname"
                drow(1) = btPointLabel.Font.Name
                dt.Rows.Add(drow)
                'Font size
                drow = dt.NewRow()
                drow(0) = "fontsize"
                ' The Single point size is written as text, and the constructor reads it back into
                ' iFontSize.
                drow(1) = btPointLabel.Font.Size
                dt.Rows.Add(drow)
                'Font bold
                drow = dt.NewRow()
                drow(0) = "fontbold"
                ' Style flags are written as True or False, the strings Boolean.TryParse in the
                ' constructor accepts.
                drow(1) = btPointLabel.Font.Bold
                dt.Rows.Add(drow)
                'Font italic
                drow = dt.NewRow()
                drow(0) = "fontitalic"
                drow(1) = btPointLabel.Font.Italic
                dt.Rows.Add(drow)
                'Font underline
                drow = dt.NewRow()
                drow(0) = "fontunderline"
                drow(1) = btPointLabel.Font.Underline
                dt.Rows.Add(drow)
                'Font strikeout
                drow = dt.NewRow()
                drow(0) = "fontstrikeout"
                drow(1) = btPointLabel.Font.Strikeout
                dt.Rows.Add(drow)
                'fontcolor
                iColor = ColorTranslator.ToOle(btPointLabel.ForeColor)
                clrColor = btPointLabel.ForeColor
                drow = dt.NewRow()
                drow(0) = "fontcolor"
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'label frame
                drow = dt.NewRow()
                drow(0) = "labelframe"
                ' Written as True or False for the constructor's TryParse.
                drow(1) = chbLabelFrame.Checked.ToString
                dt.Rows.Add(drow)
                'Point rainbow
                drow = dt.NewRow()
                drow(0) = "pntrainbow"
                If IsNothing(cbLorralinRainbow.SelectedItem) Then
                    drow(1) = ""
                Else
                    drow(1) = cbLorralinRainbow.SelectedItem
                End If
                dt.Rows.Add(drow)
                'Pntfieldrain
                drow = dt.NewRow()
                drow(0) = "pntfieldrain"
                ' The field up-down value is stored as text for pntfieldrain.
                drow(1) = nudLorralinFieldRain.Value
                dt.Rows.Add(drow)
            Case "line"
                'label line
                drow = dt.NewRow()
                drow(0) = "labelfield"
                If IsNothing(cbLabelLine.SelectedItem) Then
                    drow(1) = ""
                Else
                    drow(1) = cbLabelLine.SelectedItem
                End If
                dt.Rows.Add(drow)
                'linestyle
                drow = dt.NewRow()
                drow(0) = "linestyle"
                If IsNothing(cbLineStyleLine.SelectedItem) Then
                    drow(1) = ""
                Else
                    drow(1) = cbLineStyleLine.SelectedItem
                End If
                dt.Rows.Add(drow)
                'color
                Dim iColor As Integer
                Dim clrColor As System.Drawing.Color
                iColor = ColorTranslator.ToOle(btColorLine.BackColor)
                clrColor = btColorLine.BackColor
                drow = dt.NewRow()
                drow(0) = "color"
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'linewidth
                drow = dt.NewRow()
                drow(0) = "linewidth"
                drow(1) = nupLineWidthLine.Value
                dt.Rows.Add(drow)
            Case "polygon"
                'label polygon
                drow = dt.NewRow()
                drow(0) = "labelfield"
                If IsNothing(cbLabelPoly.SelectedItem) Then
                    drow(1) = ""
                Else
                    drow(1) = cbLabelPoly.SelectedItem
                End If
                dt.Rows.Add(drow)
                'line of polygon
                'linestyle
                drow = dt.NewRow()
                drow(0) = "linestyle"
                If IsNothing(cbLineStylePoly.SelectedItem) Then
                    drow(1) = ""
                Else
                    drow(1) = cbLineStylePoly.SelectedItem
                End If
                dt.Rows.Add(drow)
                'color
                Dim iColor As Integer
                Dim clrColor As System.Drawing.Color
                iColor = ColorTranslator.ToOle(btColorOutline.BackColor)
                clrColor = btColorOutline.BackColor
                drow = dt.NewRow()
                drow(0) = "color"
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'linewidth
                drow = dt.NewRow()
                drow(0) = "linewidth"
                drow(1) = nupLineWidthPoly.Value
                dt.Rows.Add(drow)
                'filltype
                drow = dt.NewRow()
                drow(0) = "filltype"
                ' The checkbox maps back to ftHatch or ftStandard, the values Load compares
                ' against.
                If chbHatch.Checked Then
                    drow(1) = "ftHatch"
                Else
                    drow(1) = "ftStandard"
                End If
                dt.Rows.Add(drow)
                'fillhatchstyle
                drow = dt.NewRow()
                drow(0) = "fillhatchstyle"
                If IsNothing(cbFillHatchStyle.SelectedItem) Then
                    drow(1) = ""
                Else
                    drow(1) = cbFillHatchStyle.SelectedItem
                End If
                dt.Rows.Add(drow)
                'colorfill
                iColor = ColorTranslator.ToOle(btColorfillPoly.BackColor)
                clrColor = btColorfillPoly.BackColor
                drow = dt.NewRow()
                drow(0) = "colorfill"
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'filltransparency
                drow = dt.NewRow()
                drow(0) = "filltransparency"
                ' The integer percentage is written unscaled, matching how the constructor reads
                ' it.
                drow(1) = nupFilltransparency.Value
                dt.Rows.Add(drow)
            Case "image"
                'brightness
                drow = dt.NewRow()
                drow(0) = "brightness"
                drow(1) = nudBright.Value
                dt.Rows.Add(drow)
                'contrast
                drow = dt.NewRow()
                drow(0) = "contrast"
                drow(1) = nudContr.Value
                dt.Rows.Add(drow)
                'gamma
                drow = dt.NewRow()
                drow(0) = "gamma"
                drow(1) = nudGamma.Value
                dt.Rows.Add(drow)
                'hue
                drow = dt.NewRow()
                drow(0) = "hue"
                drow(1) = nudHue.Value
                dt.Rows.Add(drow)
                'saturation
                drow = dt.NewRow()
                drow(0) = "saturation"
                drow(1) = nudSatur.Value
                dt.Rows.Add(drow)
                'use transparency color
                drow = dt.NewRow()
                drow(0) = "use_transparency_color"
                ' Literal True and False strings, which the direct Boolean conversion in the
                ' constructor accepts.
                If chbTranColor.Checked Then
                    drow(1) = "True"
                Else
                    drow(1) = "False"
                End If
                dt.Rows.Add(drow)
                'transparency color
                Dim iColor As Integer
                Dim clrColor As System.Drawing.Color
                iColor = ColorTranslator.ToOle(btTranCol.BackColor)
                clrColor = btTranCol.BackColor
                drow = dt.NewRow()
                drow(0) = "transparency_color"
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'filltransparency
                drow = dt.NewRow()
                drow(0) = "filltransparency"
                ' The percentage is turned back into a fraction, so 35 gives 0.35, the inverse of
                ' the scaling in Load.
                drow(1) = nudImageTransp.Value / 100
                dt.Rows.Add(drow)
            Case "grid"
                'Predefined_color_scheme
                drow = dt.NewRow()
                drow(0) = "predefined_color_scheme"
                ' The selected scheme name is written as is.
                drow(1) = cbPreColScheme.SelectedItem
                dt.Rows.Add(drow)
                'filltransparency
                drow = dt.NewRow()
                drow(0) = "filltransparency"
                ' Grid transparency is scaled back the same way, so 50 gives 0.5.
                drow(1) = nudGridTransp.Value / 100
                dt.Rows.Add(drow)
            Case "wms"
                'brightness
                drow = dt.NewRow()
                drow(0) = "brightness"
                drow(1) = nudBright.Value
                dt.Rows.Add(drow)
                'contrast
                drow = dt.NewRow()
                drow(0) = "contrast"
                drow(1) = nudContr.Value
                dt.Rows.Add(drow)
                'gamma
                drow = dt.NewRow()
                drow(0) = "gamma"
                drow(1) = nudGamma.Value
                dt.Rows.Add(drow)
                'hue
                drow = dt.NewRow()
                drow(0) = "hue"
                drow(1) = nudHue.Value
                dt.Rows.Add(drow)
                'saturation
                drow = dt.NewRow()
                drow(0) = "saturation"
                drow(1) = nudSatur.Value
                dt.Rows.Add(drow)
                'use transparency color
                drow = dt.NewRow()
                drow(0) = "use_transparency_color"
                If chbTranColor.Checked Then
                    drow(1) = "True"
                Else
                    drow(1) = "False"
                End If
                dt.Rows.Add(drow)
                'transparency color
                Dim iColor As Integer
                Dim clrColor As System.Drawing.Color
                iColor = ColorTranslator.ToOle(btTranCol.BackColor)
                clrColor = btTranCol.BackColor
                drow = dt.NewRow()
                drow(0) = "transparency_color"
                drow(1) = clrColor.A & "," & clrColor.R & "," & clrColor.G & "," & clrColor.B
                dt.Rows.Add(drow)
                'filltransparency
                drow = dt.NewRow()
                drow(0) = "filltransparency"
                ' Wms always writes the fixed value -999 here, not a value from the disabled
                ' control.
                drow(1) = -999
                dt.Rows.Add(drow)
            Case Else
                ' For an unknown type, including the Nothing left when the dialog was opened
                ' without input, no table is returned.
                Return Nothing
        End Select

        Return dt
    End Function


End Class
