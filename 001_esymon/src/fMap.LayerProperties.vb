' Opens a property dialog for the layer selected in the legend and applies the settings it returns
' to the map. The handler takes the layer handle from the selected legend row and asks AxMap1 for
' the layer object. It tries the object as a shapefile, then as an image, then as a WMS layer. For
' each kind it builds the input table with SestavPropTab, shows fLayerProp, and on OK reads each
' setting back from dtOutLyrProp by its "Parameter" name. The map window stays locked while
' changes are made and is redrawn at the end, so the user sees one repaint.
Option Explicit On
Imports System.Windows.Forms.ListViewItem
Imports MapWinGIS
Imports System.IO
Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects exactly one selected legend row. SelectedItems(0) is read here and again later to
    ''' write the label count and the color-scheme name back into the same row, so the selection
    ''' must not change while the dialog is open.
    ''' </summary>
    Private Sub cmiLyrProp_Click(sender As System.Object, e As System.EventArgs) Handles cmiLyrProp.Click
        ' Sub-item 2 holds the layer handle as text, and VB converts it to Integer implicitly.
        ' Every later AxMap1 call (GetObject, LayerFilename, Image, LayerPosition, RemoveLayer)
        ' uses this handle, not a position.
        Dim iLayer As Integer = lvLegend.SelectedItems(0).SubItems(2).Text

        Dim shpLayer As Shapefile
        Dim imgLayer As MapWinGIS.Image
        ' GetObject returns the layer as a late-bound object. The TryCast chain below picks the
        ' branch, and the order is shapefile, then image, then WMS. A layer of any other kind
        ' opens no dialog, but the map is still unlocked and redrawn.
        Dim objLayer = AxMap1.GetObject(iLayer)

        Dim dtLayerProp As DataTable

        'Check if Layer is an Shapefile
        shpLayer = TryCast(objLayer, Shapefile)
        ' Locking the map defers repainting until all property changes are applied. Every exit
        ' path must unlock it again, which the Finally block below does.
        AxMap1.LockWindow(tkLockMode.lmLock)
        Try
        If shpLayer IsNot Nothing Then
            Dim strShpTypeDesc As String = ""
            ' Select Case True runs the first case whose expression is True. The plain, M and Z
            ' variants of each geometry fold into one of three kinds.
            Select Case True
                Case shpLayer.ShapefileType = ShpfileType.SHP_POINT Or shpLayer.ShapefileType = ShpfileType.SHP_POINTM Or shpLayer.ShapefileType = ShpfileType.SHP_POINTZ
                    strShpTypeDesc = "point"
                Case shpLayer.ShapefileType = ShpfileType.SHP_POLYLINE Or shpLayer.ShapefileType = ShpfileType.SHP_POLYLINEM Or shpLayer.ShapefileType = ShpfileType.SHP_POLYLINEZ
                    strShpTypeDesc = "line"
                Case shpLayer.ShapefileType = ShpfileType.SHP_POLYGON Or shpLayer.ShapefileType = ShpfileType.SHP_POLYGONM Or shpLayer.ShapefileType = ShpfileType.SHP_POLYGONZ
                    strShpTypeDesc = "polygon"
            End Select
            ' Any other shapefile type gets no description, such as multipoint or a null shape
            ' type. It shows a message and leaves. Exit Sub inside the Try still runs the Finally
            ' unlock, but it skips the Redraw after End Try.
            If strShpTypeDesc = "" Then
                MsgBox(LocRM.GetString("sMsg5_fMap"), vbExclamation, LocRM.GetString("sLbl1_fLayerProp"))
                Exit Sub
            End If

            Dim aValue() As String
            Dim Colr As Color
            Dim ColrInBytes() As Byte

            dtLayerProp = New DataTable
            dtLayerProp = SestavPropTab(iLayer)

            ' The dialog receives dtLayerProp, but every value applied after OK is read from
            ' dtOutLyrProp, which is declared outside this method. Each Select(...)(0) below
            ' expects exactly one row per parameter name to be present, because indexing an empty
            ' result throws.
            Dim fLayerProp As New fLayerProp(dtLayerProp)
            If fLayerProp.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Repeats the geometry classification from above, so the point, line and polygon
                ' branches here line up with the same ShapefileType values.
                Select Case True
                    Case shpLayer.ShapefileType = ShpfileType.SHP_POINT Or shpLayer.ShapefileType = ShpfileType.SHP_POINTM Or shpLayer.ShapefileType = ShpfileType.SHP_POINTZ
                        Dim drawOptions As ShapeDrawingOptions = shpLayer.DefaultDrawingOptions
                        ' In all three geometry branches, an empty 'labelfield' leaves the
                        ' existing labels untouched. "<None>" clears them and sets the legend
                        ' label count to 0. Any other value is a field name to label by.
                        Dim shActParame = dtOutLyrProp.Select("Parameter = 'labelfield'")

                        'Label Properties 
                        If shActParame(0).Item("Value") <> "" Then
                            ' StartEditingShapes is paired with StopEditingShapes at the end of
                            ' this block. Labels are cleared and regenerated between the two
                            ' calls.
                            shpLayer.StartEditingShapes(True)
                            shpLayer.Labels.Clear()
                            ' Sub-item 3 of the legend row shows the label count. It is reset to 0
                            ' first, so it stays 0 when "<None>" is chosen.
                            lvLegend.SelectedItems(0).SubItems(3).Text = 0

                            ' In the point branch only, categories are cleared here, together with
                            ' the labels. The unique-values classification further down then adds
                            ' its categories to an empty list.
                            shpLayer.Categories.Clear()
                            If shActParame(0).Item("Value") <> "<None>" Then
                                ' The field name is wrapped in square brackets to form a label
                                ' expression, for example "name" becomes "[name]". Generate
                                ' returns the number of labels created, and that number is written
                                ' into the legend row. Point labels are placed at the centroid.
                                lvLegend.SelectedItems(0).SubItems(3).Text = shpLayer.Labels.Generate("[" & shActParame(0).Item("Value") & "]", tkLabelPositioning.lpCentroid, False)
                                shActParame = dtOutLyrProp.Select("Parameter = 'fontname'")
                                shpLayer.Labels.FontName = shActParame(0).Item("Value")
                                shActParame = dtOutLyrProp.Select("Parameter = 'fontsize'")
                                shpLayer.Labels.FontSize = shActParame(0).Item("Value")

                                shActParame = dtOutLyrProp.Select("Parameter = 'fontbold'")
                                Dim isBold As Boolean
                                ' TryParse leaves isBold False when the stored text is not "True"
                                ' or "False" (case is ignored). A missing or malformed flag
                                ' therefore turns the style off rather than throwing. The same
                                ' holds for italic, underline, strikeout and frame below.
                                Boolean.TryParse(shActParame(0).Item("Value"), isBold)
                                shpLayer.Labels.FontBold = isBold

                                shActParame = dtOutLyrProp.Select("Parameter = 'fontitalic'")
                                Dim isItalic As Boolean
                                Boolean.TryParse(shActParame(0).Item("Value"), isItalic)
                                shpLayer.Labels.FontItalic = isItalic

                                shActParame = dtOutLyrProp.Select("Parameter = 'fontunderline'")
                                Dim isUnderline As Boolean
                                Boolean.TryParse(shActParame(0).Item("Value"), isUnderline)
                                shpLayer.Labels.FontUnderline = isUnderline

                                shActParame = dtOutLyrProp.Select("Parameter = 'fontstrikeout'")
                                Dim isStrikeOut As Boolean
                                Boolean.TryParse(shActParame(0).Item("Value"), isStrikeOut)
                                shpLayer.Labels.FontStrikeOut = isStrikeOut

                                shActParame = dtOutLyrProp.Select("Parameter = 'labelframe'")
                                Dim vFrame As Boolean
                                Boolean.TryParse(shActParame(0).Item("Value"), vFrame)
                                shpLayer.Labels.FrameVisible = vFrame

                                shActParame = dtOutLyrProp.Select("Parameter = 'fontcolor'")
                                ' Colors are stored as four comma-separated numbers with alpha
                                ' first. FromArgb converts each string part to Integer, and each
                                ' must be in 0 to 255.
                                aValue = shActParame(0).Item("Value").ToString.Split(",")
                                ' With bFixColors set, parts 1 and 3 trade places, so red and blue
                                ' are swapped. For example, "255,10,20,30" gives A=255 R=10 G=20
                                ' B=30 normally, and A=255 R=30 G=20 B=10 with the flag.
                                If bFixColors Then
                                    Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                                Else
                                    Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                                End If
                                ' ToArgb gives a signed Int32. Going through its four bytes and
                                ' back with ToUInt32 reinterprets the same bits as unsigned
                                ' without an overflow. For example, 0xFF0A141E (-16116706) becomes
                                ' 4278850590. The same conversion is used for every color property
                                ' in this method.
                                ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                                shpLayer.Labels.FontColor = BitConverter.ToUInt32(ColrInBytes, 0)
                            End If
                            ' These settings are applied whether labels were generated or only
                            ' cleared, before StopEditingShapes closes the edit session opened
                            ' above.
                            shpLayer.Labels.TextRenderingHint = tkTextRenderingHint.SystemDefault
                            shpLayer.Labels.Synchronized = True
                            shpLayer.StopEditingShapes(True, True)
                        End If

                        ' Line color and fill color of the points are applied on every OK,
                        ' independent of the label settings.
                        shActParame = dtOutLyrProp.Select("Parameter = 'color'")
                        aValue = shActParame(0).Item("Value").ToString.Split(",")
                        If bFixColors Then
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                        Else
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                        End If
                        ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                        drawOptions.LineColor = BitConverter.ToUInt32(ColrInBytes, 0)

                        shActParame = dtOutLyrProp.Select("Parameter = 'colorfill'")
                        aValue = shActParame(0).Item("Value").ToString.Split(",")
                        If bFixColors Then
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                        Else
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                        End If
                        ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                        drawOptions.FillColor = BitConverter.ToUInt32(ColrInBytes, 0)

                        shActParame = dtOutLyrProp.Select("Parameter = 'symbol'")
                        ' An empty 'symbol' keeps the current point type and shape. Otherwise the
                        ' text must match a tkPointShapeType member name exactly, because
                        ' Enum.Parse is case-sensitive here and throws on an unknown name.
                        If shActParame(0).Item("Value") <> "" Then
                            drawOptions.PointType = MapWinGIS.tkPointSymbolType.ptSymbolStandard
                            Dim shpFoint As tkPointShapeType
                            shpFoint = [Enum].Parse(GetType(tkPointShapeType), shActParame(0).Item("Value"))
                            drawOptions.PointShape = shpFoint
                        End If
                        shActParame = dtOutLyrProp.Select("Parameter = 'symbolsize'")
                        ' The symbol size is converted implicitly from the stored string, so it
                        ' must be numeric.
                        drawOptions.PointSize = shActParame(0).Item("Value")


                        'Unique values
                        shActParame = dtOutLyrProp.Select("Parameter = 'pntfieldrain'")
                        ' The field index is read before the rainbow check, so this row must hold
                        ' an integer whenever a point layer is confirmed, even if no
                        ' classification is requested.
                        Dim intFieldIdx As Integer = shActParame(0).Item("Value")

                        shActParame = dtOutLyrProp.Select("Parameter = 'pntrainbow'")

                        'RAINBOW - pntrainbow
                        If shActParame(0).Item("Value") <> "" Then

                            Dim pUtil As New Utils
                            Dim pColSch As New ColorScheme

                            ' Only "rainbow" (compared in lower case) selects the plain Rainbow
                            ' scheme. Any other non-empty value, such as "reversed", selects
                            ' ReversedRainbow. Both branches build the same classification.
                            If shActParame(0).Item("Value").ToString.ToLower = "rainbow" Then
                                pColSch.SetColors4(PredefinedColorScheme.Rainbow)
                                ' Builds up to 10 unique-value categories on the chosen field,
                                ' bounded by the field's minimum and maximum in the attribute
                                ' table.
                                shpLayer.Categories.AddRange(intFieldIdx, tkClassificationType.ctUniqueValues, 10, shpLayer.Table.MinValue(intFieldIdx), shpLayer.Table.MaxValue(intFieldIdx))
                            Else
                                pColSch.SetColors4(PredefinedColorScheme.ReversedRainbow)
                                shpLayer.Categories.AddRange(intFieldIdx, tkClassificationType.ctUniqueValues, 10, shpLayer.Table.MinValue(intFieldIdx), shpLayer.Table.MaxValue(intFieldIdx))
                            End If

                            ' The color scheme is spread over the categories as a gradient.
                            ' ApplyExpressions then assigns each shape to its category, and
                            ' without it the new categories would not affect drawing.
                            shpLayer.Categories.ApplyColorScheme(tkColorSchemeType.ctSchemeGraduated, pColSch)
                            shpLayer.Categories.ApplyExpressions()
                        End If

                        'POLYLINE
                    Case shpLayer.ShapefileType = ShpfileType.SHP_POLYLINE Or shpLayer.ShapefileType = ShpfileType.SHP_POLYLINEM Or shpLayer.ShapefileType = ShpfileType.SHP_POLYLINEZ
                        Dim drawOptions As ShapeDrawingOptions = shpLayer.DefaultDrawingOptions
                        Dim shActParame = dtOutLyrProp.Select("Parameter = 'labelfield'")

                        'Label Properties
                        If shActParame(0).Item("Value") <> "" Then
                            shpLayer.StartEditingShapes(True)
                            shpLayer.Labels.Clear()
                            lvLegend.SelectedItems(0).SubItems(3).Text = 0
                            If shActParame(0).Item("Value") <> "<None>" Then
                                ' Line labels are placed at the middle segment instead of the
                                ' centroid. Unlike the point branch, no font settings are applied,
                                ' and categories are left as they are.
                                lvLegend.SelectedItems(0).SubItems(3).Text = shpLayer.Labels.Generate("[" & shActParame(0).Item("Value") & "]", tkLabelPositioning.lpMiddleSegment, False)
                            End If
                            shpLayer.Labels.TextRenderingHint = tkTextRenderingHint.SystemDefault
                            shpLayer.Labels.Synchronized = True
                            shpLayer.StopEditingShapes(True, True)
                        End If

                        shActParame = dtOutLyrProp.Select("Parameter = 'color'")
                        aValue = shActParame(0).Item("Value").ToString().Split(",")
                        If bFixColors Then
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                        Else
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                        End If

                        ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                        drawOptions.LineColor = BitConverter.ToUInt32(ColrInBytes, 0)

                        shActParame = dtOutLyrProp.Select("Parameter = 'linestyle'")
                        ' An empty 'linestyle' keeps the current stipple. Otherwise the text must
                        ' be a tkDashStyle member name for Enum.Parse.
                        If shActParame(0).Item("Value") <> "" Then
                            Dim ShpDash As tkDashStyle
                            ShpDash = [Enum].Parse(GetType(tkDashStyle), shActParame(0).Item("Value"))
                            drawOptions.LineStipple = ShpDash
                        End If
                        shActParame = dtOutLyrProp.Select("Parameter = 'linewidth'")
                        ' Line width is converted implicitly from the stored string.
                        drawOptions.LineWidth = shActParame(0).Item("Value")

                        'POLYGON
                    Case shpLayer.ShapefileType = ShpfileType.SHP_POLYGON Or shpLayer.ShapefileType = ShpfileType.SHP_POLYGONM Or shpLayer.ShapefileType = ShpfileType.SHP_POLYGONZ
                        Dim drawOptions As ShapeDrawingOptions = shpLayer.DefaultDrawingOptions
                        Dim shActParame = dtOutLyrProp.Select("Parameter = 'labelfield'")

                        'Label Properties
                        If shActParame(0).Item("Value") <> "" Then
                            shpLayer.StartEditingShapes(True)
                            shpLayer.Labels.Clear()
                            lvLegend.SelectedItems(0).SubItems(3).Text = 0
                            If shActParame(0).Item("Value") <> "<None>" Then
                                ' Polygon labels use the centroid like points, but again without
                                ' font settings.
                                lvLegend.SelectedItems(0).SubItems(3).Text = shpLayer.Labels.Generate("[" & shActParame(0).Item("Value") & "]", tkLabelPositioning.lpCentroid, False)
                            End If
                            shpLayer.Labels.TextRenderingHint = tkTextRenderingHint.SystemDefault
                            shpLayer.Labels.Synchronized = True
                            shpLayer.StopEditingShapes(True, True)
                        End If

                        shActParame = dtOutLyrProp.Select("Parameter = 'color'")
                        aValue = shActParame(0).Item("Value").ToString.Split(",")
                        If bFixColors Then
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                        Else
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                        End If

                        ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                        drawOptions.LineColor = BitConverter.ToUInt32(ColrInBytes, 0)

                        shActParame = dtOutLyrProp.Select("Parameter = 'linestyle'")
                        If shActParame(0).Item("Value") <> "" Then
                            Dim ShpDash As tkDashStyle
                            ShpDash = [Enum].Parse(GetType(tkDashStyle), shActParame(0).Item("Value"))
                            drawOptions.LineStipple = ShpDash
                        End If
                        shActParame = dtOutLyrProp.Select("Parameter = 'linewidth'")
                        drawOptions.LineWidth = shActParame(0).Item("Value")

                        shActParame = dtOutLyrProp.Select("Parameter = 'filltype'")
                        ' Only the exact text "ftHatch" enables hatching. Every other value,
                        ' including an empty one, resets the fill to standard.
                        If shActParame(0).Item("Value") = "ftHatch" Then
                            drawOptions.FillType = MapWinGIS.tkFillType.ftHatch

                            shActParame = dtOutLyrProp.Select("Parameter = 'fillhatchstyle'")
                            ' The hatch style is parsed only in hatch mode. An empty style keeps
                            ' the one already on the drawing options.
                            If shActParame(0).Item("Value") <> "" Then
                                Dim ShpHatch As tkGDIPlusHatchStyle
                                ShpHatch = [Enum].Parse(GetType(tkGDIPlusHatchStyle), shActParame(0).Item("Value"))
                                drawOptions.FillHatchStyle = ShpHatch
                            End If
                        Else
                            drawOptions.FillType = MapWinGIS.tkFillType.ftStandard
                        End If
                        shActParame = dtOutLyrProp.Select("Parameter = 'colorfill'")
                        aValue = shActParame(0).Item("Value").ToString.Split(",")
                        If bFixColors Then
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                        Else
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                        End If

                        ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                        drawOptions.FillColor = BitConverter.ToUInt32(ColrInBytes, 0)

                        shActParame = dtOutLyrProp.Select("Parameter = 'filltransparency'")
                        ' The fill transparency is converted implicitly from the stored string.
                        ' The same parameter name is reused below for image and grid transparency.
                        drawOptions.FillTransparency = shActParame(0).Item("Value")

                End Select
            End If
        Else
            'Check if Layer is an Image
            imgLayer = TryCast(objLayer, MapWinGIS.Image)
            If imgLayer IsNot Nothing Then

                Dim aValue() As String
                Dim Colr As Color
                Dim ColrInBytes() As Byte
                dtLayerProp = New DataTable

                dtLayerProp = SestavPropTab(iLayer)

                Dim fLayerProp As New fLayerProp(dtLayerProp)
                If fLayerProp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' A grid-proxy image cannot be recolored in place. The grid is reopened, the
                    ' old layer is removed, and a new proxy image built with the chosen scheme is
                    ' added in its place.
                    If imgLayer.IsGridProxy Then
                        ' Handle image obtained from grid proxy
                        Dim grid As New MapWinGIS.Grid()
                        Dim gridFilename As String = AxMap1.LayerFilename(iLayer)
                        Dim geoprojection As New GeoProjection()
                        ' The projection is read from the .prj file next to the layer file. For
                        ' example, a layer file "dem.tif" gives "dem.prj" in the same folder.
                        geoprojection.ReadFromFile(Path.Combine(Path.GetDirectoryName(gridFilename), Path.GetFileNameWithoutExtension(gridFilename) & ".prj"))

                        Dim imgGrid As MapWinGIS.Image = AxMap1.Image(iLayer)
                        ' OpenAsGrid is called before the inner Try. The Finally at the end closes
                        ' this grid whether or not the proxy is built.
                        grid = imgGrid.OpenAsGrid()
                        Try

                        ' The legend position is saved before RemoveLayer, because the handle is
                        ' no longer valid once the layer is removed. The position is then used to
                        ' move the new layer back into place.
                        Dim layerPosition As Integer = AxMap1.LayerPosition(iLayer)
                        AxMap1.RemoveLayer(iLayer)

                        Dim shActParame = dtOutLyrProp.Select("Parameter = 'predefined_color_scheme'")
                        ' The stored value must be a PredefinedColorScheme member name. The parsed
                        ' value is also written to the legend row and passed on to the scale
                        ' strips below.
                        Dim scheme As PredefinedColorScheme = [Enum].Parse(GetType(PredefinedColorScheme), shActParame(0).Item("Value"))
                        ' Builds a unique-values color scheme from the grid's data with the chosen
                        ' predefined colors. It is then switched to gradient coloring before the
                        ' image is generated from it.
                        Dim gridColorScheme As MapWinGIS.GridColorScheme = grid.GenerateColorScheme(tkGridSchemeGeneration.gsgUniqueValues, scheme)
                        gridColorScheme.ApplyColoringType(ColoringType.Gradient)

                        Dim proxy As New MapWinGIS.Image
                        ' CreateImageProxy renders the grid into an image with the scheme. A
                        ' Nothing result takes the error branch below.
                        proxy = grid.CreateImageProxy(gridColorScheme)


                        Dim [global] As New Utils()
                        If proxy IsNot Nothing Then
                            shActParame = dtOutLyrProp.Select("Parameter = 'filltransparency'")
                            proxy.TransparencyPercent = shActParame(0).Item("Value")
                            proxy.GeoProjection = geoprojection
                            ' The transparency, projection and rendering mode are set on the proxy
                            ' before AddLayer, so the new layer is drawn with them from the start.
                            proxy.AllowGridRendering = tkGridRendering.grForGridsOnly
                            ' AddLayer places the proxy at the top and returns a new handle.
                            ' MoveLayer then needs the handle's current position as its source.
                            Dim layerHandle As Integer = AxMap1.AddLayer(proxy, True)
                            'Move the grid to it's original position in the legend
                            AxMap1.MoveLayer(AxMap1.LayerPosition(layerHandle), layerPosition)

                            ' Sub-item 5 holds the color-scheme name. A non-empty value is what
                            ' marks a legend row as a grid layer in the loop below.
                            lvLegend.SelectedItems(0).SubItems(5).Text = scheme.ToString
                            ' Scale-strip PictureBoxes carry a string array in Tag: a file path,
                            ' two numbers and one more string. The file name with "scale" replaced
                            ' by "proxy" must equal the layer file name, for example
                            ' "dem_scale.png" matches the layer file "dem_proxy.tif".
                            For Each ctrl As PictureBox In Me.Controls.OfType(Of PictureBox)()
                                If ctrl.Name.Contains("scale") Then
                                    If Not IsNothing(ctrl.Tag) Then
                                        If Path.GetFileNameWithoutExtension(ctrl.Tag(0)).Replace("scale", "proxy") = Path.GetFileNameWithoutExtension(gridFilename) Then
                                            ' If the scale strip belongs to this layer
                                            Dim att() As String = CType(ctrl.Tag, String())
                                            ' The strip is redrawn with the new scheme. The two
                                            ' middle Tag values are converted with CDbl, so they
                                            ' must be numeric.
                                            AddScale(att(0), CDbl(att(1)), CDbl(att(2)), att(3), scheme, ctrl)
                                        End If
                                    End If
                                End If
                            Next
                            ' Collects, in legend order, the names (sub-item 1) of rows whose
                            ' sub-item 5 is set. Rows with five or fewer sub-items are not
                            ' counted.
                            Dim ids As New List(Of String)
                            For Each item As Windows.Forms.ListViewItem In lvLegend.Items
                                If item.SubItems.Count > 5 Then
                                    If IsNothing(item.SubItems(5).Text) OrElse item.SubItems(5).Text = "" Then
                                        Continue For
                                    Else
                                        ids.Add(item.SubItems(1).Text) 'layer name
                                    End If
                                End If
                            Next

                            ' Walks the names backwards and brings each matching strip to the
                            ' front, so the last strip raised belongs to the first legend row. For
                            ' example, with ids A, B, C the strips are raised in the order C, B,
                            ' A, and A's strip ends on top.
                            For kk As Integer = ids.Count - 1 To 0 Step -1
                                For Each ctrl As PictureBox In Me.Controls.OfType(Of PictureBox)()
                                    If ctrl.Name.Contains("scale") Then
                                        If Not IsNothing(ctrl.Tag) Then
                                            If Path.GetFileNameWithoutExtension(ctrl.Tag(0)).Replace("scale", "proxy") = ids(kk) Then
                                                ctrl.BringToFront()
                                                ' Only the first matching strip is raised for each
                                                ' name.
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                        Else
                            ' ErrorMsgFromObject reports the error recorded on the grid object.
                            MessageBox.Show("Failed to create image representation for the grid: " & [global].ErrorMsgFromObject(grid))
                        End If
                        Finally
                        grid.Close()
                        End Try

                    Else
                        ' Handle image obtained from imgLayer
                        Dim shActParame = dtOutLyrProp.Select("Parameter = 'brightness'")
                        ' Brightness, contrast, gamma, hue and saturation are converted implicitly
                        ' from their stored strings, so each row must hold a number.
                        imgLayer.Brightness = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'contrast'")
                        imgLayer.Contrast = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'gamma'")
                        imgLayer.Gamma = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'hue'")
                        imgLayer.Hue = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'saturation'")
                        imgLayer.Saturation = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'use_transparency_color'")
                        ' Converted implicitly from the stored text, which must read as a Boolean,
                        ' such as "True" or "False".
                        imgLayer.UseTransparencyColor = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'transparency_color'")
                        aValue = shActParame(0).Item("Value").ToString.Split(",")
                        If bFixColors Then
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                        Else
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                        End If
                        ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                        ' Uses the same four-part color conversion, including the bFixColors
                        ' red/blue swap, as the shapefile colors.
                        imgLayer.TransparencyColor = BitConverter.ToUInt32(ColrInBytes, 0)
                        shActParame = dtOutLyrProp.Select("Parameter = 'filltransparency'")
                        ' Unlike the WMS branch below, the image branch also applies
                        ' 'filltransparency'.
                        imgLayer.TransparencyPercent = shActParame(0).Item("Value")
                    End If
                End If
            Else
                Dim lLayer As WmsLayer
                'Check if Layer is a WMS layer
                lLayer = TryCast(objLayer, WmsLayer)
                ' A WMS layer takes the same image adjustments as a plain image. The target
                ' properties are UseTransparentColor and TransparentColor, and transparency
                ' percent is not set here.
                If Not IsNothing(lLayer) Then

                    Dim aValue() As String
                    Dim Colr As Color
                    Dim ColrInBytes() As Byte
                    dtLayerProp = New DataTable

                    dtLayerProp = SestavPropTab(iLayer)

                    Dim fLayerProp As New fLayerProp(dtLayerProp)
                    If fLayerProp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim shActParame = dtOutLyrProp.Select("Parameter = 'brightness'")
                        ' The same implicit numeric conversions apply here as in the image branch,
                        ' so each row must hold a number.
                        lLayer.Brightness = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'contrast'")
                        lLayer.Contrast = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'gamma'")
                        lLayer.Gamma = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'hue'")
                        lLayer.Hue = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'saturation'")
                        lLayer.Saturation = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'use_transparency_color'")
                        ' The text must convert to a Boolean, the same as for
                        ' 'use_transparency_color' on plain images.
                        lLayer.UseTransparentColor = shActParame(0).Item("Value")
                        shActParame = dtOutLyrProp.Select("Parameter = 'transparency_color'")
                        aValue = shActParame(0).Item("Value").ToString.Split(",")
                        If bFixColors Then
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(3), aValue(2), aValue(1))
                        Else
                            Colr = Drawing.Color.FromArgb(aValue(0), aValue(1), aValue(2), aValue(3))
                        End If
                        ColrInBytes = BitConverter.GetBytes(Colr.ToArgb())
                        ' Uses the shared color conversion, including the bFixColors swap.
                        lLayer.TransparentColor = BitConverter.ToUInt32(ColrInBytes, 0)
                    End If
                End If
            End If
        End If
        Finally
        ' Runs on every way out of the Try, including Exit Sub and exceptions, so the map window
        ' never stays locked.
        AxMap1.LockWindow(MapWinGIS.tkLockMode.lmUnlock)
        End Try
        ' The redraw runs after the unlock so that all changes show in one repaint. It is skipped
        ' when the method leaves early or throws.
        AxMap1.Redraw()
    End Sub
End Class
