' Loads background map images from web map services (WMS) configured in the dtWMS parameter rows
' into the MapWinGIS map, and holds a few map helpers. GetWMSIntoMap writes a GDAL_WMS XML
' description for a service into the app's local temp folder, opens it as an image layer, and
' records it in the legend and in lWMS_used. A call with a service name adds that one service. A
' call without a name rebuilds each service already in lWMS_used whose configured bounds overlap
' the current view, and restores its legend position, visibility and image settings. A service
' therefore has to be added by name before a later rebuild can refresh it; doOverlap supplies the
' bounds test for that rebuild.
Imports esymon
Imports MapWinGIS
Imports System.Data.SqlClient
Imports System.Text
Imports esymon.PublicSubsFcsVars
Imports System.IO
Imports System.Threading
Imports Microsoft.Reporting.WinForms

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

#Region "DEFINICE PROMENNYCH A FUNKCI pro WMS"
    ''' <summary>
    ''' The optional name selects the mode: a non-empty name adds a new layer for that service, and
    ''' an empty name refreshes the layers listed in lWMS_used to the current view.
    ''' </summary>
    Private Sub GetWMSIntoMap(Optional sWMSName As String = "")
        'natahne do mapy vsechny podkladove mapy WMS, ktere jsou zadane v databazi
        Cursor.Current = Cursors.WaitCursor
        Try
        ' The view extents are read once, and both branches write them into the DataWindow, so
        ' each request covers exactly what the map shows now.
        Dim myZoom As MapWinGIS.Extents = AxMap1.Extents
        Dim sTempDir As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim aRows() As DataRow
        If sWMSName <> "" Then
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '                  1.   NACIST LAYER
            '-------------------------------------------------------------------------------
            'if sWMSName<>"" then: nebudu sestavovat XML, nastavim pouze zadany layer
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            Dim wmsRes As WMS_used = New WMS_used
            ' The file number is the current count plus one, so with two services registered this
            ' writes WMS_3.xml. The same name is stored later in sFileName, so rebuilds overwrite
            ' this file.
            Dim aFile As StreamWriter
            'dosahnu vsechny parametry pro WMS vrstvu a ulozim je do WMS.xml
            aFile = My.Computer.FileSystem.OpenTextFileWriter(sAppLocalTemp & "\WMS_" & (lWMS_used.Count + 1) & ".xml", False, System.Text.Encoding.ASCII)
            ' The file is closed also when a parameter row is missing, so that the next service can write it.
            Try
            aFile.WriteLine("<GDAL_WMS>")
            '----------------------------------------------
            aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'service'")
            ' Each parameter is a separate dtWMS row keyed by WMS_name and Param_name, and only
            ' the first match is used. A missing row makes aRows(0) throw, which the outer Catch
            ' reports.
            aFile.WriteLine("  <Service name=" & Chr(34) & aRows(0)("Param_value") & Chr(34) & ">")
            aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'version'")
            aFile.WriteLine("    <Version>" & aRows(0)("Param_value") & "</Version>")
            ' Every row of the service carries the server address, so this lookup uses the name
            ' alone.
            aRows = dtWMS.Select("WMS_name = '" & sWMSName & "'")
            aFile.WriteLine("    <ServerUrl>" & aRows(0)("WMS_address") & "</ServerUrl>")
            aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'epsg'")
            aFile.WriteLine("    <SRS>EPSG:" & aRows(0)("Param_value") & "</SRS>")
            aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'format'")
            aFile.WriteLine("    <ImageFormat>" & aRows(0)("Param_value") & "</ImageFormat>")
            'wms_layers muze mit i vice vrstev a vsechny nemusim potrebovat, tak to pouze prectu a dal odkaz na seznam
            aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'layers'")
            Dim sLayers As String = CStr(aRows(0)("Param_value"))
            ' A value such as "a;b" gives one Layers element per part, and a value without ";"
            ' gives a single element.
            If (sLayers.Contains(";")) Then
                Dim aLayers As New List(Of String)
                aLayers = sLayers.Split(";"c).ToList

                For Each bVal In aLayers
                    aFile.WriteLine("    <Layers>" & bVal & "</Layers>")
                Next
            Else
                aFile.WriteLine("    <Layers>" & sLayers & "</Layers>")
            End If

            '---------------------------------------------
            aFile.WriteLine("    <Transparent>TRUE</Transparent>")
            aFile.WriteLine("  </Service>")
            'ziskat extent apod.
            aFile.WriteLine("  <DataWindow>")
            aFile.WriteLine("    <UpperLeftX>" & myZoom.xMin & "</UpperLeftX>")
            aFile.WriteLine("    <UpperLeftY>" & myZoom.yMax & "</UpperLeftY>")
            aFile.WriteLine("    <LowerRightX>" & myZoom.xMax & "</LowerRightX>")
            aFile.WriteLine("    <LowerRightY>" & myZoom.yMin & "</LowerRightY>")
            ' The image is requested at 1.5 times the control size for sharper output: an 800 by
            ' 600 pixel map gives 1200 by 900. CInt rounds halves to even, so a width of 801 gives
            ' 1202.
            aFile.WriteLine("    <SizeX>" & CInt((AxMap1.Width * 1.5)) & "</SizeX>")
            aFile.WriteLine("    <SizeY>" & CInt((AxMap1.Height * 1.5)) & "</SizeY>")
            aFile.WriteLine("  </DataWindow>")
            aFile.WriteLine("  <AdviseRead>true</AdviseRead>")
            aFile.WriteLine("  <VerifyAdviseRead>false</VerifyAdviseRead>")
            aFile.WriteLine("  <Cache>")
            ' All services share one tile cache folder under the app's temp folder.
            aFile.WriteLine("    <Depth>4</Depth>")
            aFile.WriteLine("    <Path>" & sAppLocalTemp & "\gdalwmscache</Path>")
            aFile.WriteLine("  </Cache>")
            aFile.WriteLine("  <MaxConnections>5</MaxConnections>")
            aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'epsg'")
            aFile.WriteLine("  <Projection>EPSG:" & aRows(0)("Param_value") & "</Projection>")
            aFile.WriteLine(" </GDAL_WMS>")
            Finally
            aFile.Close()
            End Try
            '-------------------------------------------------------------------------------------------------------------------------
            Dim img As MapWinGIS.Image = New MapWinGIS.ImageClass
            ' GDAL reads the XML description and fetches the image from the server, so the file
            ' must be complete and closed before this call.
            img.Open(sAppLocalTemp & "\WMS_" & (lWMS_used.Count + 1) & ".xml", MapWinGIS.ImageType.JPEG_FILE, False, Nothing)
            'pridam layer do mapy
            wmsRes.iLayerHandle = AxMap1.AddLayer(img, True)
            ' AddLayer returns -1 on failure. The service is then neither listed in the legend nor
            ' added to lWMS_used, so later rebuilds skip it.
            If wmsRes.iLayerHandle = -1 Then
                MsgBox("Layer not loaded")
            Else
                aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'usetransparentcolor'")
                ' A stored 0 turns colour keying off. Any other value makes the code read
                ' 'transparentcolor' as "R,G,B" or "A,R,G,B".
                If aRows(0)("Param_value") = 0 Then
                    img.UseTransparencyColor = False
                Else
                    img.UseTransparencyColor = True
                    aRows = dtWMS.Select("WMS_name = '" & sWMSName & "' AND Param_name = 'transparentcolor'")
                    Dim sColorParts As String() = aRows(0)("Param_value").ToString.Split(",")
                    Dim colorTrans As System.Drawing.Color
                    ' With three parts, FromArgb sets alpha to 255. For example, "255,255,255"
                    ' becomes opaque white.
                    If sColorParts.Length = 4 Then
                        colorTrans = System.Drawing.Color.FromArgb(CInt(sColorParts(0)), CInt(sColorParts(1)), CInt(sColorParts(2)), CInt(sColorParts(3)))
                    Else
                        colorTrans = System.Drawing.Color.FromArgb(CInt(sColorParts(0)), CInt(sColorParts(1)), CInt(sColorParts(2)))
                    End If
                    ' Same conversion as below, for the configured color.
                    Dim bCOl As Byte() = BitConverter.GetBytes(colorTrans.ToArgb())
                    ' ToArgb packs the colour as AARRGGBB. GetBytes and ToUInt32 reinterpret the
                    ' same bits as unsigned, so opaque white becomes 4294967295 (&HFFFFFFFF).
                    img.SetTransparentColor(BitConverter.ToUInt32(bCOl, 0))
                    img.TransparencyPercent = 100
                End If
                ' aRows now holds the usetransparentcolor row or the transparentcolor row. Both
                ' were filtered on the same WMS_name, so the name read here is the service's own.
                ' The rebuild branch finds the legend entry by this "WMS | " name.
                Dim sShowName As String = "WMS | " & aRows(0)("WMS_name") 'nazev layeru v legende - vzdy zacina WMS jako prefix
                AxMap1.LayerName(wmsRes.iLayerHandle) = sShowName
                ' Legend columns: 0 is the map position, 1 the shown name, 2 the layer handle, and
                ' 3 and 4 are zero. The rebuild branch reads columns 0 to 2 back.
                Dim aItem As ListViewItem = New ListViewItem(AxMap1.LayerPosition(wmsRes.iLayerHandle))
                aItem.SubItems.Add(sShowName)
                aItem.SubItems.Add(wmsRes.iLayerHandle)
                aItem.SubItems.Add(0)
                aItem.SubItems.Add(0)
                aItem.Checked = True
                lvLegend.Items.Add(aItem)
                ' The legend is sorted first and the map layers second, and the map is then
                ' redrawn without its data layers.
                SortLegend() 'seradim legendu
                SortLayers() 'seradim vrstvy v mape
                AxMap1.Refresh()
                Me.AxMap1.ResumeLayout()
                Me.AxMap1.Redraw2(tkRedrawType.RedrawSkipDataLayers)
                wmsRes.iWID = aRows(0)("WID")
                wmsRes.sName = aRows(0)("WMS_name")
                ' The count is taken before the Add below, so this name matches the file written
                ' above.
                wmsRes.sFileName = "WMS_" & (lWMS_used.Count + 1) & ".xml"
                lWMS_used.Add(wmsRes)
            End If
        Else
            '-------------------------------------------------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------------------------------------------------
            'pokud sWMSName="" - tj. nastavujeme vsechny WMS vrstvy - v tomto pripade naplnim take lWMSused
            '-------------------------------------------------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------------------------------------------------
            For iWMS As Integer = 0 To lWMS_used.Count - 1
                Dim wmsRes As WMS_used = lWMS_used(iWMS)
                Dim dtInsert As DataTable = New DataTable
                Dim sImgParams() As String
                ' The image settings are read from the layer that is still in the map. This
                ' happens before that layer is removed, and they are applied to its replacement
                ' further down.
                dtInsert = SestavPropTab(wmsRes.iLayerHandle)

                Dim pi1 As myPoint = New myPoint
                Dim pi2 As myPoint = New myPoint
                ' pi1 and pi2 are the view's upper-left and lower-right corners. po1 and po2 come
                ' from the service's configured xmin, ymax, xmax and ymin.
                pi1.x = myZoom.xMin
                pi1.y = myZoom.yMax
                pi2.x = myZoom.xMax
                pi2.y = myZoom.yMin
                Dim po1 As myPoint = New myPoint
                Dim po2 As myPoint = New myPoint

                aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'xmin'")
                ' When the stored text is not numeric in the current culture, its dots become
                ' commas before conversion. Under a comma-decimal culture, "12.5" then reads as
                ' 12.5.
                If Not IsNumeric(aRows(0)("Param_value")) Then
                    po1.x = CDbl(aRows(0)("Param_value").ToString.Replace("."c, ","c))
                Else
                    po1.x = CDbl(aRows(0)("Param_value"))
                End If
                aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'ymax'")
                If Not IsNumeric(aRows(0)("Param_value")) Then
                    po1.y = CDbl(aRows(0)("Param_value").ToString.Replace("."c, ","c))
                Else
                    po1.y = CDbl(aRows(0)("Param_value"))
                End If
                aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'xmax'")
                If Not IsNumeric(aRows(0)("Param_value")) Then
                    po2.x = CDbl(aRows(0)("Param_value").ToString.Replace("."c, ","c))
                Else
                    po2.x = CDbl(aRows(0)("Param_value"))
                End If
                aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'ymin'")
                If Not IsNumeric(aRows(0)("Param_value")) Then
                    po2.y = CDbl(aRows(0)("Param_value").ToString.Replace("."c, ","c))
                Else
                    po2.y = CDbl(aRows(0)("Param_value"))
                End If
                ' A service outside the view is left untouched: its layer, file and handle stay as
                ' they are.
                If doOverlap(pi1, pi2, po1, po2) Then
                    'kontrola, jestli se to cele vyjma
                    '-------------------------------------------------------------------------------
                    '-------------------------------------------------------------------------------
                    '                  1.  SESTAVIT PROJECT.XML
                    '-------------------------------------------------------------------------------
                    '-------------------------------------------------------------------------------
                    Dim aFile As StreamWriter
                    'dosahnu vsechny parametry pro WMS vrstvu a ulozim je do WMS.xml
                    aFile = My.Computer.FileSystem.OpenTextFileWriter(sAppLocalTemp & "\" & wmsRes.sFileName, False, System.Text.Encoding.ASCII)
                    ' The XML is built the same way as for a single service, but it overwrites the
                    ' file already recorded for this service.
                    aFile.WriteLine("<GDAL_WMS>")
                    '----------------------------------------------
                    aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'service'")
                    aFile.WriteLine("  <Service name=" & Chr(34) & aRows(0)("Param_value") & Chr(34) & ">")
                    aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'version'")
                    aFile.WriteLine("    <Version>" & aRows(0)("Param_value") & "</Version>")
                    aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "'")
                    aFile.WriteLine("    <ServerUrl>" & aRows(0)("WMS_address") & "</ServerUrl>")
                    aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'epsg'")
                    aFile.WriteLine("    <SRS>EPSG:" & aRows(0)("Param_value") & "</SRS>")
                    aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'format'")
                    aFile.WriteLine("    <ImageFormat>" & aRows(0)("Param_value") & "</ImageFormat>")
                    aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'layers'")
                    ' Splitting a value without ";" yields one element, so this loop covers both
                    ' the single-layer and multi-layer cases.
                    For Each bVal As String In CStr(aRows(0)("Param_value")).Split(";"c)
                        aFile.WriteLine("    <Layers>" & bVal & "</Layers>")
                    Next
                    aFile.WriteLine("    <Transparent>TRUE</Transparent>")
                    aFile.WriteLine("  </Service>")
                    'ziskat extent apod.
                    aFile.WriteLine("  <DataWindow>")
                    aFile.WriteLine("    <UpperLeftX>" & myZoom.xMin & "</UpperLeftX>")
                    aFile.WriteLine("    <UpperLeftY>" & myZoom.yMax & "</UpperLeftY>")
                    aFile.WriteLine("    <LowerRightX>" & myZoom.xMax & "</LowerRightX>")
                    aFile.WriteLine("    <LowerRightY>" & myZoom.yMin & "</LowerRightY>")
                    aFile.WriteLine("    <SizeX>" & CInt((AxMap1.Width * 1.5)) & "</SizeX>")
                    aFile.WriteLine("    <SizeY>" & CInt((AxMap1.Height * 1.5)) & "</SizeY>")
                    aFile.WriteLine("  </DataWindow>")
                    aFile.WriteLine("  <AdviseRead>true</AdviseRead>")
                    aFile.WriteLine("  <VerifyAdviseRead>false</VerifyAdviseRead>")
                    aFile.WriteLine("  <Cache>")
                    aFile.WriteLine("    <Depth>4</Depth>")
                    aFile.WriteLine("    <Path>" & sAppLocalTemp & "\gdalwmscache</Path>")
                    aFile.WriteLine("  </Cache>")
                    aFile.WriteLine("  <MaxConnections>5</MaxConnections>")
                    aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'epsg'")
                    aFile.WriteLine("  <Projection>EPSG:" & aRows(0)("Param_value") & "</Projection>")
                    aFile.WriteLine(" </GDAL_WMS>")
                    aFile.Close()
                    ' Errors from removing the old layer are swallowed so that the rebuild still
                    ' adds the new one.
                    If wmsRes.iLayerHandle >= 0 Then
                        Try
                            AxMap1.RemoveLayer(wmsRes.iLayerHandle)
                        Catch ex As Exception
                        End Try
                    End If
                    Dim img As MapWinGIS.Image = New MapWinGIS.ImageClass
                    img.Open(sAppLocalTemp & "\" & wmsRes.sFileName, MapWinGIS.ImageType.JPEG_FILE, False, Nothing)
                    'pridam layer do mapy
                    wmsRes.iLayerHandle = AxMap1.AddLayer(img, False)
                    If wmsRes.iLayerHandle = -1 Then
                        MsgBox("Layer not loaded")
                    Else
                        aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'usetransparentcolor'")
                        If aRows(0)("Param_value") = 0 Then
                            img.UseTransparencyColor = False
                        Else
                            img.UseTransparencyColor = True
                            aRows = dtWMS.Select("WMS_name = '" & wmsRes.sName & "' AND Param_name = 'transparentcolor'")
                            Dim sWmsColorParts As String() = aRows(0)("Param_value").ToString.Split(",")
                            ' Opaque white is set here as a first step; the colour saved for the
                            ' layer is applied further down from dtInsert.
                            Dim colorTrans As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 255, 255)
                            Dim bCOl As Byte() = BitConverter.GetBytes(colorTrans.ToArgb())
                            img.SetTransparentColor(BitConverter.ToUInt32(bCOl, 0))
                            img.TransparencyPercent = 100
                        End If
                        ' The legend row is matched by its shown name. The row gets the new
                        ' handle, the layer is moved back to the position stored in column 0, and
                        ' the checkbox sets visibility.
                        For Each aItem As ListViewItem In lvLegend.Items
                            If aItem.SubItems.Item(1).Text = "WMS | " & aRows(0)("WMS_name") Then
                                Dim currentLayerPosition As Integer = AxMap1.LayerPosition(wmsRes.iLayerHandle)
                                aItem.SubItems.Item(2).Text = wmsRes.iLayerHandle
                                AxMap1.MoveLayer(currentLayerPosition, CInt(aItem.SubItems(0).Text))
                                AxMap1.LayerVisible(wmsRes.iLayerHandle) = aItem.Checked
                                Exit For
                            End If
                        Next
                        SortLegend() 'seradim legendu
                        SortLayers() 'seradim vrstvy v mape
                        '---------------------------------------------------------------------------------------------------------------
                        '---------------------------------------------------------------------------------------------------------------
                        '            11. NACTENI PARAMETRU PRO DANY WMS (BRIGHTNESS ATD.)
                        '---------------------------------------------------------------------------------------------------------------
                        '---------------------------------------------------------------------------------------------------------------
                        aRows = dtInsert.Select("Parameter = 'brightness'")
                        ' Each value comes from the first dtInsert row with the matching Parameter
                        ' name, converted with CType. A missing row throws into the outer Catch.
                        img.Brightness = CType(aRows(0)("Value"), Single)
                        aRows = dtInsert.Select("Parameter = 'contrast'")
                        img.Contrast = CType(aRows(0)("Value"), Single)
                        aRows = dtInsert.Select("Parameter = 'gamma'")
                        img.Gamma = CType(aRows(0)("Value"), Single)
                        aRows = dtInsert.Select("Parameter = 'hue'")
                        img.Hue = CType(aRows(0)("Value"), Single)
                        aRows = dtInsert.Select("Parameter = 'saturation'")
                        img.Saturation = CType(aRows(0)("Value"), Single)
                        aRows = dtInsert.Select("Parameter = 'use_transparency_color'")
                        img.UseTransparencyColor = CType(aRows(0)("Value"), Boolean)
                        aRows = dtInsert.Select("Parameter = 'transparency_color'")
                        Dim sColorParts As String() = aRows(0)("Value").ToString.Split(",")
                        ' The saved colour must have four parts in A,R,G,B order. It is then
                        ' packed to an unsigned value in the same way as in the single-service
                        ' branch.
                        Dim colorTransparent As System.Drawing.Color = System.Drawing.Color.FromArgb(CInt(sColorParts(0)), CInt(sColorParts(1)), CInt(sColorParts(2)), CInt(sColorParts(3)))
                        Dim bColorBytes As Byte() = BitConverter.GetBytes(colorTransparent.ToArgb())
                        img.TransparencyColor = BitConverter.ToUInt32(bColorBytes, 0)
                        aRows = dtInsert.Select("Parameter = 'filltransparency'")
                        img.TransparencyPercent = aRows(0)("Value")
                        AxMap1.Refresh()
                        Me.AxMap1.ResumeLayout()
                        Me.AxMap1.Redraw2(tkRedrawType.RedrawSkipDataLayers)
                    End If
                End If
                ' WMS_used is a structure, so the new layer handle is written back into the list; the
                ' next rebuild then finds and removes this layer.
                lWMS_used(iWMS) = wmsRes
            Next
        End If
        Catch ex As Exception
            ' A service that lacks a parameter row read above ends here, in the program's error dialog.
            Dim vh As New VersionHelper()
            ' The error dialog receives the message, the full exception text, the service name,
            ' area, user, machine and version.
            Using emf As New fErrorMessage(ex.Message, ex.ToString(), "Class: fMap; Sub: GetWMSIntoMap, WMS: " & sWMSName & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion)
                emf.ShowDialog()
            End Using
        End Try
        ' The cursor is reset after the Try block, so it also returns to normal after an error,
        ' once the dialog is closed.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' l1/r1 and l2/r2 are upper-left and lower-right corners with y growing upward. Touching edges
    ''' count as overlap. For example, a view at x 0..10 and a service at x 20..30 gives l2.x 20
    ''' &gt; r1.x 10, so the result is False.
    ''' </summary>
    Private Function doOverlap(l1 As myPoint, r1 As myPoint, l2 As myPoint, r2 As myPoint) As Boolean
        'pokud se prekryvaji vraci true
        If (l1.x > r2.x OrElse l2.x > r1.x) Then Return False
        ' Upper y values are larger than lower ones, so a rectangle whose top lies below the
        ' other's bottom is separate.
        If (l1.y < r2.y OrElse l2.y < r1.y) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' The passed table is changed in place, gaining two columns, and is also returned. The column
    ''' names come from the LocRM resources, so they follow the interface language.
    ''' </summary>
    Private Function DefineTal4Selection(ByRef dtOutputTable As DataTable) As DataTable
        'definuje tabulku pro ulozeni vyberu shapes dle konkretniho shape, ktery je v mape
        '-----------------------------------------------------
        Dim qColumn As DataColumn = New DataColumn() 'priprava pro vyhledavani
        qColumn.ColumnName = LocRM.GetString("OID")
        qColumn.DataType = System.Type.GetType("System.Double")
        dtOutputTable.Columns.Add(qColumn)

        qColumn = New DataColumn() 'priprava pro vyhledavani
        qColumn.ColumnName = LocRM.GetString("Name")
        qColumn.DataType = System.Type.GetType("System.String")
        dtOutputTable.Columns.Add(qColumn)

        Return dtOutputTable
    End Function
    ''' <summary>
    ''' Rebuilds the labels of a shapefile layer from its sixth field (index 5), with every vertex
    ''' labelled and no rotation.
    ''' </summary>
    Private Sub NeniMozne(layerHandle As Integer)
        'neni mozne nastavit labelling, pokud uz neni soubor ulozeny v mape
        Dim obj As Object = AxMap1.GetObject(layerHandle)
        ' TryCast yields Nothing when the layer is not a shapefile, so the code expects a
        ' shapefile handle.
        Dim sfRoad As Shapefile = TryCast(obj, Shapefile)
        ' The map window is locked while the labels are regenerated and unlocked before the single
        ' redraw at the end.
        AxMap1.LockWindow(MapWinGIS.tkLockMode.lmLock)
        sfRoad.StartEditingShapes(True)
        sfRoad.Labels.Clear()
        Dim resLabels As Integer = sfRoad.Labels.Generate("[" & sfRoad.Field(5).Name & "]", MapWinGIS.tkLabelPositioning.lpAllVerticesNotRotated, False)
        sfRoad.Labels.TextRenderingHint = MapWinGIS.tkTextRenderingHint.tkTRHAntiAlias
        sfRoad.Labels.Synchronized = True
        sfRoad.StopEditingShapes(True)
        AxMap1.LockWindow(MapWinGIS.tkLockMode.lmUnlock)
        AxMap1.Redraw()
    End Sub
#End Region
    ''' <summary>
    ''' Each inner list holds an area name and a monitoring name. Legend layers whose name contains
    ''' "area | monitoring" are removed, and the area and monitoring combos are reselected so that
    ''' the pair is loaded again.
    ''' </summary>
    Private Sub RedrawLayer(sAreaMon As List(Of List(Of String)))
        Dim bIsFromReport As Boolean = False
        ' Distinct compares the inner lists by reference, so separate lists with equal contents
        ' both stay.
        Dim sDistinct As List(Of List(Of String)) = sAreaMon.Distinct.ToList
        If iShape > 0 Then
            iShape -= 1
        End If
        If sDistinct.Count > 0 Then
            For Each sLine As List(Of String) In sDistinct
                For Each aItem As ListViewItem In lvLegend.Items
                    ' The match is a substring test on the shown legend name in column 1.
                    If (aItem.SubItems(1).Text.Contains(sLine(0) & " | " & sLine(1))) Then
                        tsComboArea.SelectedItem = Nothing
                        tsComboMonitor.SelectedItem = Nothing
                        aItem.Selected = True
                        ' Column 2 of the legend row holds the map layer handle.
                        AxMap1.RemoveLayer(CInt(aItem.SubItems(2).Text))
                        Dim itmAct As ListViewItem = aItem
                        lvLegend.Items.Remove(itmAct)
                        sLastArea = ""
                        sLastMonitoring = ""
                        tsComboArea.SelectedItem = sLine(0)
                        ' The area handler is called directly so that the monitoring combo is
                        ' filled before the matching monitoring entry is searched for.
                        tsComboArea_SelectedIndexChanged(tsComboArea, EventArgs.Empty)
                        For iI As Integer = 0 To tsComboMonitor.Items.Count - 1
                            If tsComboMonitor.Items(iI).ToString = sLine(1) Then
                                tsComboMonitor.SelectedItem = sLine(1)
                                Exit For
                            End If
                        Next
                        ' Once any layer has been reloaded, or when no pairs were given, the
                        ' previous selection is not restored.
                        bIsFromReport = True
                    End If

                Next
            Next
        Else
            bIsFromReport = True
        End If
        If Not bIsFromReport Then
            'nastaveni puvodniho vyberu
            If Not IsNothing(tsComboArea.SelectedItem) Then
                Dim sComb As String = CStr(tsComboArea.SelectedItem)
                Dim sComb2 As String = ""
                If Not IsNothing(tsComboMonitor.SelectedItem) Then
                    sComb2 = CStr(tsComboMonitor.SelectedItem)
                End If
                ' Clearing the index and setting the same item again registers a new selection, so
                ' the area's change handling runs again even though the area itself is unchanged.
                tsComboArea.SelectedIndex = -1
                tsComboArea.SelectedItem = sComb
                If sComb2 <> "" Then
                    tsComboMonitor.SelectedItem = sComb2
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends a fixed test message through an SSL mail server with stored credentials. Send blocks
    ''' until it finishes or the 20000 ms (20 second) timeout expires.
    ''' </summary>
    Private Sub TestToolStripMenuItem_Click_1(sender As Object, e As EventArgs)
        Dim smtpClient As Net.Mail.SmtpClient = New Net.Mail.SmtpClient
        smtpClient.Host = "smtp.mailhost.example"
        smtpClient.EnableSsl = True
        smtpClient.Credentials = New System.Net.NetworkCredential("sender@mailhost.example", "<password>")
        smtpClient.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
        smtpClient.Timeout = 20000
        smtpClient.Send("sender@mailhost.example", "reports@mailhost.example", "pokus", "body vole...")
    End Sub

End Class
