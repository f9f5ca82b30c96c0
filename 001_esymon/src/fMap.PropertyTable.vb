' Builds a two-column Parameter/Value string table that describes the styling of one map layer,
' reads a grid file onto the map as a colored image layer with an optional contour shapefile, and
' draws a vertical color-scale legend into a PictureBox at the form's right edge. All three read
' or change shared state: the AxMap1 map control, the lvLegend list, whose sub-items are position,
' name, handle, visibleatallzooms, visibleatzoom and, for grids, the color scheme, and the
' pbScaleID counter. SestavPropTab reads lvLegend.SelectedItems(0), so a legend item must be
' selected before it is called. AddNewGrid writes the legend sub-items that SestavPropTab later
' reads by index (3 and 5).
Imports esymon
Imports System.IO
Imports MapWinGIS
Imports System.Text
Imports System.Globalization.CultureInfo
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

#Region "Properties Table - Legend"

    ''' <summary>
    ''' Returns one row per setting, in a fixed order, for the layer behind iLyrHandle. Shapefiles,
    ''' images or grids, and WMS layers each get their own set of keys. Numbers, flags and colors
    ''' are all stored as strings. If the object is none of these three types, the table has its two
    ''' columns but no rows.
    ''' </summary>
    Private Function SestavPropTab(iLyrHandle As Integer) As DataTable
        ' The object is tried in turn as Shapefile, Image and WmsLayer with TryCast, and the first
        ' match decides which branch fills the table.
        Dim MyObject As Object = AxMap1.GetObject(iLyrHandle)
        Dim output As New DataTable
        Dim col As DataColumn = New DataColumn()
        col.ColumnName = "Parameter"
        col.DataType = Type.GetType("System.String")
        output.Columns.Add(col)
        col = New DataColumn()
        col.ColumnName = "Value"
        col.DataType = Type.GetType("System.String")
        output.Columns.Add(col)
        Dim MyShapeFile As Shapefile = TryCast(MyObject, Shapefile)
        If MyShapeFile IsNot Nothing Then
            Dim row As DataRow = output.NewRow()
            row(0) = "layerhandle"
            row(1) = iLyrHandle
            output.Rows.Add(row)
            row = output.NewRow()
            row(0) = "layername"
            row(1) = AxMap1.LayerName(iLyrHandle)
            output.Rows.Add(row)
            row = output.NewRow()
            row(0) = "layerlabels"
            Dim sNames As String = ""
            Dim i As Integer
            ' Joins every attribute field name with a trailing comma after each one, e.g. fields
            ' ID and NAME give "ID,NAME,".
            For i = 0 To MyShapeFile.Table.NumFields - 1
                sNames = sNames & MyShapeFile.Table.Field(i).Name & ","
            Next
            ' Drops the final comma, so "ID,NAME," becomes "ID,NAME".
            sNames = Microsoft.VisualBasic.Left(sNames, Len(sNames) - 1)
            row(1) = sNames
            output.Rows.Add(row)

            'current label field
            Dim sLblFieldName As String = MyShapeFile.Labels.Expression
            ' The label expression is stored with one enclosing character on each side, so
            ' Substring(1, Length - 2) strips both ends, e.g. "[NAME]" becomes "NAME". Expressions
            ' of two characters or fewer count as having no label field.
            If sLblFieldName.Length > 2 Then
                sLblFieldName = sLblFieldName.Substring(1, sLblFieldName.Length - 2)
            Else
                sLblFieldName = ""
            End If

            'skriti labels (bug generiran z mojimi orodij)
            If lvLegend.SelectedItems(0).SubItems(3).Text = 0 Then sLblFieldName = ""

            ' This row holds the field name after the hidden-label override above, so hidden
            ' labels report an empty field.
            row = output.NewRow()
            row(0) = "labelfield"
            row(1) = sLblFieldName
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "color"
            ' Colors are written as "A,R,G,B" decimal strings through UIToColor, the same format
            ' used by every color row in this table.
            Dim c As Color = UIToColor(MyShapeFile.DefaultDrawingOptions.LineColor)
            row(1) = c.A & "," & c.R & "," & c.G & "," & c.B
            output.Rows.Add(row)
            Dim sSymbs As String = ""
            Dim sSymb As String = ""
            ' Only the point branch overwrites this default of "10"; line and polygon layers never
            ' emit a symbolsize row.
            Dim sSymbSize As String = "10"
            Dim sSymbCols As String = ""
            Dim sSymbRain As String = ""
            ' The plain, Z and M variants of each geometry are treated alike. A shapefile of any
            ' other type gets only the common rows above.
            If MyShapeFile.ShapefileType = ShpfileType.SHP_POINT Or MyShapeFile.ShapefileType = ShpfileType.SHP_POINTZ Or MyShapeFile.ShapefileType = ShpfileType.SHP_POINTM Then
                row = output.NewRow()
                row(0) = "layertype"
                row(1) = "point"
                output.Rows.Add(row)


                ' PointSize is converted implicitly to String here.
                sSymbSize = MyShapeFile.DefaultDrawingOptions.PointSize
                row = output.NewRow()
                row(0) = "symbolsize"
                row(1) = sSymbSize
                output.Rows.Add(row)

                Dim intSymbolArray As Integer()
                ' Every name in tkPointShapeType becomes a comma-separated list of choices. The
                ' separate "symbol" row carries the current one.
                intSymbolArray = [Enum].GetValues(GetType(tkPointShapeType))
                For Each thisSymbol As Integer In intSymbolArray
                    sSymbs = sSymbs & CType(thisSymbol, tkPointShapeType).ToString & ","
                Next
                sSymbs = Microsoft.VisualBasic.Left(sSymbs, Len(sSymbs) - 1)

                row = output.NewRow()
                row(0) = "symbols"
                row(1) = sSymbs
                output.Rows.Add(row)

                sSymb = MyShapeFile.DefaultDrawingOptions.PointShape.ToString
                row = output.NewRow()
                row(0) = "symbol"
                row(1) = sSymb
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "colorfill"
                Dim cf As Color = UIToColor(MyShapeFile.DefaultDrawingOptions.FillColor)
                row(1) = cf.A & "," & cf.R & "," & cf.G & "," & cf.B
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fontname"
                row(1) = MyShapeFile.Labels.FontName
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fontsize"
                row(1) = MyShapeFile.Labels.FontSize
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fontbold"
                row(1) = MyShapeFile.Labels.FontBold.ToString
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fontitalic"
                row(1) = MyShapeFile.Labels.FontItalic.ToString
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fontunderline"
                row(1) = MyShapeFile.Labels.FontUnderline.ToString
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fontstrikeout"
                row(1) = MyShapeFile.Labels.FontStrikeOut.ToString
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fontcolor"
                Dim cL As Color = UIToColor(MyShapeFile.Labels.FontColor)
                row(1) = cL.A & "," & cL.R & "," & cL.G & "," & cL.B
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "labelframe"
                row(1) = MyShapeFile.Labels.FrameVisible.ToString
                output.Rows.Add(row)


                ' The rainbow choices are a fixed two-item list. The pntrainbow row is always
                ' empty, meaning no choice is recorded.
                sSymbCols = "Rainbow,Reversed Rainbow"
                row = output.NewRow()
                row(0) = "pntrainbows"
                row(1) = sSymbCols
                output.Rows.Add(row)

                sSymbRain = ""
                row = output.NewRow()
                row(0) = "pntrainbow"
                row(1) = sSymbRain
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "pntfieldrain"
                ' Stores the index of the last attribute field, e.g. 4 for a table with five
                ' fields.
                row(1) = MyShapeFile.Table.NumFields - 1
                output.Rows.Add(row)
            ElseIf MyShapeFile.ShapefileType = ShpfileType.SHP_POLYLINE Or MyShapeFile.ShapefileType = ShpfileType.SHP_POLYLINEZ Or MyShapeFile.ShapefileType = ShpfileType.SHP_POLYLINEM Then
                row = output.NewRow()
                row(0) = "layertype"
                row(1) = "line"
                output.Rows.Add(row)

                Dim intDashArray As Integer()
                ' The dash-style names are listed the same way as the point symbols. The polygon
                ' branch repeats this list so that both layer types offer identical line choices.
                intDashArray = [Enum].GetValues(GetType(tkDashStyle))
                For Each thisDash As Integer In intDashArray
                    sSymbs = sSymbs & CType(thisDash, tkDashStyle).ToString & ","
                Next
                sSymbs = Microsoft.VisualBasic.Left(sSymbs, Len(sSymbs) - 1)

                row = output.NewRow()
                row(0) = "linestyles"
                row(1) = sSymbs
                output.Rows.Add(row)

                sSymb = MyShapeFile.DefaultDrawingOptions.LineStipple.ToString

                row = output.NewRow()
                row(0) = "linestyle"
                row(1) = sSymb
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "linewidth"
                row(1) = MyShapeFile.DefaultDrawingOptions.LineWidth.ToString
                output.Rows.Add(row)

            ElseIf MyShapeFile.ShapefileType = ShpfileType.SHP_POLYGON Or MyShapeFile.ShapefileType = ShpfileType.SHP_POLYGONZ Or MyShapeFile.ShapefileType = ShpfileType.SHP_POLYGONM Then
                row = output.NewRow()
                row(0) = "layertype"
                row(1) = "polygon"
                output.Rows.Add(row)

                Dim intDashArray As Integer()
                intDashArray = [Enum].GetValues(GetType(tkDashStyle))
                For Each thisDash As Integer In intDashArray
                    sSymbs = sSymbs & CType(thisDash, tkDashStyle).ToString & ","
                Next
                sSymbs = Microsoft.VisualBasic.Left(sSymbs, Len(sSymbs) - 1)
                row = output.NewRow()
                row(0) = "linestyles"
                row(1) = sSymbs
                output.Rows.Add(row)

                sSymb = MyShapeFile.DefaultDrawingOptions.LineStipple.ToString
                row = output.NewRow()
                row(0) = "linestyle"
                row(1) = sSymb
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "linewidth"
                row(1) = MyShapeFile.DefaultDrawingOptions.LineWidth.ToString
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "filltype"
                row(1) = MyShapeFile.DefaultDrawingOptions.FillType.ToString
                output.Rows.Add(row)

                Dim intFillArray As Integer()
                intFillArray = [Enum].GetValues(GetType(tkGDIPlusHatchStyle))
                ' sSymbs must be cleared here because it still holds the dash-style list built
                ' above. Without the reset, the hatch list would start with every dash name.
                sSymbs = ""
                For Each thisFill As Integer In intFillArray
                    sSymbs = sSymbs & CType(thisFill, tkGDIPlusHatchStyle).ToString & ","
                Next
                sSymbs = Microsoft.VisualBasic.Left(sSymbs, Len(sSymbs) - 1)
                row = output.NewRow()
                row(0) = "fillhatchstyles"
                row(1) = sSymbs
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "fillhatchstyle"
                row(1) = MyShapeFile.DefaultDrawingOptions.FillHatchStyle.ToString
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "colorfill"
                Dim c2 As Color = UIToColor(MyShapeFile.DefaultDrawingOptions.FillColor)
                row(1) = c2.A & "," & c2.R & "," & c2.G & "," & c2.B
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "filltransparency"
                row(1) = MyShapeFile.DefaultDrawingOptions.FillTransparency.ToString
                output.Rows.Add(row)

            End If
            ' Every shapefile returns here, so the image and WMS checks below never see one.
            Return output
        End If

        Dim MyImage As MapWinGIS.Image = TryCast(MyObject, MapWinGIS.Image)
        If MyImage IsNot Nothing Then
            Dim row As DataRow = output.NewRow()
            row(0) = "layerhandle"
            row(1) = iLyrHandle
            output.Rows.Add(row)
            row = output.NewRow()
            row(0) = "layername"
            row(1) = AxMap1.LayerName(iLyrHandle)
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "layertype"
            ' IsGridProxy separates a grid shown through an image proxy from an ordinary raster,
            ' and the two get different rows below.
            If MyImage.IsGridProxy Then
                row(1) = "grid"
            Else
                row(1) = "image"
            End If
            output.Rows.Add(row)
            If MyImage.IsGridProxy Then

                Dim sScheme As String = ""
                Dim intSchemeArray As Integer() = [Enum].GetValues(GetType(PredefinedColorScheme))
                For Each thisScheme As Integer In intSchemeArray
                    sScheme = sScheme & CType(thisScheme, PredefinedColorScheme).ToString & ","
                Next
                sScheme = Microsoft.VisualBasic.Left(sScheme, Len(sScheme) - 1)
                row = output.NewRow()
                row(0) = "predefined_color_schemes"
                row(1) = sScheme
                output.Rows.Add(row)

                ' The grid's scheme name is not read from the image. It comes from legend sub-item
                ' 5, which AddNewGrid fills with "Rainbow".
                Dim sColorScheme As String = lvLegend.SelectedItems(0).SubItems(5).Text
                row = output.NewRow()
                row(0) = "predefined_color_scheme"
                row(1) = sColorScheme
                output.Rows.Add(row)
            Else
                row = output.NewRow()
                row(0) = "brightness"
                row(1) = MyImage.Brightness
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "contrast"
                row(1) = MyImage.Contrast
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "gamma"
                row(1) = MyImage.Gamma
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "hue"
                row(1) = MyImage.Hue
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "saturation"
                row(1) = MyImage.Saturation
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "use_transparency_color"
                row(1) = MyImage.UseTransparencyColor.ToString
                output.Rows.Add(row)

                row = output.NewRow()
                row(0) = "transparency_color"
                Dim c As Color = UIToColor(MyImage.TransparencyColor)
                row(1) = c.A & "," & c.R & "," & c.G & "," & c.B
                output.Rows.Add(row)

            End If

            row = output.NewRow()
            row(0) = "filltransparency"
            ' Both grid and image layers end with the TransparencyPercent value under the same key
            ' that shapefiles use for fill transparency.
            row(1) = MyImage.TransparencyPercent
            output.Rows.Add(row)

            Return output
        End If

        Dim myWmsLayer As WmsLayer = TryCast(MyObject, WmsLayer)
        If Not IsNothing(myWmsLayer) Then
            Dim row As DataRow = output.NewRow()
            row(0) = "layerhandle"
            row(1) = iLyrHandle
            output.Rows.Add(row)
            row = output.NewRow()
            row(0) = "layername"
            row(1) = AxMap1.LayerName(iLyrHandle)
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "layertype"
            row(1) = "wms"
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "brightness"
            row(1) = myWmsLayer.Brightness
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "contrast"
            row(1) = myWmsLayer.Contrast
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "gamma"
            row(1) = myWmsLayer.Gamma
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "hue"
            row(1) = myWmsLayer.Hue
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "saturation"
            row(1) = myWmsLayer.Saturation
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "use_transparency_color"
            row(1) = myWmsLayer.UseTransparentColor.ToString
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "transparency_color"
            Dim c As Color = UIToColor(myWmsLayer.TransparentColor)
            row(1) = c.A & "," & c.R & "," & c.G & "," & c.B
            output.Rows.Add(row)

            row = output.NewRow()
            row(0) = "filltransparency"
            ' WMS layers get a fixed value under this key instead of a property read from the
            ' layer.
            row(1) = -999
            output.Rows.Add(row)

        End If
        ' Reached for WMS layers and for any unrecognised object. The second case returns the
        ' column-only table.
        Return output

    End Function

    ''' <summary>
    ''' Splits a 32-bit value into bytes, highest byte first as alpha. For example, &amp;H80FF0000
    ''' gives A=128, R=255, G=0, B=0.
    ''' </summary>
    Private Shared Function UIToColor(uiValue As UInt32) As Color
        Return Color.FromArgb((CType(CByte((uiValue >> 24) And &HFF), Integer)), CType(CByte((uiValue >> 16) And &HFF), Integer), CType(CByte((uiValue >> 8) And &HFF), Integer), CType(CByte(uiValue And &HFF), Integer))
    End Function
