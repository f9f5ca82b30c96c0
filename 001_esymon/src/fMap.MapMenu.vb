' Handles the map window's menu commands: adding a vector or raster layer, removing a layer,
' finding a shape by its attributes, toggling adjacent selection, opening the options, about and
' contact dialogs, and zooming to a layer. The map control and the legend list view are kept in
' step through each legend row, which holds the layer position in column 0, the layer name in
' column 1 and the map layer handle in column 2. Removing, finding and zooming all reach the map
' layer through that handle. Adding or removing a layer ends with SortLegend and SortLayers so the
' two orders match again.
Imports System.IO
Imports MapWinGIS
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel


Partial Public Class fMap
    Inherits Form

#Region "Toolbar--Legend"

    ''' <summary>
    ''' Adds a file chosen in the dialog as a layer. If no .prj file beside it can be read, fDef_CRS
    ''' asks for an EPSG code and a new .prj is written. Shapefiles are reprojected to EPSG 3857 and
    ''' a temporary copy is shown. Rasters keep the projection from the .prj file or the dialog.
    ''' </summary>
    Private Sub tsmiAddLyr_Click(sender As Object, e As EventArgs) Handles tsmiAddLyr.Click
        Dim LayerFileName As String
        Dim LayerIndex As Integer
        Dim lvItem As ListViewItem
        Dim fm As New FileManager
        OpenFileDialog1.Filter = fm.CdlgFilter
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Redraw stays locked while the layer is built, so every exit after this point must
            ' unlock: the cancel path below and the unlock at the end.
            AxMap1.LockWindow(tkLockMode.lmLock)

            If fm.IsSupported(OpenFileDialog1.FileName) = False Then
                MsgBox(LocRM.GetString("sMsg7_fMap"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsg6_fMap"))
            Else
                Dim myProjEsymon As New GeoProjection
                Dim bPrjChanged As Boolean = False
                ' The .prj path is the chosen file's directory and base name plus ".prj", so
                ' C:\data\roads.shp is paired with C:\data\roads.prj.
                If Not (myProjEsymon.ReadFromFile(Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) & ".prj"))) Then
                    ' Marks that the projection came from the dialog, so it is assigned to the
                    ' shapefile below instead of relying on the file's own.
                    bPrjChanged = True
                    Dim frm As New fDef_CRS
                    Dim iEPSG As Integer
                    If frm.ShowDialog = DialogResult.OK Then
                        iEPSG = frm.iEPSG
                    Else
                        ' Cancelling the CRS dialog leaves without adding a layer, so the lock
                        ' taken above has to be released here.
                        AxMap1.LockWindow(tkLockMode.lmUnlock)
                        Return
                    End If
                    myProjEsymon.ImportFromEPSG(iEPSG)
                    myProjEsymon.WriteToFile(Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) & ".prj"))
                    LayerFileName = Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) & ".prj")
                Else
                    LayerFileName = Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) & ".prj")
                End If

                ' FileManager picks the open strategy itself; LastOpenStrategy is what separates
                ' the vector branch from the image branch.
                Dim Obj As Object = fm.Open(OpenFileDialog1.FileName)
                If fm.LastOpenIsSuccess Then
                    If fm.LastOpenStrategy = tkFileOpenStrategy.fosVectorLayer Then
                        Dim sf As MapWinGIS.Shapefile = TryCast(Obj, MapWinGIS.Shapefile)
                        If sf IsNot Nothing Then
                            If bPrjChanged Then
                                sf.GeoProjection = myProjEsymon
                            End If
                            Dim myProj3857 As New GeoProjection
                            Dim tmp As Integer
                            myProj3857.ImportFromEPSG(3857)
                            ' The layer is reprojected to Web Mercator (EPSG 3857); a Nothing
                            ' result means reprojection failed and the layer is not added.
                            Dim sfPM As MapWinGIS.Shapefile = sf.Reproject(myProj3857, tmp)
                            If sfPM Is Nothing Then
                                MsgBox(LocRM.GetString("sMsg8_fMap") & " " & sf.ErrorMsg(sf.LastErrorCode), MsgBoxStyle.Exclamation, LocRM.GetString("sMsg6_fMap"))
                            Else
                            ' The temporary name joins the source base name, "_pm_" and a
                            ' timestamp formatted yyyy-MM-dd_HH_mm_ss, so repeated adds of the
                            ' same file a second or more apart get distinct files.
                            Dim sOut As String = PublicSubsFcsVars.sAppLocalTemp & "\" & Path.GetFileNameWithoutExtension(sf.Filename) & "_pm_" & Now.ToString("yyyy-MM-dd_HH_mm_ss")
                            sfPM.SaveAs(sOut & ".shp")
                            myProj3857.WriteToFile(sOut & ".prj")

                            LayerIndex = AxMap1.AddLayer(sfPM, True)
                            ' AddLayer returns the layer handle; the shapefile is fetched back
                            ' from the map by that handle.
                            sfPM = AxMap1.Shapefile(LayerIndex)
                            ' The map takes the 3857 projection so it matches the reprojected
                            ' layer.
                            AxMap1.GeoProjection = myProj3857
                            AxMap1.ZoomToLayer(LayerIndex)

                            ' Each legend row holds position, name, handle and two zero columns;
                            ' the handle in column 2 is what removal, find and zoom later read.
                            lvItem = New ListViewItem(AxMap1.LayerPosition(LayerIndex))
                            lvItem.SubItems.Add(AxMap1.LayerName(LayerIndex))
                            lvItem.SubItems.Add(LayerIndex)
                            lvItem.SubItems.Add(0)
                            lvItem.SubItems.Add(0)

                            lvItem.Checked = True
                            lvLegend.Items.Add(lvItem)
                            End If
                            ' The source shapefile is closed on both outcomes; only the
                            ' reprojected copy, if one was made, stays on the map.
                            sf.Close()
                        End If
                    Else
                        Dim img As MapWinGIS.Image = TryCast(Obj, MapWinGIS.Image)
                        Dim iGrid As Grid
                        If img IsNot Nothing Then
                            iGrid = img.OpenAsGrid
                            ' Float and double grids are drawn through a proxy image with an
                            ' equal-interval FallLeaves gradient; other grid types are added as
                            ' the original image.
                            If iGrid.DataType = GridDataType.DoubleDataType Or iGrid.DataType = GridDataType.FloatDataType Then
                                Dim colorScheme As GridColorScheme = iGrid.GenerateColorScheme(tkGridSchemeGeneration.gsgEqualIntervals, PredefinedColorScheme.FallLeaves)
                                colorScheme.ApplyColoringType(ColoringType.GradientType)
                                img = iGrid.CreateImageProxy(colorScheme)
                                ' The scale image is created beside the source file only when it
                                ' does not already exist, so later adds reuse it.
                                If Not File.Exists(Path.GetDirectoryName(OpenFileDialog1.FileName) & "\" & Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName) & "_scale" & Path.GetExtension(OpenFileDialog1.FileName)) Then CreateScaleTif(iGrid, OpenFileDialog1.FileName)
                                AddScale(Path.Combine(Path.GetDirectoryName(OpenFileDialog1.FileName), Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)) & "_scale.tif", iGrid.Minimum, iGrid.Maximum, Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName), PredefinedColorScheme.FallLeaves, Nothing)
                            End If
                            LayerIndex = AxMap1.AddLayer(img, True)
                            img = AxMap1.Image(LayerIndex)
                            ' The raster gets the projection read from the .prj file or chosen in
                            ' the dialog, and the map switches to that projection.
                            img.SetProjection(myProjEsymon.ExportToProj4)
                            AxMap1.GeoProjection = myProjEsymon
                            AxMap1.ZoomToLayer(LayerIndex)

                            lvItem = New ListViewItem(AxMap1.LayerPosition(LayerIndex))
                            lvItem.SubItems.Add(AxMap1.LayerName(LayerIndex))
                            lvItem.SubItems.Add(LayerIndex)
                            lvItem.SubItems.Add(0)
                            lvItem.SubItems.Add(0)
                            ' A sixth column records the colour scheme name, only for grids drawn
                            ' with the gradient.
                            If iGrid.DataType = GridDataType.DoubleDataType Or iGrid.DataType = GridDataType.FloatDataType Then lvItem.SubItems.Add("FallLeaves")
                            iGrid.Close()
                            lvItem.Checked = True
                            lvLegend.Items.Add(lvItem)
                        End If
                    End If
                Else
                    MsgBox(LocRM.GetString("sMsg8_fMap") & " " & fm.ErrorMsg(fm.LastErrorCode), MsgBoxStyle.Exclamation, LocRM.GetString("sMsg6_fMap"))
                End If
                ' Sorting runs whether the open succeeded or failed.
                SortLegend()
                SortLayers()
            End If
            AxMap1.LockWindow(tkLockMode.lmUnlock)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected layer from the map through the handle in column 2 and drops its legend
    ''' row. It then clears dependent state: the area and monitor combo selections, the WMS entry
    ''' and the matching scale picture box.
    ''' </summary>
    Private Sub tsmiRemLyr_Click(sender As Object, e As EventArgs) Handles tsmiRemLyr.Click
        If lvLegend.SelectedItems.Count > 0 Then
            Dim iLvItem As ListViewItem
            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
            iLvItem = lvLegend.SelectedItems(0)
            lvLegend.Items.Remove(iLvItem)
            Dim i As Integer = 0
            For Each lvItem As ListViewItem In lvLegend.Items
                ' Positions are renumbered from 0 in list order; rows at 0, 1 and 3 after removing
                ' the row at 2 become 0, 1 and 2.
                lvItem.SubItems(0).Text = CStr(i)
                i = i + 1
            Next
            'Remove items from the ComboBoxes
            If iLvItem.SubItems(1).Text = tsComboArea.SelectedItem & " | " & tsComboMonitor.SelectedItem Then
                tsComboArea.SelectedItem = Nothing
                tsComboMonitor.SelectedItem = Nothing
            End If

            'Remove item from the cbWMS ComboBox
            Dim sName As String = iLvItem.SubItems(1).Text
            If sName.Contains("WMS |") Then
                ' WMS layer names are matched after dropping their first six characters, so "WMS |
                ' Orthophoto" is compared as "Orthophoto".
                If cbWMS.SelectedItem = sName.Substring(6, sName.Length - 6) Then
                    cbWMS.SelectedItem = Nothing
                End If
                ' SingleOrDefault throws if two entries in lWMS_used share the same name.
                Dim obj As WMS_used = lWMS_used.SingleOrDefault(Function(c) c.sName = sName.Substring(6, sName.Length - 6))
                If obj.iWID <> Nothing Then
                    lWMS_used.Remove(obj)
                End If
            End If
            SortLegend()
            SortLayers()
            ' A scale picture box's Tag(0) holds its scale file path. Replacing the last "scale"
            ' in its stem with "proxy" gives the layer name, so "dem_scale" matches a legend name
            ' "dem_proxy". Only the first match is removed, and leaving the loop right away avoids
            ' iterating the collection after changing it.
            For Each pic As PictureBox In Me.Controls.OfType(Of PictureBox)()
                If pic.Name.Contains("scale") Then
                    If Not IsNothing(pic.Tag) Then
                        Dim sScaleStem As String = IO.Path.GetFileNameWithoutExtension(CStr(pic.Tag(0)))
                        If ReplaceLastOccurrence(sScaleStem, "scale", "proxy") = iLvItem.SubItems(1).Text Then
                            Me.Controls.Remove(pic)
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
    End Sub
