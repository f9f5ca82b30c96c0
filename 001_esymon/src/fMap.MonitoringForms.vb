' Menu handlers on the main map form that open the monitoring forms and then bring the map in line
' with what those forms changed. For editing roles, a handler shows a modal editor and reads its
' AreasEdited list of area/type pairs. For each pair it removes every legend layer whose name
' contains "area | type", clears sLastArea and sLastMonitoring, and calls
' tsComboArea_SelectedIndexChanged so the area is loaded again, then reselects the type. Other
' roles pick one object through fSearchObject and get a report or a file view. The handlers share
' conn, the two toolbar combos, lvLegend and AxMap1; legend column 2 holds the map layer handle
' that RemoveLayer needs.
Imports MapWinGIS
Imports MySql.Data
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Readers get a read-only report for one chosen object. Every other role gets the editing
    ''' form, followed by the map refresh.
    ''' </summary>
    Private Sub tsmiGeolDok_Click(sender As Object, e As EventArgs) Handles tsmiGeolDok.Click
        ' The role is lowercased first, so "Reader" and "READER" also take the read-only path.
        If (UserRole.ToLower = "reader") Then
            ' рида користувачам доступно лише читання
            Dim sFindForm As New fSearchObject("geol_dok", CStr(tsComboArea.SelectedItem))
            ' The search is limited to "geol_dok" objects in the current area. ShowDialog blocks
            ' until the dialog closes, so SelectedObjects is final on the next line.
            sFindForm.ShowDialog()
            ' Only the first selected object is used. An empty list skips everything, and the
            ' connection is checked only after something was picked.
            Dim mySelectionRes As List(Of String) = sFindForm.SelectedObjects

            If mySelectionRes.Count > 0 Then
                If Not (CheckAndUpdateMySQLConnection(conn)) Then Exit Sub

                ' заповнення таблиці  даними з БД  
                Dim dtGeoDok As New DataTable
                Cursor.Current = Cursors.WaitCursor
                ' The returned table's TableName also picks the report layout below. The wait
                ' cursor is shown only while this data loads.
                dtGeoDok = FillTable4Report(CInt(mySelectionRes(0).ToString))
                Cursor.Current = Cursors.Default

                ' будуємо звіти 
                Dim fViewer As New fReportViewer(CInt(mySelectionRes(0)))

                ' AreaForms maps an area and the case 'GeologDocTunnel' to one report per myType.
                ' AreaName is used here, not the combo selection, and Nothing is sent as an empty
                ' string.
                Dim strSQLx As String =
                "SELECT * FROM AreaForms WHERE Area = @area" &
                " AND myCase = 'GeologDocTunnel';"
                Dim daTypesection As New MySqlDataAdapter(strSQLx, conn)
                daTypesection.SelectCommand.Parameters.AddWithValue("@area", If(AreaName, ""))
                Dim dtTypeSection As New DataTable
                dtTypeSection.Clear()
                daTypesection.Fill(dtTypeSection)

                Dim drTypeSection() As DataRow
                ' A table named "btx" gets the btx layout; any other name gets the block layout.
                If dtGeoDok.TableName = "btx" Then
                    drTypeSection = dtTypeSection.Select("myType = 'btx'")
                Else
                    drTypeSection = dtTypeSection.Select("myType = 'block'")
                End If
                ' If the area has no layout for that type, the handler returns without showing the
                ' viewer.
                If drTypeSection.Length = 0 Then Exit Sub

                ' задаємо джерело даних  
                fViewer.ReportViewer1.LocalReport.DataSources.Item(0).Value = dtGeoDok

                ' Формуємо форму та задаємо шлях до неї
                fViewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & drTypeSection(0)("Form")
                ' The report resource is "esymon." followed by the Form column of the first
                ' matching row, so that value must name an embedded resource. External images are
                ' enabled so the report can show images it references from outside the assembly.
                fViewer.ReportViewer1.LocalReport.EnableExternalImages = True

                ' The viewer is opened modeless, so the handler ends while the report stays open.
                fViewer.Show()
            End If
        Else
            ' інші користувачі  можуть додавати, edagyvaty чи vydaliatyий показ даних 
            Dim myGTMGeolDokForm As New fGTMGeolDok(-1, False)
            ' ShowDialog blocks, so AreasEdited is read only after the editor has closed.
            myGTMGeolDokForm.ShowDialog()

            ' Each entry is a list with the area at index 0 and the monitoring type at index 1.
            Dim myAreas As List(Of List(Of String)) = myGTMGeolDokForm.AreasEdited
            Dim areaFound As Boolean = False

            ' Distinct compares the inner lists by reference. It drops only repeated references to
            ' the same list object, not separate lists that hold equal strings.
            myAreas = myAreas.Distinct.ToList

            If myAreas.Count > 0 Then

                ' The zoom and extents are saved because reloading areas through the combo handler
                ' can move the view. They are restored after the loop; the other refresh handlers
                ' below do not do this.
                Dim myZoom As Double = AxMap1.ZoomPercent
                Dim myExtents As MapWinGIS.Extents = AxMap1.GeographicExtents

                For Each areaTopoobType In myAreas
                    For Each lvItem As ListViewItem In lvLegend.Items
                        ' Matching is by substring of the layer name in legend column 1. For
                        ' example, area "A1" with type "T" gives "A1 | T", which matches any name
                        ' containing that text.
                        If lvItem.SubItems(1).Text.Contains(areaTopoobType(0) & " | " & areaTopoobType(1)) Then
                            'Select the item on the map (but on post-edit remove this layer and add "updated" layer)
                            tsComboArea.SelectedItem = Nothing
                            ' Both combos are emptied first, so assigning the area again below is
                            ' a change from nothing.
                            tsComboMonitor.SelectedItem = Nothing
                            ' Selecting the row makes it reachable as SelectedItems(0). The next
                            ' two lines rely on that to get the layer handle from column 2 and to
                            ' remove the row.
                            lvItem.Selected = True
                            AxMap1.RemoveLayer(CInt(lvLegend.SelectedItems(0).SubItems(2).Text))
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            'Try to choose selected area and then select in legend
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = areaTopoobType(0)
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            ' The type is selected only if the reloaded monitoring combo offers
                            ' it. The loop stops at the first match.
                            For i As Integer = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items.Item(i).ToString = areaTopoobType(1) Then
                                    tsComboMonitor.SelectedItem = areaTopoobType(1)
                                    Exit For
                                End If
                            Next

                            ' areaFound becomes True only when at least one legend layer matched
                            ' an edited pair.
                            areaFound = True
                        End If
                    Next
                Next

                AxMap1.ZoomPercent = myZoom
                AxMap1.SetGeographicExtents(myExtents)
            Else
                ' An empty edit list counts as found, which skips the fallback below.
                areaFound = True
            End If

            ' Fallback for edits that matched no legend layer: the current area is reselected.
            ' SelectedIndex = -1 comes first so that assigning the same area again is a real
            ' change. For example, with area "A" and type "T", the steps run -1, "A", "T".
            If Not areaFound Then
                'try to select item in combobox
                If Not (IsNothing(tsComboArea.SelectedItem)) Then
                    Dim myTSArea As String = CStr(tsComboArea.SelectedItem)
                    Dim myTSType As String = ""
                    If Not (IsNothing(tsComboMonitor.SelectedItem)) Then
                        myTSType = CStr(tsComboMonitor.SelectedItem)
                    End If

                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = myTSArea
                    If myTSType <> "" Then
                        tsComboMonitor.SelectedItem = myTSType
                    End If
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' The connection is checked for every role. Six lowercased roles get the convergence editor
    ''' with the same refresh as above, without saving the zoom. Other roles search "konverg"
    ''' objects and open a file picker for the first one.
    ''' </summary>
    Private Sub tsmiKonvergence_Click(sender As Object, e As EventArgs) Handles tsmiKonvergence.Click
        If Not (CheckAndUpdateMySQLConnection(conn)) Then Exit Sub

        If (UserRole.ToLower = "master") Or (UserRole.ToLower = "supervizor") Or (UserRole.ToLower = "localadmin") Or (UserRole.ToLower = "geologist") Or (UserRole.ToLower = "geophysicist") Or (UserRole.ToLower = "surveyor") Then
            Dim myForm As New fConvergence()
            myForm.ShowDialog()

            Dim myAreas As List(Of List(Of String)) = myForm.AreasEdited
            Dim areaFound As Boolean = False

            ' The same reference-based Distinct as in the geological handler.
            myAreas = myAreas.Distinct.ToList

            If myAreas.Count > 0 Then

                For Each areaTopoobType In myAreas
                    For Each lvItem As ListViewItem In lvLegend.Items
                        If lvItem.SubItems(1).Text.Contains(areaTopoobType(0) & " | " & areaTopoobType(1)) Then

                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing

                            lvItem.Selected = True

                            ' The layer handle is read from legend column 2 of the row selected
                            ' just above.
                            AxMap1.RemoveLayer(CInt(lvLegend.SelectedItems(0).SubItems(2).Text))
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = areaTopoobType(0)

                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            ' There is no Exit For here, so the scan continues. Any later match
                            ' selects the same string, so the result is the same.
                            For i As Integer = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items.Item(i).ToString = areaTopoobType(1) Then
                                    tsComboMonitor.SelectedItem = areaTopoobType(1)

                                End If
                            Next

                            areaFound = True
                        End If
                    Next
                Next

            Else
                areaFound = True
            End If

            ' The same reselect fallback as in the geological documentation handler.
            If Not areaFound Then
                'try to select item in combobox
                If Not (IsNothing(tsComboArea.SelectedItem)) Then
                    Dim myTSArea As String = CStr(tsComboArea.SelectedItem)
                    Dim myTSType As String = ""
                    If Not (IsNothing(tsComboMonitor.SelectedItem)) Then
                        myTSType = CStr(tsComboMonitor.SelectedItem)
                    End If

                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = myTSArea
                    If myTSType <> "" Then
                        tsComboMonitor.SelectedItem = myTSType
                    End If
                End If
            End If

        Else
            Dim sFindForm As New fSearchObject("konverg", CStr(tsComboArea.SelectedItem))
            sFindForm.ShowDialog()

            Dim mySelectionRes As List(Of String) = sFindForm.SelectedObjects

            If mySelectionRes.Count > 0 Then
                ' The first selection must be an integer string, or CInt throws before the picker
                ' opens.
                Dim FileSelect As New fSelectFile(CInt(mySelectionRes(0).ToString))
                FileSelect.ShowDialog()

            End If

        End If
    End Sub

    ''' <summary>
    ''' The query counts points per monitoring type in the selected area. It uses the per-user view
    ''' vTypMon_ followed by UserName and keeps only types whose FormWrite is 'fConvergence'. With
    ''' zero rows a warning is shown. With one row the warning form opens with that type preset;
    ''' with more rows it opens with an empty type.
    ''' </summary>
    Private Sub tsmiConvergWarning_Click(sender As Object, e As EventArgs) Handles tsmiConvergWarning.Click
        Dim dtResult As New DataTable
        Dim daConverg As MySqlDataAdapter
        Dim strSQLConverg As String =
            "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, " &
            "COUNT(OID) AS NumObjs FROM vTypMon_" & UserName & " " &
            "INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type AND " &
            "vTypMon_" & UserName & ".Area = Objects_pnts.Area " &
            "WHERE vTypMon_" & UserName & ".Area = @area AND FormWrite = 'fConvergence'" &
            "GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"
        daConverg = New MySqlDataAdapter(strSQLConverg, conn)
        ' When no area is selected, CStr gives Nothing and an empty string is sent as @area.
        daConverg.SelectCommand.Parameters.AddWithValue("@area", If(CStr(tsComboArea.SelectedItem), ""))
        daConverg.Fill(dtResult)

        If dtResult.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg1_fExportDiscont"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly,
                   LocRM.GetString("sLbl1_fWarningConverg"))
            Exit Sub
        End If

        ' Exactly one type: it is passed to the form so the user does not have to choose it.
        If dtResult.Rows.Count = 1 Then
            'Відкриваємо відповідну форму
            Dim fConvergWarn As New fWarningConverg(CStr(tsComboArea.SelectedItem),
                                                    CStr(dtResult.Rows(0)("myType")),
                                                    Nothing)
            fConvergWarn.ShowDialog()
        Else
            ' Відкриваємо відповідну форму

            Dim fConvergWarn As New fWarningConverg(CStr(tsComboArea.SelectedItem), "", Nothing)
            fConvergWarn.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' The query and the empty-result check match the convergence warning handler. Afterwards a
    ''' damage form runs, and it may produce a shapefile that is then added to the map as a labelled
    ''' layer.
    ''' </summary>
    Private Sub tsmiConvergDemage_Click(sender As Object, e As EventArgs) Handles tsmiConvergDemage.Click
        Dim dtResult As New DataTable
        Dim daConverg As MySqlDataAdapter
        Dim strSQLConverg As String =
            "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, " &
            "COUNT(OID) AS NumObjs FROM vTypMon_" & UserName & " " &
            "INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type AND " &
            "vTypMon_" & UserName & ".Area = Objects_pnts.Area " &
            "WHERE vTypMon_" & UserName & ".Area = @area AND FormWrite = 'fConvergence'" &
            "GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"
        daConverg = New MySqlDataAdapter(strSQLConverg, conn)
        daConverg.SelectCommand.Parameters.AddWithValue("@area", If(CStr(tsComboArea.SelectedItem), ""))
        daConverg.Fill(dtResult)

        If dtResult.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg1_fExportDiscont"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly,
                   LocRM.GetString("sLbl1_fConvergDemage"))
            Exit Sub
        End If

        Dim frm As fConvergDemage
        ' These roles are compared with exact casing, unlike the lowercased checks in the other
        ' handlers. Only "Supervizor", "Master" and "Localadmin" get True as the last argument.
        If UserRole = "Supervizor" Or UserRole = "Master" Or UserRole = "Localadmin" Then
            frm = New fConvergDemage(CStr(tsComboArea.SelectedItem), Me, True)
        Else
            frm = New fConvergDemage(CStr(tsComboArea.SelectedItem), Me, False)
        End If
        frm.ShowDialog()
        ' An empty OutputShapeFile means the form produced nothing to load. A path to a missing
        ' file is also skipped.
        Dim shapePath As String = frm.OutputShapeFile
        If shapePath <> "" Then

            If File.Exists(shapePath) Then
                Dim shp As New Shapefile()
                ' Map drawing is locked while the layer is set up. The unlock below runs whether
                ' or not the file opened.
                AxMap1.LockWindow(tkLockMode.lmLock)
                If shp.Open(shapePath, Nothing) Then
                    ' Встановлення проекції
                    Dim prj As New GeoProjection()
                    ' The projection is read from the .prj file with the same base name in the
                    ' same folder; for example, dmg.shp uses dmg.prj.
                    prj.ReadFromFile(Path.Combine(Path.GetDirectoryName(shapePath), Path.GetFileNameWithoutExtension(shapePath) & ".prj"))
                    shp.GeoProjection = prj
                    Dim ndx As Integer = AxMap1.AddLayer(shp, True)
                    ' The shapefile is fetched back from the map by its handle, so labels are set
                    ' on the instance the map draws.
                    shp = AxMap1.Shapefile(ndx)
                    shp.StartEditingShapes(True, Nothing)
                    shp.Labels.Clear()
                    ' Labels are built from the third attribute field (index 2) at shape
                    ' centroids. The return value is stored later in legend column 3.
                    Dim res As Integer = shp.Labels.Generate("[" & shp.Field(2).Name & "]", tkLabelPositioning.lpCentroid, False)
                    shp.Labels.TextRenderingHint = tkTextRenderingHint.SystemDefault
                    shp.Labels.Synchronized = True
                    shp.Labels.FrameVisible = False
                    shp.Labels.Visible = True
                    ' White's ToArgb is -1. Its four bytes reread as UInt32 give 4294967295
                    ' (0xFFFFFFFF), the unsigned form HaloColor takes.
                    Dim colorNul As Color = Color.FromArgb(Color.White.A, Color.White.R, Color.White.G, Color.White.B)
                    Dim bytes = BitConverter.GetBytes(colorNul.ToArgb())
                    shp.Labels.HaloColor = BitConverter.ToUInt32(bytes, 0)
                    shp.Labels.HaloSize = 6
                    shp.Labels.HaloVisible = True
                    shp.StopEditingShapes(True, True, Nothing)
                    shp.CollisionMode = tkCollisionMode.AllowCollisions
                    ' The map takes the layer's projection, so the zoom below uses that coordinate
                    ' system.
                    AxMap1.GeoProjection = prj

                    AxMap1.ZoomToLayer(ndx)
                    AxMap1.Redraw()
                    ' Legend columns are position, layer name, layer handle, label result and 0.
                    ' The refresh handlers later read column 2 for RemoveLayer.
                    Dim item As New ListViewItem(CStr(AxMap1.LayerPosition(ndx)))
                    item.SubItems.Add(AxMap1.LayerName(ndx))
                    item.SubItems.Add(CStr(ndx))
                    item.SubItems.Add(CStr(res))
                    item.SubItems.Add(CStr(0))
                    item.Checked = True
                    lvLegend.Items.Add(item)
                    ' The new row and layer are added at the end, then the legend and the map
                    ' layers are re-sorted.
                    SortLegend()
                    SortLayers()
                Else
                    ' If opening fails, the shapefile's own error text for its last error code is
                    ' shown.
                    MessageBox.Show("Failed to open shapefile: " & shp.ErrorMsg(shp.LastErrorCode))
                End If
                AxMap1.LockWindow(tkLockMode.lmUnlock)
                AxMap1.Redraw()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any role can open the weather form once the connection check passes.
    ''' </summary>
    Private Sub tsmiWeather_Click(sender As Object, e As EventArgs) Handles tsmiWeather.Click
        If Not (CheckAndUpdateMySQLConnection(conn)) Then Exit Sub

        Dim myWeatherForm As New fMeteo
        myWeatherForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only the six listed roles get the inclinometry editor. Other roles get nothing after the
    ''' connection check.
    ''' </summary>
    Private Sub tsmiInclinometry_Click(sender As Object, e As EventArgs) Handles tsmiInclinometry.Click

        If Not (CheckAndUpdateMySQLConnection(conn)) Then Exit Sub

        If (UserRole.ToLower = "master") Or (UserRole.ToLower = "supervizor") Or (UserRole.ToLower = "localadmin") Or (UserRole.ToLower = "geologist") Or (UserRole.ToLower = "geophysicist") Or (UserRole.ToLower = "surveyor") Then
            Dim myForm As New fInklinoEdit()
            myForm.ShowDialog()

            Dim myAreas As List(Of List(Of String)) = myForm.AreasEdited
            Dim areaFound As Boolean = False

            myAreas = myAreas.Distinct.ToList

            If myAreas.Count > 0 Then

                For Each areaTopoobType In myAreas
                    For Each lvItem As ListViewItem In lvLegend.Items
                        ' The same substring match and layer rebuild as in the convergence
                        ' handler.
                        If lvItem.SubItems(1).Text.Contains(areaTopoobType(0) & " | " & areaTopoobType(1)) Then

                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing

                            lvItem.Selected = True

                            AxMap1.RemoveLayer(CInt(lvLegend.SelectedItems(0).SubItems(2).Text))
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = areaTopoobType(0)

                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i As Integer = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items.Item(i).ToString = areaTopoobType(1) Then
                                    tsComboMonitor.SelectedItem = areaTopoobType(1)

                                End If
                            Next

                            areaFound = True
                        End If
                    Next
                Next

            Else
                areaFound = True
            End If

            ' The same reselect fallback for edits that matched no legend layer.
            If Not areaFound Then
                'try to select item in combobox
                If Not (IsNothing(tsComboArea.SelectedItem)) Then
                    Dim myTSArea As String = CStr(tsComboArea.SelectedItem)
                    Dim myTSType As String = ""
                    If Not (IsNothing(tsComboMonitor.SelectedItem)) Then
                        myTSType = CStr(tsComboMonitor.SelectedItem)
                    End If

                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = myTSArea
                    If myTSType <> "" Then
                        tsComboMonitor.SelectedItem = myTSType
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' The same structure as the inclinometry handler, with fHGEdit as the editor. Roles outside
    ''' the list get no action.
    ''' </summary>
    Private Sub tsmiHGmonit_Click(sender As Object, e As EventArgs) Handles tsmiHGmonit.Click
        If Not (CheckAndUpdateMySQLConnection(conn)) Then Exit Sub

        If (UserRole.ToLower = "master") Or (UserRole.ToLower = "supervizor") Or (UserRole.ToLower = "localadmin") Or (UserRole.ToLower = "geologist") Or (UserRole.ToLower = "geophysicist") Or (UserRole.ToLower = "surveyor") Then
            Dim myForm As New fHGEdit()
            myForm.ShowDialog()

            Dim myAreas As List(Of List(Of String)) = myForm.AreasEdited
            Dim areaFound As Boolean = False

            myAreas = myAreas.Distinct.ToList

            If myAreas.Count > 0 Then

                For Each areaTopoobType In myAreas
                    For Each lvItem As ListViewItem In lvLegend.Items
                        ' A legend row matches when its name contains "area | type" from the
                        ' editor's list.
                        If lvItem.SubItems(1).Text.Contains(areaTopoobType(0) & " | " & areaTopoobType(1)) Then

                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing

                            lvItem.Selected = True

                            AxMap1.RemoveLayer(CInt(lvLegend.SelectedItems(0).SubItems(2).Text))
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = areaTopoobType(0)

                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i As Integer = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items.Item(i).ToString = areaTopoobType(1) Then
                                    tsComboMonitor.SelectedItem = areaTopoobType(1)

                                End If
                            Next

                            areaFound = True
                        End If
                    Next
                Next

            Else
                areaFound = True
            End If

            ' The same reselect fallback runs when the reported edits matched no layer.
            If Not areaFound Then
                'try to select item in combobox
                If Not (IsNothing(tsComboArea.SelectedItem)) Then
                    Dim myTSArea As String = CStr(tsComboArea.SelectedItem)
                    Dim myTSType As String = ""
                    If Not (IsNothing(tsComboMonitor.SelectedItem)) Then
                        myTSType = CStr(tsComboMonitor.SelectedItem)
                    End If

                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = myTSArea
                    If myTSType <> "" Then
                        tsComboMonitor.SelectedItem = myTSType
                    End If
                End If
            End If

        End If
    End Sub
End Class