#End Region
#Region "AddNewGrid"
    ''' <summary>
    ''' The map is locked for the whole method, so adding the grid and contour layers triggers a
    ''' single redraw at the end. iContourInterval is a String and is converted implicitly where
    ''' GenerateContour is called.
    ''' </summary>
    Private Sub AddNewGrid(ByVal sGridFile As String, Optional ByVal sContourFile As String = "", Optional ByVal iContourInterval As String = "")
        AxMap1.LockWindow(MapWinGIS.tkLockMode.lmLock)
        Dim myProj As New GeoProjection
        Dim sPrFile As String = Path.Combine(Path.GetDirectoryName(sGridFile), Path.GetFileNameWithoutExtension(sGridFile) + ".prj")
        ' The projection comes from a .prj file with the grid's base name in the same folder, e.g.
        ' C:\data\dem.asc reads C:\data\dem.prj.
        myProj.ReadFromFile(Path.Combine(Path.GetDirectoryName(sGridFile), Path.GetFileNameWithoutExtension(sGridFile) + ".prj"))

        Dim MyUtils As New Utils()
        Dim MyGrid As New Grid
        MyGrid.Open(sGridFile, GridDataType.DoubleDataType, True, GridFileType.UseExtension, Nothing)
        ' The grid is colored by unique values with the Rainbow scheme, which matches the
        ' "Rainbow" text stored in the legend item below.
        Dim myColorScheme As GridColorScheme = MyGrid.GenerateColorScheme(tkGridSchemeGeneration.gsgUniqueValues, PredefinedColorScheme.Rainbow)
        myColorScheme.ApplyColoringType(ColoringType.GradientColoring)
        Dim MyImage As New MapWinGIS.Image
        ' The proxy returned by the grid replaces the newly created Image. A Nothing result sends
        ' control to the error message.
        MyImage = MyGrid.CreateImageProxy(myColorScheme)
        If MyImage IsNot Nothing Then
            MyImage.GeoProjection = myProj
            MyImage.AllowGridRendering = tkGridRendering.grForceForAllFormats
            ' The second argument makes the layer visible. The returned handle keys both the
            ' legend row and later AxMap1 calls.
            Dim iLyrHandle As Integer = AxMap1.AddLayer(MyImage, True)

            'add to lvLegend
            Dim lvItem As New ListViewItem(AxMap1.LayerPosition(iLyrHandle))
            ' Sub-item order (name, handle, two zoom flags, scheme) is relied on by SestavPropTab,
            ' which reads index 3 and index 5.
            lvItem.SubItems.Add(AxMap1.LayerName(iLyrHandle))
            lvItem.SubItems.Add(iLyrHandle)
            lvItem.SubItems.Add(0) 'visibleatallzooms
            lvItem.SubItems.Add(0) 'visibleatzoom
            lvItem.SubItems.Add("Rainbow") 'colorscheme
            lvItem.Checked = True
            lvLegend.Items.Add(lvItem)

            'Add to contourgrid
            If sContourFile <> "" Then
                Dim myUtils2 As New UtilsClass()
                Dim result As Boolean = myUtils2.GenerateContour(sGridFile, sContourFile, iContourInterval, Double.NaN, True, 1)
                Dim MyShapeFile As New Shapefile
                ' The contour layer is added only when generation succeeded and the output opens.
                ' It takes the grid's projection.
                If result AndAlso MyShapeFile.Open(sContourFile) Then
                MyShapeFile.GeoProjection = myProj
                Dim iLyrHandle2 As Integer = AxMap1.AddLayer(MyShapeFile, True)

                'Add to lvLegend
                lvItem = New ListViewItem(AxMap1.LayerPosition(iLyrHandle2))
                lvItem.SubItems.Add(AxMap1.LayerName(iLyrHandle2))
                lvItem.SubItems.Add(iLyrHandle2)
                lvItem.SubItems.Add(0) 'visibleatallzooms
                lvItem.SubItems.Add(0) 'visibleatzoom
                ' Contour items get no color-scheme sub-item; only grid items carry index 5.
                lvItem.Checked = True
                lvLegend.Items.Add(lvItem)
                End If
            End If

            ' Sorting runs once, after both the grid and any contour layer are in place.
            SortLegend()
            SortLayers()

        Else
            ' On failure, the grid's own error text is appended to the localized message.
            MsgBox(LocRM.GetString("sMsg9_fMap") + " " + MyUtils.ErrorMsgFromObject(MyGrid), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInterpolation"))
        End If
        ' The grid is closed on both paths. A successful image proxy stays on the map as its
        ' layer.
        MyGrid.Close()

        AxMap1.Redraw()
        ' The unlock pairs with the lock at the top and runs on both the success and failure
        ' paths.
        AxMap1.LockWindow(MapWinGIS.tkLockMode.lmUnlock)
    End Sub
#End Region
#Region "Scale"

    ''' <summary>
    ''' Renders a 140-pixel-high legend: the parameter name at the top, a 12×100 color bar from
    ''' y=26, and six values from max down to min. If pb is passed in, it is reused; otherwise a new
    ''' PictureBox is created and added to the form.
    ''' </summary>
    Private Sub AddScale(ByVal sGridScaleFile As String, ByVal min As Double, ByVal max As Double, ByVal sParameter As String, ByVal myColorScheme As MapWinGIS.PredefinedColorScheme, Optional pb As PictureBox = Nothing)
        Dim MyGridScale As New Grid
        MyGridScale.Open(sGridScaleFile, GridDataType.DoubleDataType, True, GridFileType.UseExtension, Nothing)
        Dim ColorScheme = MyGridScale.GenerateColorScheme(tkGridSchemeGeneration.gsgUniqueValues, myColorScheme)
        ColorScheme.ApplyColoringType(ColoringType.GradientColoring)
        Dim MyImageScale As New MapWinGIS.Image
        ' The proxy image is used only to close it later. The bar itself is drawn from the bitmap
        ' file named below.
        MyImageScale = MyGridScale.CreateImageProxy(ColorScheme)

        ' The bar bitmap is expected next to the grid as "<name>_proxy.bmp", e.g. C:\d\t.asc gives
        ' C:\d\t_proxy.bmp.
        Dim sGridScaleImageFileProxy As String = Path.GetDirectoryName(sGridScaleFile) & "\" & Path.GetFileNameWithoutExtension(sGridScaleFile) & "_proxy.bmp"
        Dim myFlagsTextRendering = TextFormatFlags.NoPadding
        ' A very large size keeps MeasureText from wrapping, so each width is the full single-line
        ' width.
        Dim mySize As New Size(Int32.MaxValue, Int32.MaxValue)

        ' A throwaway bitmap provides a Graphics for measuring text before the final width is
        ' known. It is disposed once the real bitmap exists.
        Dim bmpDummy As New Bitmap(60, 140)
        Dim grDummy As Graphics = Graphics.FromImage(bmpDummy)
        Dim fontDummy As New Font("Arial", 8, FontStyle.Italic)
        Dim br2 As Brush = New SolidBrush(Color.Black)
        Dim tzDummy As Size = TextRenderer.MeasureText(grDummy, sParameter, fontDummy, mySize, myFlagsTextRendering)
        Dim tzz As Size = TextRenderer.MeasureText(grDummy, CInt(max).ToString, fontDummy, mySize, myFlagsTextRendering)
        Dim tz As Size = TextRenderer.MeasureText(grDummy, CInt(min).ToString, fontDummy, mySize, myFlagsTextRendering)
        Dim width_parameter = Math.Max(tz.Width, tzz.Width)
        ' Width is the wider of the two value labels plus 24, or the parameter name plus 8,
        ' whichever is larger. Example: labels 20 and 30 px and a name of 70 px give max(54, 78) =
        ' 78.
        width_parameter = Math.Max(width_parameter + 24, tzDummy.Width + 8)
        Dim bmp As New Bitmap(width_parameter, 140)
        grDummy.Dispose()
        bmpDummy.Dispose()
        grDummy = Graphics.FromImage(bmp)

        grDummy.DrawString(sParameter, fontDummy, br2, CInt(((width_parameter) - tzDummy.Width) / 2), 4)
        ' Using releases the bitmap file as soon as it has been copied.
        Using grImage As New Bitmap(sGridScaleImageFileProxy)
            ' With offset = (width - (labelW + 16)) / 2, the bar's x is offset + labelW + 4. For
            ' width 78 and labelW 30, offset is 16 and the bar spans x 50–62.
            grDummy.DrawImage(grImage, CInt((width_parameter - (Math.Max(tz.Width, tzz.Width) + 16)) / 2) + Math.Max(tz.Width, tzz.Width) + 16 - 12, 26, 12, 100)
        End Using
        If MyImageScale IsNot Nothing Then MyImageScale.Close()
        MyGridScale.Close()

        ' Values sit at x = offset - 4 and step up 20 px per fifth of the range. For min 0 and max
        ' 100, the labels 0, 20, 40, 60, 80, 100 go at y 120, 100, 80, 60, 40, 20. CInt rounds
        ' each value to the nearest whole number.
        grDummy.DrawString(CInt(min), fontDummy, br2, CInt((width_parameter - (Math.Max(tz.Width, tzz.Width) + 16)) / 2) - 4, 120)
        grDummy.DrawString(CInt(min + (max - min) / 5), fontDummy, br2, CInt((width_parameter - (Math.Max(tz.Width, tzz.Width) + 16)) / 2) - 4, 100)
        grDummy.DrawString(CInt(min + 2 * ((max - min) / 5)), fontDummy, br2, CInt((width_parameter - (Math.Max(tz.Width, tzz.Width) + 16)) / 2) - 4, 80)
        grDummy.DrawString(CInt(min + 3 * ((max - min) / 5)), fontDummy, br2, CInt((width_parameter - (Math.Max(tz.Width, tzz.Width) + 16)) / 2) - 4, 60)
        grDummy.DrawString(CInt(min + 4 * ((max - min) / 5)), fontDummy, br2, CInt((width_parameter - (Math.Max(tz.Width, tzz.Width) + 16)) / 2) - 4, 40)
        grDummy.DrawString(CInt(max), fontDummy, br2, CInt((width_parameter - (Math.Max(tz.Width, tzz.Width) + 16)) / 2) - 4, 20)
        grDummy.Dispose()
        fontDummy.Dispose()
        br2.Dispose()

        Dim netPicTag As String()
        ' The Tag keeps the grid path, min, max and parameter as strings on the control.
        netPicTag = {sGridScaleFile, min, max, sParameter}

        Dim novaSlika As Boolean = True
        If Not IsNothing(pb) Then
            ' The old image is disposed before it is replaced, so reused boxes do not hold on to
            ' previous bitmaps.
            If pb.Image IsNot Nothing Then pb.Image.Dispose()
            pb.Image = Nothing
            novaSlika = False
        Else
            pb = New PictureBox
            ' Each new box gets a unique name from the pbScaleID counter, which is then
            ' incremented.
            pb.Name = "scale_" & pbScaleID
            pbScaleID += 1
            Me.Controls.Add(pb)
        End If

        pb.Width = width_parameter
        pb.Height = 140
        pb.Tag = netPicTag
        pb.Image = bmp

        pb.Visible = True
        ' Only newly created boxes are brought to the front; reused boxes keep their z-order.
        If novaSlika = True Then pb.BringToFront()
        PositionPictureBox(pb)
    End Sub
    ''' <summary>
    ''' Places the box 20 px in from the form's right edge and centers it vertically. Example: a
    ''' form of 800×600 and a box of 78×140 give (702, 230).
    ''' </summary>
    Private Sub PositionPictureBox(pb As System.Windows.Forms.PictureBox)
        'find top left 
        Dim topLeft = New System.Drawing.Point(Me.Width - pb.Width - 20, CInt(Me.Height / 2 - pb.Height / 2))

        pb.Location = topLeft
        pb.Refresh()
        Me.Refresh()
    End Sub

#End Region
End Class