#End Region

#Region "Contextual MENU"
    ''' <summary>
    ''' Copies the selected shapefile's attribute table into a DataTable, with string fields typed
    ''' String and all other field types Double. Only the first two columns are shown for picking.
    ''' The chosen row's MWShapeID then gives the shape to select and zoom to, so that field has to
    ''' be among the first two.
    ''' </summary>
    Private Sub tsmiFindObject_Click(sender As Object, e As EventArgs) Handles tsmiFindObject.Click
        If IsNothing(lvLegend.SelectedItems) = False Then
            If lvLegend.SelectedItems.Count > 0 Then
                Dim li As ListViewItem = lvLegend.SelectedItems(0)
                Dim iHandle As Integer = li.SubItems(2).Text
                Dim sf As MapWinGIS.Shapefile = AxMap1.Shapefile(iHandle)
                If sf IsNot Nothing Then
                    Dim dtItems As New DataTable
                    For iCol As Integer = 0 To sf.Table.NumFields - 1
                        Dim col As FieldType = sf.Table.Field(iCol).Type
                        Dim c As New DataColumn
                        c.ColumnName = sf.Table.Field(iCol).Name
                        If col = FieldType.STRING_FIELD Then
                            c.DataType = Type.GetType("System.String")
                        Else
                            c.DataType = Type.GetType("System.Double")
                        End If
                        dtItems.Columns.Add(c)
                    Next
                    'Add rows
                    For lines As Integer = 0 To sf.Table.NumRows - 1
                        Dim r As DataRow = dtItems.NewRow
                        For icol As Integer = 0 To sf.Table.NumFields - 1
                            r(icol) = sf.Table.CellValue(icol, lines)
                        Next
                        dtItems.Rows.Add(r)
                    Next
                    ' Earlier selections are cleared so the zoom below covers only the chosen
                    ' shape.
                    sf.SelectNone()
                    Dim dt As New DataTable
                    dt = dtItems.Copy
                    Dim i As Integer = dt.Columns.Count - 1
                    ' Columns are dropped from the last index down to 2, keeping indexes valid as
                    ' they shift; five columns lose indexes 4, 3 and 2.
                    For j As Integer = i To 2 Step -1
                        dt.Columns.RemoveAt(j)
                    Next
                    Dim frmSelect As New fSelectGeneral(dt, 1, "Select object", False, False)
                    frmSelect.ShowDialog()

                    If frmSelect.SelectedItems IsNot Nothing Then
                        Dim myObjId As Integer
                        myObjId = frmSelect.SelectedItems.Rows(0).Item("MWShapeID")
                        sf.ShapeSelected(myObjId) = True
                        AxMap1.ZoomToSelected(iHandle)
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "Menus"
    ''' <summary>
    ''' Forces adjacent selection back on for layers it does not fit, then publishes the menu state
    ''' to blnAdjSelect. The monitor type is the text two characters after the first "|", so "Area1
    ''' | Piezometer" gives "Piezometer". It is looked up in dtTypMon, and FormRead values GeolPDF,
    ''' fSelectFile, fInklino and fDeformo force the check.
    ''' </summary>
    Private Sub tsmiAdjSelect_CheckedChanged(sender As Object, e As EventArgs) Handles tsmiAdjSelect.CheckedChanged
        Dim bDisableAdjSel As Boolean = False
        Try
            'Exclude for GeoPDFs, html files
            If lvLegend.SelectedItems.Count = 0 OrElse lvLegend.SelectedItems(0).SubItems.Count <= 1 Then
                bDisableAdjSel = True
            Else
                Dim sTypeMon As String
                sTypeMon = lvLegend.SelectedItems(0).SubItems(1).Text
                Dim idx As Integer = sTypeMon.IndexOf("|")
                If idx < 0 Then
                    bDisableAdjSel = True
                Else
                    ' Requires at least one character after "| "; a name ending in "|" or "| "
                    ' forces the check on.
                    If idx + 2 <= sTypeMon.Length - 1 Then
                        Dim sTypMon As String = sTypeMon.Substring(idx + 2)
                        If dtTypMon IsNot Nothing Then
                            ' Apostrophes are doubled so a type name containing one keeps the
                            ' filter expression valid.
                            Dim drTmp() As DataRow = dtTypMon.Select("myType = '" & sTypMon.Replace("'", "''") & "'")
                            If drTmp.Length > 0 Then
                                Dim sForm As String = Convert.ToString(drTmp(0).Item("FormRead"))
                                If sForm = "GeolPDF" Or sForm = "fSelectFile" Or sForm = "fInklino" Or sForm = "fDeformo" Then
                                    bDisableAdjSel = True
                                End If
                            End If
                        End If
                    Else
                        bDisableAdjSel = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure while reading the legend item keeps adjacent selection on.
            bDisableAdjSel = True
        End Try

        ' The check is forced only while a legend item is selected; with no selection the user's
        ' choice stands.
        If bDisableAdjSel AndAlso lvLegend.SelectedItems.Count > 0 Then tsmiAdjSelect.Checked = True
        PublicSubsFcsVars.blnAdjSelect = tsmiAdjSelect.Checked
    End Sub

    Private Sub tsmiOptions_Click(sender As Object, e As EventArgs) Handles tsmiOptions.Click
        Dim frmOptions As New fOptions
        frmOptions.ShowDialog()
    End Sub

    Private Sub tsmiContactAdmin_Click(sender As Object, e As EventArgs) Handles tsmiContactAdmin.Click
        Dim vh As New VersionHelper()
        ' The message body carries context for the administrator: class and handler, area, user,
        ' the MAC address and host name string, and the running version.
        Using f As New fSendMessageAdmin(LocRM.GetString("sLbl1_fSendMessageAdmin"), "", "", "Class: fMap; Sub: tsmiContactAdmin_Click, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
            f.ShowDialog()
        End Using
    End Sub

    Private Sub tsmiAbout_Click(sender As Object, e As EventArgs) Handles tsmiAbout.Click
        Using frmAbout As New fMap_about
            frmAbout.ShowDialog()
        End Using
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Cancelling the menu without a selection lets its item handlers index SelectedItems(0)
        ' without a check.
        If lvLegend.SelectedItems.Count = 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub cmiZoom2Lyr_Click(sender As Object, e As EventArgs) Handles cmiZoom2Lyr.Click
        ' Names starting with "wms" in any case are skipped, since zooming here needs a .prj file
        ' beside a layer file.
        Dim sType As String = lvLegend.SelectedItems(0).SubItems(1).Text
        If sType.Length < 3 OrElse sType.Substring(0, 3).ToLower <> "wms" Then
            Dim myProjEsymon As New GeoProjection
            Dim sPathFile As String = AxMap1.LayerFilename(lvLegend.SelectedItems(0).SubItems(2).Text)
            ' When the map reports no file name for the handle, column 5 of the legend row
            ' supplies the path.
            If sPathFile = "" Then
                sPathFile = lvLegend.SelectedItems(0).SubItems(5).Text
            End If
            myProjEsymon.ReadFromFile(Path.Combine(Path.GetDirectoryName(sPathFile), Path.GetFileNameWithoutExtension(sPathFile) & ".prj"))
            ' The map takes the layer's own projection before zooming, so the extent is computed
            ' in that system.
            AxMap1.GeoProjection = myProjEsymon
            AxMap1.ZoomToLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
        End If
    End Sub
#End Region

End Class
