' Menu handlers on the map form, each of which first checks the MySQL connection and then opens a
' dialog. Some handlers then change the map. Two handlers add a shapefile layer to AxMap1 and
' register it in lvLegend. The other handlers use that legend layout too: subitem 1 holds the
' layer name and subitem 2 holds the layer handle. The extensometry handler reloads map layers for
' areas and monitorings edited in its dialog by removing the matching legend entries and
' reselecting the area and monitoring combos. Interpolation and snapshot results come back through
' dialog properties and temporary files in sAppLocalTemp.
Imports MapWinGIS
Imports MySql.Data.MySqlClient

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the listed roles, compared case-insensitively, can open the extensometry editor. After
    ''' it closes, each edited area and monitoring pair is reloaded on the map. If nothing was
    ''' edited, the current selection is left as it is.
    ''' </summary>
    Private Sub tsmiExtenzometrie_Click(sender As Object, e As EventArgs) Handles tsmiExtenzometrie.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
            Dim fEx As New fExtenzoEdit

            fEx.ShowDialog()

            ' Each entry is a list whose item 0 is the area and item 1 is the monitoring name.
            ' Distinct compares these inner lists by reference, so two lists with equal contents
            ' both stay.
            Dim alTemp As List(Of List(Of String)) = fEx.AreasEdited
            Dim bMyEdited As Boolean = False
            alTemp = alTemp.Distinct.ToList
            If alTemp.Count > 0 Then
                For Each al As List(Of String) In alTemp
                    For Each lv As ListViewItem In lvLegend.Items
                        ' A legend entry matches when its name contains the text "area |
                        ' monitoring", for example "North | Piezo" for area North and monitoring
                        ' Piezo.
                        If lv.SubItems.Item(1).Text.Contains(al(0) & " | " & al(1)) Then
                            ' Both combos are cleared before the layer is removed, so that the
                            ' reselection below starts from an empty selection.
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lv.Selected = True
                            ' Subitem 2 of a legend entry is the layer handle, so the map layer is
                            ' removed before its legend row is removed.
                            AxMap1.RemoveLayer(CInt(lvLegend.SelectedItems(0).SubItems(2).Text))
                            Dim itm As ListViewItem = lvLegend.SelectedItems(0)
                            lvLegend.Items.Remove(itm)
                            sLastArea = ""
                            sLastMonitoring = ""

                            tsComboArea.SelectedItem = al(0)
                            ' The handler is called directly after the area is set. The loop below
                            ' then selects al(1) only if tsComboMonitor lists it, so a monitoring
                            ' that is no longer offered is simply left unselected.
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, EventArgs.Empty)

                            For i As Integer = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = al(1) Then tsComboMonitor.SelectedItem = al(1)
                            Next

                            bMyEdited = True
                        End If
                    Next
                Next
            Else
                ' With no edited pairs, bMyEdited is set so the refresh below is skipped.
                bMyEdited = True
            End If

            ' Edits were reported but no legend layer matched them. The current area is set to -1
            ' and back to force a selection change, and then the previous monitoring is restored.
            ' For example, area A with monitoring M is cleared, set back to A, and then M is
            ' selected again.
            If bMyEdited = False Then
                If IsNothing(tsComboArea.SelectedItem) = False Then
                    Dim sTemp As String = tsComboArea.SelectedItem
                    Dim sTemp2 As String = ""

                    If IsNothing(tsComboMonitor.SelectedItem) = False Then
                        sTemp2 = tsComboMonitor.SelectedItem
                    End If

                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = sTemp

                    If sTemp2 <> "" Then
                        tsComboMonitor.SelectedItem = sTemp2
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the first selected object is used. Readers get a read-only report, and all other roles
    ''' get the fGTMGeolDok form.
    ''' </summary>
    Private Sub tsmiSelectObject_Click(sender As Object, e As EventArgs)
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim fSearch As New fSearchObject("geol_dok", AreaName)
        fSearch.ShowDialog()
        Dim alTemp As List(Of String) = fSearch.SelectedObjects

        If alTemp.Count > 0 Then
            If UserRole.ToLower = "reader" Then
                Dim dt As New DataTable
                Cursor.Current = Cursors.WaitCursor
                dt = FillTable4Report(alTemp(0))
                Cursor.Current = Cursors.Default
                Dim fRep As New fReportViewer(alTemp(0))
                Dim mySQL As String = "SELECT * FROM AreaForms WHERE Area = @Area AND myCase = 'GeologDocTunnel';"
                Dim da As New MySqlDataAdapter(mySQL, conn)
                da.SelectCommand.Parameters.AddWithValue("@Area", AreaName)
                Dim dtForm As New DataTable
                dtForm.Clear()
                da.Fill(dtForm)
                Dim drr As DataRow()

                ' The table name returned by FillTable4Report decides which configured form is
                ' used: "btx" chooses the btx row, and any other name chooses the block row.
                If dt.TableName = "btx" Then
                    drr = dtForm.Select("myType = 'btx'")
                Else
                    drr = dtForm.Select("myType = 'block'")
                End If
                ' If the area has no matching AreaForms row, the handler returns without showing
                ' the viewer.
                If drr.Length = 0 Then Exit Sub

                fRep.ReportViewer1.LocalReport.DataSources(0).Value = dt
                ' The Form column must name a report embedded under the esymon namespace.
                fRep.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & drr(0)("Form")
                fRep.ReportViewer1.LocalReport.EnableExternalImages = True
                fRep.Show()

            Else
                Dim fGTM As New fGTMGeolDok(alTemp(0), False)
                fGTM.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The selected area is passed to the dialog, or an empty string when no area is selected.
    ''' </summary>
    Private Sub tsmiLastChanges_Click(sender As Object, e As EventArgs) Handles tsmiLastChanges.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim fLast As fLastChanges

        If tsComboArea.SelectedItem IsNot Nothing Then
            fLast = New fLastChanges(tsComboArea.SelectedItem)
        Else
            fLast = New fLastChanges("")
        End If

        fLast.ShowDialog()
    End Sub

    ''' <summary>
    ''' When the dialog returns OK, the shapefile at strShapeName is loaded together with the .prj
    ''' beside it. A layer detected as EPSG 4326 is added as it is. Any other code, including a
    ''' failed detection because the result is not checked, causes the layer to be reprojected to
    ''' EPSG 3857 first.
    ''' </summary>
    Private Sub tsmiData4Grid_Click(sender As Object, e As EventArgs) Handles tsmiData4Grid.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim fLast As New fData4Grid

        If fLast.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim shp As MapWinGIS.Shapefile = New MapWinGIS.Shapefile

            If Not shp.Open(strShapeName) Then
                MessageBox.Show("Failed to open shapefile: " & shp.ErrorMsg(shp.LastErrorCode))
            Else
                Dim pGPr As New MapWinGIS.GeoProjection
                pGPr.ReadFromFile(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(strShapeName), System.IO.Path.GetFileNameWithoutExtension(strShapeName) & ".prj"))
                shp.GeoProjection = pGPr
                Dim myEPSG As Integer
                Dim iShp As Integer
                Dim iLabel As Integer

                pGPr.TryAutoDetectEpsg(myEPSG)

                ' For example, a detected code of 32633 takes this branch, and the map is switched
                ' to 3857.
                If myEPSG <> 4326 Then
                    Dim pGPrNew As New MapWinGIS.GeoProjection
                    Dim iCount As Integer

                    pGPrNew.ImportFromEPSG(3857)

                    Dim shpTemp As MapWinGIS.Shapefile = shp.Reproject(pGPrNew, iCount)
                    ' The copy is saved in the temp folder as the original name plus "_pm_" and a
                    ' yyyy-MM-dd_HH_mm_ss timestamp. A new name is made on each run, so earlier
                    ' copies are not overwritten.
                    Dim sNameSave = sAppLocalTemp & "\" & System.IO.Path.GetFileNameWithoutExtension(shp.Filename) & "_pm_" & Date.Now.ToString("yyyy-MM-dd_HH_mm_ss")
                    shpTemp.SaveAs(sNameSave & ".shp")
                    ' The target projection is written to a .prj beside the saved .shp so the copy
                    ' can be reopened with its projection.
                    pGPrNew.WriteToFile(sNameSave & ".prj")
                    shp.Close()

                    iShp = AxMap1.AddLayer(shpTemp, True)
                    ' The label and symbol settings are applied to the shapefile fetched back from
                    ' the map by its handle.
                    shpTemp = AxMap1.Shapefile(iShp)

                    shpTemp.StartEditingShapes(True)
                    ' Labels show the field at index 1, placed at each shape's centroid, so the
                    ' shapefile needs at least two fields.
                    iLabel = shpTemp.Labels.Generate("[" & shpTemp.Field(1).Name & "]", tkLabelPositioning.lpCentroid, False)
                    shpTemp.Labels.TextRenderingHint = 0
                    shpTemp.Labels.Synchronized = True
                    shpTemp.StopEditingShapes(True, True)
                    shpTemp.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsDiamond)
                    shpTemp.Labels.Synchronized = True

                    AxMap1.GeoProjection = pGPrNew
                    AxMap1.ZoomToLayer(iShp)
                Else
                    iShp = AxMap1.AddLayer(shp, True)

                    shp = AxMap1.Shapefile(iShp)

                    shp.StartEditingShapes(True)
                    iLabel = shp.Labels.Generate("[" & shp.Field(1).Name & "]", tkLabelPositioning.lpCentroid, False)
                    shp.Labels.TextRenderingHint = 0
                    shp.Labels.Synchronized = True
                    shp.StopEditingShapes(True, True)
                    shp.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsDiamond)
                    shp.Labels.Synchronized = True

                    AxMap1.GeoProjection = pGPr
                    AxMap1.ZoomToLayer(iShp)
                End If

                ' Legend columns are, in order: layer position, layer name, handle, label index
                ' and a trailing 0. The other handlers on this form read the handle from index 2.
                Dim lvi As New ListViewItem(AxMap1.LayerPosition(iShp))
                lvi.SubItems.Add(AxMap1.LayerName(iShp))
                lvi.SubItems.Add(iShp)
                lvi.SubItems.Add(iLabel)
                lvi.SubItems.Add(0)
                lvi.Checked = True

                lvLegend.Items.Add(lvi)

                SortLegend()
                SortLayers()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every point layer that has at least one double field is offered to the interpolation dialog
    ''' as one row holding its name, its double field names and its file path. With no layers at
    ''' all, only a warning is shown.
    ''' </summary>
    Private Sub tsmiInterpolation_Click(sender As Object, e As EventArgs) Handles tsmiInterpolation.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        If AxMap1.NumLayers > 0 Then
            Dim dt As DataTable = New DataTable
            Dim dc As DataColumn = New DataColumn

            dc.ColumnName = "Layer"
            dc.DataType = System.Type.GetType("System.String")
            dt.Columns.Add(dc)

            dc = New DataColumn
            dc.ColumnName = "Fields"
            dc.DataType = System.Type.GetType("System.String")
            dt.Columns.Add(dc)

            dc = New DataColumn
            dc.ColumnName = "Path"
            dc.DataType = System.Type.GetType("System.String")
            dt.Columns.Add(dc)

            For i As Integer = 0 To AxMap1.NumLayers - 1
                Dim iHand As Integer = AxMap1.LayerHandle(i)
                Dim shp As MapWinGIS.Shapefile = AxMap1.Shapefile(iHand)

                If IsNothing(shp) = False Then
                    If shp.ShapefileType = ShpfileType.SHP_POINT Then
                        Dim sField As String = ""

                        For iField As Integer = 0 To shp.Table.NumFields - 1
                            Dim eFieldType As MapWinGIS.FieldType = shp.Table.Field(iField).Type

                            If eFieldType = MapWinGIS.FieldType.DOUBLE_FIELD Then
                                ' Each double field name gets a trailing comma. For example,
                                ' fields Z and Depth give "Z,Depth," and the next step trims the
                                ' result to "Z,Depth".
                                sField = sField & shp.Field(iField).Name & ","
                            End If
                        Next

                        ' Point layers with no double fields are left out of the table.
                        If sField.Length > 0 Then
                            sField = Strings.Left(sField, Len(sField) - 1)

                            Dim Dr As DataRow = dt.NewRow
                            Dr.Item("Layer") = AxMap1.LayerName(iHand)
                            Dr.Item("Fields") = sField
                            Dr.Item("Path") = AxMap1.LayerFilename(iHand)
                            dt.Rows.Add(Dr)
                        End If
                    End If
                End If
            Next

            Dim fInter As New fInterpolation(dt)
            fInter.ShowDialog()

            Dim sTemp As String = fInter.OutputGrid

            ' An empty OutputGrid means no grid was produced, so no grid or scale is added.
            If sTemp <> "" Then
                AddNewGrid(sTemp, fInter.OutputContour, fInter.OutputContourInterval)
                Dim sc As MapWinGIS.PredefinedColorScheme = MapWinGIS.PredefinedColorScheme.Rainbow

                AddScale(fInter.OutputGrid_scale, fInter.Zminimum, fInter.Zmaximum, fInter.Parameter, sc, Nothing)
            End If
        Else
            MsgBox(LocRM.GetString("sMsg4_fMap"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInterpolation"))
        End If
    End Sub

    Private Sub tsmiSnapShot_Click(sender As Object, e As EventArgs) Handles tsmiSnapShot.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        ' The default scale is 1. A value that is not numeric or not positive ends the handler.
        Dim snapShotScale As String = InputBox(LocRM.GetString("sLbl42_fMap"), LocRM.GetString("sLbl43_fMap"), 1)

        If IsNumeric(snapShotScale) = False Then Exit Sub

        If snapShotScale <= 0 Then Exit Sub

        ' This is the snapshot width in pixels. For example, a map 800 pixels wide at scale 2
        ' gives 1600.
        Dim scalePX As Integer = AxMap1.Width * snapShotScale

        Dim xBMin As Double
        Dim yBMin As Double
        ' The pixel corners (0,0) and (Width,Height) are converted to map coordinates, so the
        ' snapshot covers exactly the visible extent.
        AxMap1.PixelToProj(0, 0, xBMin, yBMin)

        Dim xBMax As Double
        Dim yBMax As Double
        AxMap1.PixelToProj(AxMap1.Width, AxMap1.Height, xBMax, yBMax)

        Dim imgSnap = AxMap1.SnapShot3(xBMin, xBMax, yBMin, yBMax, scalePX)
        Dim sFile As String = System.IO.Path.Combine(sAppLocalTemp, "Snap.png")
        imgSnap.Save(sFile, False, MapWinGIS.ImageType.USE_FILE_EXTENSION)
        imgSnap.Close()

        ' Only the first control whose name contains "scale_" is considered. The loop ends there
        ' even when that control is not a PictureBox.
        For Each ctrl As Control In Me.Controls
            If ctrl.Name.Contains("scale_") Then
                Dim pb As PictureBox = TryCast(ctrl, PictureBox)

                If IsNothing(pb) = False Then
                    ' Image.FromFile keeps Snap.png open until the image is disposed, so the
                    ' composited result is saved under a different name, Snap_scale.png.
                    Dim Img As System.Drawing.Image = System.Drawing.Image.FromFile(sFile)

                    Using g = Graphics.FromImage(Img)
                        Dim imageSize = pb.Image
                        ' The scale image is placed 10 pixels from the right edge and centered
                        ' vertically. For example, a 1600x1000 snapshot with a 100x300 scale puts
                        ' it at X=1490 and Y=350.
                        Dim imagePosition As New PointF With {
                            .X = Img.Width - imageSize.Width - 10,
                            .Y = Img.Height / 2 - imageSize.Height / 2
                        }
                        g.DrawRectangle(New Pen(New SolidBrush(Color.White)), imagePosition.X, imagePosition.Y, imageSize.Width, imageSize.Height)
                        ' A white box is filled behind the scale image so that it stays readable
                        ' over the map.
                        g.FillRectangle(New SolidBrush(Color.White), imagePosition.X, imagePosition.Y, imageSize.Width, imageSize.Height)
                        g.DrawImage(imageSize, imagePosition)
                    End Using

                    sFile = System.IO.Path.Combine(sAppLocalTemp, "Snap_scale.png")
                    Img.Save(sFile)
                    Img.Dispose()
                End If

                Exit For
            End If
        Next

        ' The viewer shows Snap_scale.png when a scale was drawn onto the snapshot, and Snap.png
        ' otherwise.
        Dim fView As New fViewPicture(sFile, 4)
        fView.ShowDialog()

    End Sub

    Private Sub tsmiDiskont_Click(sender As Object, e As EventArgs) Handles tsmiDiskont.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim fExp As New fExportDiscont("")

        fExp.ShowDialog()

        ' OutputShapeFile holds the source table name in item 0 and the shapefile path in item 1.
        ' It is Nothing when the dialog produced no output.
        If IsNothing(fExp.OutputShapeFile) = False Then
            Dim sTable As String = fExp.OutputShapeFile(0)
            Dim sShapefile As String = fExp.OutputShapeFile(1)

            If System.IO.File.Exists(sShapefile) Then
                Dim shp As MapWinGIS.Shapefile = New MapWinGIS.Shapefile

                If Not shp.Open(sShapefile) Then
                    MessageBox.Show("Failed to open shapefile: " & shp.ErrorMsg(shp.LastErrorCode))
                Else
                    Dim pGPr As New MapWinGIS.GeoProjection

                    pGPr.ReadFromFile(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sShapefile), System.IO.Path.GetFileNameWithoutExtension(sShapefile) & ".prj"))
                    shp.GeoProjection = pGPr

                    Dim iShp As Integer
                    Dim iLabel As Integer
                    Dim lvItem As ListViewItem
                    iShp = AxMap1.AddLayer(shp, True)

                    shp = AxMap1.Shapefile(iShp)

                    ' The styling depends on the exported table. Any other table name gets no
                    ' styling, and for "rmr" iLabel stays 0 in the legend.
                    Select Case sTable
                        Case "discont"
                            shp.StartEditingShapes(True)
                            ' Discontinuity labels show the field at index 5, placed at an
                            ' interior point of each shape.
                            iLabel = shp.Labels.Generate("[" & shp.Field(5).Name & "]", tkLabelPositioning.lpInteriorPoint, False)
                            shp.Labels.TextRenderingHint = 0
                            shp.Labels.FrameVisible = False

                            Dim clr As Color = Color.FromArgb(Color.White.A, Color.White.R, Color.White.G, Color.White.B)
                            ' The signed ARGB integer is reinterpreted bit for bit as an unsigned
                            ' value, without numeric conversion. Opaque white, -1 as Integer,
                            ' becomes 4294967295, whereas converting it with CUInt would overflow.
                            Dim b() As Byte = BitConverter.GetBytes(clr.ToArgb)
                            shp.Labels.HaloColor = BitConverter.ToUInt32(b, 0)
                            shp.Labels.HaloSize = 6
                            shp.Labels.HaloVisible = True

                            shp.Labels.Synchronized = True
                            shp.StopEditingShapes(True, True)
                            shp.Labels.Synchronized = True
                        Case "rmr"
                            Dim utils As MapWinGIS.Utils = New MapWinGIS.Utils()
                            Dim ramp As MapWinGIS.ColorScheme = New MapWinGIS.ColorScheme()

                            shp.DefaultDrawingOptions.PointSize = 9

                            ramp.SetColors4(MapWinGIS.PredefinedColorScheme.ReversedRainbow)
                            ' Categories are built on field index 10 over its minimum to maximum
                            ' range. The graduated reversed-rainbow ramp then colors the points by
                            ' that value.
                            shp.Categories.AddRange(10, tkClassificationType.ctUniqueValues, 10, shp.Table.MinValue(10), shp.Table.MaxValue(10))
                            shp.Categories.ApplyColorScheme(MapWinGIS.tkColorSchemeType.ctSchemeGraduated, ramp)
                            shp.Categories.ApplyExpressions()
                            AxMap1.Redraw()
                    End Select

                    ' The map takes the projection read from the exported layer's .prj.
                    AxMap1.GeoProjection = pGPr
                    AxMap1.ZoomToLayer(iShp)

                    lvItem = New ListViewItem(AxMap1.LayerPosition(iShp))
                    lvItem.SubItems.Add(AxMap1.LayerName(iShp))
                    lvItem.SubItems.Add(iShp)
                    lvItem.SubItems.Add(iLabel)
                    lvItem.SubItems.Add(0)
                    lvItem.Checked = True

                    lvLegend.Items.Add(lvItem)

                    Call SortLegend()
                    Call SortLayers()

                End If
            End If
        End If
    End Sub

    Private Sub tsmiCoordFaces_Click(sender As Object, e As EventArgs) Handles tsmiCoordFaces.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        ' The dialog is opened with an empty string argument, and nothing is read back from it
        ' after it closes.
        Dim fSep As New fCoordFaces("")

        fSep.ShowDialog()
    End Sub

    Private Sub tsmiExportGeolDok_Click(sender As Object, e As EventArgs) Handles tsmiExportGeolDok.Click
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        ' As with the face coordinates dialog, this one is opened with an empty string, and
        ' nothing is read back from it.
        Dim fSep As New fExportGeolDok("")

        fSep.ShowDialog()
    End Sub

End Class
