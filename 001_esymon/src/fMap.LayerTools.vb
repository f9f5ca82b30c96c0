' Loads map layers from disk into the MapWinGIS map control, removes them again, and switches the
' map's cursor tool. When a layer is added, its projection comes from the sidecar .prj file or
' from a CRS dialog whose choice is written back as a new .prj. Vector data is reprojected to EPSG
' 3857 and saved as a timestamped copy before it is shown. Float or double rasters are shown
' through a gradient proxy and get a scale image. Every layer that is added also gets a row in
' lvLegend whose third column holds the map layer handle, which tbtRemLyr_Click later reads to
' remove it. The cursor handlers keep the toolbar buttons and menu items in step and choose which
' mouse events the map raises.
Imports System.IO
Imports MapWinGIS
Imports System.Linq

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The map window is locked while the layer is built and unlocked at the end, or just before
    ''' the early exit when the CRS dialog is cancelled. An unsupported file skips straight to the
    ''' unlock.
    ''' </summary>
    Private Sub tbtAddLyr_Click(sender As Object, e As EventArgs) Handles tbtAddLyr.Click
        Dim NewLayer As Integer

        Dim oFileManager As New MapWinGIS.FileManager
        ' The dialog filter comes from FileManager, so it lists only formats MapWinGIS can open.
        ' The file name is cleared so an earlier pick is not preselected.
        OpenFileDialog1.Filter = oFileManager.CdlgFilter
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Locking stops redraws between AddLayer, the projection change and ZoomToLayer. Every
            ' path out of this block must reach the unlock at 111, or the one at 30.
            AxMap1.LockWindow(MapWinGIS.tkLockMode.lmLock)
            If Not oFileManager.IsSupported(OpenFileDialog1.FileName) Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg7_fMap"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsg6_fMap"))
            Else
                Dim proj4 As New MapWinGIS.GeoProjection
                Dim wasPrjNull As Boolean = False
                Dim prjPoule As String
                ' The sidecar path keeps the same folder and base name, so C:\data\roads.shp is
                ' looked up as C:\data\roads.prj. If that file cannot be read, the user is asked
                ' for an EPSG code.
                If Not proj4.ReadFromFile(Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) + ".prj")) Then
                    wasPrjNull = True
                    Dim fDefCRS As New fDef_CRS
                    Dim defCRS As Integer
                    ' Cancelling the CRS dialog abandons the whole add. The window must be
                    ' unlocked here because Exit Sub skips the unlock at 111.
                    If fDefCRS.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        defCRS = CInt(fDefCRS.iEPSG)
                    Else
                        AxMap1.LockWindow(MapWinGIS.tkLockMode.lmUnlock)
                        Exit Sub
                    End If
                    proj4.ImportFromEPSG(defCRS)
                    ' The chosen CRS is saved as a .prj next to the source data, so the next load
                    ' of this file reads it instead of asking again.
                    proj4.WriteToFile(Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) + ".prj"))
                    prjPoule = Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) + ".prj")
                Else
                    prjPoule = Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) + ".prj")
                End If

                ' With auto-detect, FileManager decides whether the file is a vector or a raster.
                ' LastOpenStrategy then picks the branch below.
                Dim obj As Object = oFileManager.Open(OpenFileDialog1.FileName, tkFileOpenStrategy.fosAutoDetect)
                If oFileManager.LastOpenIsSuccess Then
                    If oFileManager.LastOpenStrategy = tkFileOpenStrategy.fosVectorLayer Then
                        Dim shpPoule As Shapefile = TryCast(obj, Shapefile)
                        If Not shpPoule Is Nothing Then
                            ' A projection that came from the dialog is attached to the shapefile
                            ' so that Reproject has a source system. Otherwise the shapefile keeps
                            ' the projection it opened with.
                            If (wasPrjNull) Then shpPoule.GeoProjection = proj4
                            ' Reproject shapefile to 3857
                            Dim pr3857 As New GeoProjection
                            pr3857.ImportFromEPSG(3857) 'Web Mercator proj
                            Dim ierror As Integer
                            ' Reproject returns a new shapefile in Web Mercator. Nothing means
                            ' failure, which is reported using the source shapefile's last error.
                            Dim shp3857 As Shapefile = shpPoule.Reproject(pr3857, ierror)
                            If shp3857 Is Nothing Then
                                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg8_fMap") + " " + shpPoule.ErrorMsg(shpPoule.LastErrorCode), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsg6_fMap"))
                            Else
                            ' The copy goes to sAppLocalTemp and is named after the source, plus
                            ' "_pm_" and a timestamp to the second, for example roads_pm_ followed
                            ' by the date and 14_05_09. Two adds of the same file within one
                            ' second produce the same name.
                            Dim npbase As String = sAppLocalTemp + "\" + Path.GetFileNameWithoutExtension(shpPoule.Filename) + "_pm_" + Now.ToString("yyyy-MM-dd_HH_mm_ss")
                            shp3857.SaveAs(npbase + ".shp")
                            ' A .prj is written beside the saved copy so that it also records EPSG
                            ' 3857.
                            pr3857.WriteToFile(npbase + ".prj")
                            ' AddLayer returns the layer handle. The shapefile is then fetched
                            ' back from the map so the variable refers to the instance the map
                            ' holds.
                            NewLayer = AxMap1.AddLayer(shp3857, True)
                            shp3857 = AxMap1.get_Shapefile(NewLayer)
                            ' The map is switched to Web Mercator to match the reprojected layer.
                            AxMap1.GeoProjection = pr3857

                            AxMap1.ZoomToLayer(NewLayer)
                            ' The legend row holds: column 0 the drawing position, column 1 the
                            ' layer name, column 2 the handle used for removal, and columns 3 and
                            ' 4 zeros.
                            Dim lvItem1 As New ListViewItem(CStr(AxMap1.get_LayerPosition(NewLayer)))
                            lvItem1.SubItems.Add(AxMap1.get_LayerName(NewLayer))
                            lvItem1.SubItems.Add(CStr(NewLayer))
                            lvItem1.SubItems.Add(CStr(0))
                            lvItem1.SubItems.Add(CStr(0))
                            lvItem1.Checked = True
                            lvLegend.Items.Add(lvItem1)
                            End If
                            ' The opened source shapefile is closed whether or not reprojection
                            ' succeeded. Only the 3857 copy stays on the map.
                            shpPoule.Close()


                        End If
                    Else
                        ' Any open strategy other than vector is treated as an image. If the cast
                        ' fails, nothing is added, but the legend and layers are still sorted.
                        Dim img As MapWinGIS.Image = TryCast(obj, MapWinGIS.Image)
                        If Not img Is Nothing Then
                            ' The image is read as a grid to check its data type. Only float and
                            ' double grids are recoloured: a FallLeaves gradient is generated, and
                            ' the image is replaced by a proxy drawn with it.
                            Dim imGrid As Grid = img.OpenAsGrid
                            If imGrid.DataType = GridDataType.DoubleDataType Or imGrid.DataType = GridDataType.FloatDataType Then
                                Dim pCS As GridColorScheme = imGrid.GenerateColorScheme(tkGridSchemeGeneration.gsgGradient, PredefinedColorScheme.FallLeaves)
                                pCS.ApplyColoringType(ColoringType.Gradient)
                                img = imGrid.CreateImageProxy(pCS)
                                ' The scale image lives beside the raster as base name + "_scale"
                                ' + extension, so dem.tif gives dem_scale.tif. It is created only
                                ' when that file is missing, so an existing scale is reused.
                                If (Not File.Exists(Path.GetDirectoryName(OpenFileDialog1.FileName) + "\" + Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) + "_scale" + Path.GetExtension(OpenFileDialog1.FileName))) Then
                                    CreateScaleTif(imGrid, OpenFileDialog1.FileName)
                                End If
                                ' AddScale receives the scale image path, the grid's minimum and
                                ' maximum, the layer base name and the same FallLeaves scheme used
                                ' for the proxy.
                                AddScale(Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)) + "_scale.tif", CDbl(imGrid.Minimum), CDbl(imGrid.Maximum), IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName), PredefinedColorScheme.FallLeaves, Nothing)
                            End If

                            ' Raster layers are not reprojected. The image and the whole map take
                            ' proj4 from the .prj or the dialog, which replaces any 3857 setting
                            ' left by an earlier vector add.
                            NewLayer = AxMap1.AddLayer(img, True)
                            img = AxMap1.get_Image(NewLayer)
                            img.SetProjection(proj4.ExportToProj4)
                            AxMap1.GeoProjection = proj4

                            AxMap1.ZoomToLayer(NewLayer)
                            Dim lvItem1 As New ListViewItem(CStr(AxMap1.get_LayerPosition(NewLayer)))
                            lvItem1.SubItems.Add(AxMap1.get_LayerName(NewLayer))
                            lvItem1.SubItems.Add(CStr(NewLayer))
                            lvItem1.SubItems.Add(CStr(0))
                            lvItem1.SubItems.Add(CStr(0))
                            ' Only recoloured grids get a sixth column naming their colour scheme,
                            ' so their legend rows are one column longer than the others.
                            If imGrid.DataType = GridDataType.DoubleDataType Or imGrid.DataType = GridDataType.FloatDataType Then lvItem1.SubItems.Add("FallLeaves")
                            ' The grid is closed only after its data type has been read for the
                            ' legend column above.
                            imGrid.Close()
                            lvItem1.Checked = True
                            lvLegend.Items.Add(lvItem1)
                        End If
                    End If
                Else
                    ' FileManager could not open the file. Its last error is appended to the
                    ' localized message.
                    MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg8_fMap") + " " + oFileManager.ErrorMsg(oFileManager.LastErrorCode), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsg6_fMap"))
                End If
                ' Sorting runs after every open attempt on a supported file, whether it succeeded
                ' or failed.
                SortLegend()
                SortLayers()
            End If
            AxMap1.LockWindow(MapWinGIS.tkLockMode.lmUnlock)
        End If
    End Sub

    ''' <summary>
    ''' Works only on the first selected legend row. That row's layer is removed by the handle in
    ''' column 2, then the row itself is removed and the positions in column 0 are renumbered.
    ''' </summary>
    Private Sub tbtRemLyr_Click(sender As Object, e As EventArgs) Handles tbtRemLyr.Click
        If lvLegend.SelectedItems.Count > 0 Then
            Dim objListItem As ListViewItem
            ' The handle text is converted to Integer implicitly.
            Dim idx As Integer = lvLegend.SelectedItems(0).SubItems(2).Text
            AxMap1.RemoveLayer(idx)
            objListItem = lvLegend.SelectedItems(0)
            lvLegend.Items.Remove(objListItem)
            Dim i As Integer = 0
            For Each item As ListViewItem In lvLegend.Items
                ' Positions are rewritten in list order, so rows numbered 0,1,2,3 become 0,1,2
                ' after row 1 is removed.
                item.SubItems(0).Text = i
                i += 1
            Next
            ' If the removed name equals the "area | monitor" text built from the two combos, both
            ' selections are cleared.
            If objListItem.SubItems(1).Text = tsComboArea.SelectedItem & " | " & tsComboMonitor.SelectedItem Then
                tsComboArea.SelectedItem = Nothing
                tsComboMonitor.SelectedItem = Nothing
            End If
            Dim sNom As String = objListItem.SubItems(1).Text
            ' WMS layers are named "WMS | " followed by the service name. Substring(6) drops that
            ' six-character prefix, so "WMS | Ortho" gives "Ortho". This assumes the prefix sits
            ' at the start of the name.
            If sNom.Contains("WMS |") Then
                If cbWMS.SelectedItem = sNom.Substring(6, sNom.Length - 6) Then cbWMS.SelectedItem = Nothing
                ' SingleOrDefault throws if two entries share the name. An entry is removed from
                ' lWMS_used only when its iWID differs from the default value.
                Dim wmsEntry As WMS_used = lWMS_used.SingleOrDefault(Function(w) w.sName = sNom.Substring(6, sNom.Length - 6))
                If Not wmsEntry.iWID = Nothing Then lWMS_used.Remove(wmsEntry)
            End If

            SortLegend()
            SortLayers()
            ' Scale picture boxes store the scale image path in Tag(0). The stem with its last
            ' "scale" replaced by "proxy", such as dem_scale to dem_proxy, is compared with the
            ' removed layer's name.
            For Each pb As PictureBox In Controls.OfType(Of PictureBox)()
                If pb.Name.Contains("scale") Then
                    If Not IsNothing(pb.Tag) Then
                        Dim sScaleStem As String = IO.Path.GetFileNameWithoutExtension(pb.Tag(0))
                        If ReplaceLastOccurrence(sScaleStem, "scale", "proxy") = objListItem.SubItems(1).Text Then
                            Controls.Remove(pb)
                            ' The loop stops after the first removal, because Controls changes
                            ' while OfType is still enumerating it.
                            Exit For
                        End If
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Each of the nine tool handlers sets CursorMode, checks its own toolbar button and menu item
    ''' and unchecks the other eight of each, so both show the same tool. It then sets which mouse
    ''' events the map forwards, the bFireMouseUp flag, the tooltip and the status text.
    ''' </summary>
    Private Sub tsmiNone_Click(sender As Object, e As EventArgs) Handles tsmiNone.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmNone
        tbtNone.Checked = True
        tbtIdentify.Checked = False
        tbtSelect.Checked = False
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = False
        tbtPan.Checked = False
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = False

        tsmiNone.Checked = True
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = False
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = False

        ' With no tool, only mouse down and mouse up are forwarded. Movement and box drags are
        ' not.
        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = True
        AxMap1.SendMouseUp = True
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Identify forwards only mouse movement. It is the only mode that turns ToolTip1 on.
    ''' </summary>
    Private Sub tsmiIdentify_Click(sender As Object, e As EventArgs) Handles tsmiIdentify.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmIdentify
        tbtNone.Checked = False
        tbtIdentify.Checked = True
        tbtSelect.Checked = False
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = False
        tbtPan.Checked = False
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = False

        tsmiNone.Checked = False
        tsmiIdentify.Checked = True
        tsmiSelect.Checked = False
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = False

        AxMap1.SendMouseDown = False
        AxMap1.SendMouseUp = False
        AxMap1.SendMouseMove = True
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = False
        ToolTip1.Active = True
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Selection forwards down and up events and also turns on box-drag events.
    ''' </summary>
    Private Sub tsmiSelect_Click(sender As Object, e As EventArgs) Handles tsmiSelect.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmSelection
        tbtNone.Checked = False
        tbtIdentify.Checked = False
        tbtSelect.Checked = True
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = False
        tbtPan.Checked = False
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = False

        tsmiNone.Checked = False
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = True
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = False

        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = True
        AxMap1.SendMouseUp = True
        AxMap1.SendSelectBoxDrag = True
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fMap")
    End Sub
    ''' <summary>
    ''' Adding shapes uses the same event flags as Selection. The status text is built from two
    ''' resource strings, the second lowercased.
    ''' </summary>
    Private Sub tsmiCreate_Click(sender As Object, e As EventArgs) Handles tsmiCreate.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmAddShape
        tbtNone.Checked = False
        tbtIdentify.Checked = False
        tbtSelect.Checked = False
        tbtCreate.Checked = True
        tbtSelectPoly.Checked = False
        tbtPan.Checked = False
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = False

        tsmiNone.Checked = False
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = False
        tsmiCreate.Checked = True
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = False

        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = True
        AxMap1.SendMouseUp = True
        AxMap1.SendSelectBoxDrag = True
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Add") + " " + PublicSubsFcsVars.LocRM.GetString("sLbl4_fWarningConverg").ToLower
    End Sub


    ''' <summary>
    ''' Polygon selection forwards only mouse up. It is the only mode that sets bFireMouseUp to
    ''' True; every other handler resets it to False.
    ''' </summary>
    Private Sub tsmiPolySelect_Click(sender As Object, e As EventArgs) Handles tsmiPolySelect.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmSelectByPolygon
        tbtNone.Checked = False
        tbtIdentify.Checked = False
        tbtSelect.Checked = False
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = True
        tbtPan.Checked = False
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = False

        tsmiNone.Checked = False
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = False
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = True
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = False

        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = False
        AxMap1.SendMouseUp = True
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = True
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sMsg3_fMap")
    End Sub

    ''' <summary>
    ''' Pan, zoom in, zoom out and measure switch off all four forwarded mouse events, so the map
    ''' control handles these tools on its own.
    ''' </summary>
    Private Sub tsmiPan_Click(sender As Object, e As EventArgs) Handles tsmiPan.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmPan
        tbtNone.Checked = False
        tbtIdentify.Checked = False
        tbtSelect.Checked = False
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = False
        tbtPan.Checked = True
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = False

        tsmiNone.Checked = False
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = False
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = True
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = False

        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = False
        AxMap1.SendMouseUp = False
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Zoom in uses the same flags as Pan; only the cursor mode and the checked items differ.
    ''' </summary>
    Private Sub tsmiZoomIn_Click(sender As Object, e As EventArgs) Handles tsmiZoomIn.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmZoomIn
        tbtNone.Checked = False
        tbtIdentify.Checked = False
        tbtSelect.Checked = False
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = False
        tbtPan.Checked = False
        tbtZoomIn.Checked = True
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = False

        tsmiNone.Checked = False
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = False
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = True
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = False

        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = False
        AxMap1.SendMouseUp = False
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Zoom out mirrors Zoom in with the cursor mode cmZoomOut.
    ''' </summary>
    Private Sub tsmiZoomOut_Click(sender As Object, e As EventArgs) Handles tsmiZoomOut.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmZoomOut
        tbtNone.Checked = False
        tbtIdentify.Checked = False
        tbtSelect.Checked = False
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = False
        tbtPan.Checked = False
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = True
        tbtMeasure.Checked = False

        tsmiNone.Checked = False
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = False
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = True
        tsmiMeasure.Checked = False

        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = False
        AxMap1.SendMouseUp = False
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Measure uses cmMeasure with every forwarded event off and the tooltip inactive.
    ''' </summary>
    Private Sub tsmiMeasure_Click(sender As Object, e As EventArgs) Handles tsmiMeasure.Click
        AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmMeasure
        tbtNone.Checked = False
        tbtIdentify.Checked = False
        tbtSelect.Checked = False
        tbtCreate.Checked = False
        tbtSelectPoly.Checked = False
        tbtPan.Checked = False
        tbtZoomIn.Checked = False
        tbtZoomOut.Checked = False
        tbtMeasure.Checked = True

        tsmiNone.Checked = False
        tsmiIdentify.Checked = False
        tsmiSelect.Checked = False
        tsmiCreate.Checked = False
        tsmiPolySelect.Checked = False
        tsmiPan.Checked = False
        tsmiZoomIn.Checked = False
        tsmiZoomOut.Checked = False
        tsmiMeasure.Checked = True

        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = False
        AxMap1.SendMouseUp = False
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fMap")
    End Sub

End Class
