' Menu handlers on the main map form open export and administration dialogs, most of them only
' after CheckAndUpdateMySQLConnection(conn) returns True. The convergence export path loads the
' shapefile that its dialog reports into AxMap1, labels and colours it, and adds a row to
' lvLegend. It then calls SortLegend and SortLayers, in that order, so the legend order sets the
' layer drawing order. SortLegend, MoveUp and MoveDown set bOrderLegend to True while they rebuild
' the list and reset it in Finally. The user and area handlers refill tsComboArea from the
' per-user area view and try to restore the earlier selection.
Imports MapWinGIS
Imports MySql.Data.MySqlClient

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the convergence export dialog modally. If the dialog leaves OutputShapeFile set,
    ''' element 0 is read as a type tag and element 1 as a shapefile path, and nothing more happens
    ''' when that file does not exist.
    ''' </summary>
    Private Sub tsmiConvergProt_Click(sender As Object, e As EventArgs) Handles tsmiConvergProt.Click

        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim frmExportKonvergenca As fExportKonverg
        If AreaName = "" Then
            frmExportKonvergenca = New fExportKonverg("")
        Else
            frmExportKonvergenca = New fExportKonverg(AreaName)
        End If
        frmExportKonvergenca.ShowDialog()

        If Not IsNothing(frmExportKonvergenca.OutputShapeFile) Then

            Dim shpType As String
            shpType = frmExportKonvergenca.OutputShapeFile(0)
            Dim shpFN As String
            shpFN = frmExportKonvergenca.OutputShapeFile(1)

            If System.IO.File.Exists(shpFN) = True Then

                Dim shp As New Shapefile
                ' Locking the map means the new layer and its styling are drawn once. The unlock
                ' and redraw after the inner If run whether or not the shapefile opened.
                AxMap1.LockWindow(MapWinGIS.tkLockMode.lmLock)

                If Not shp.Open(shpFN) Then
                    MessageBox.Show("Failed to open shapefile: " & shp.ErrorMsg(shp.LastErrorCode))
                Else

                    'Define coordinate system for shapefile
                    Dim prj As New GeoProjection
                    ' The projection is read from the .prj beside the shapefile with the same base
                    ' name, so C:\out\conv.shp gives C:\out\conv.prj. The same GeoProjection is
                    ' later assigned to the map itself before zooming.
                    prj.ReadFromFile(IO.Path.Combine(IO.Path.GetDirectoryName(shpFN), IO.Path.GetFileNameWithoutExtension(shpFN) & ".prj"))
                    shp.GeoProjection = prj

                    'Add shapefile to map
                    Dim layerHandle As Integer
                    layerHandle = AxMap1.AddLayer(CType(shp, Object), True)
                    ' The shapefile is fetched back from the map by its layer handle, so the label
                    ' and category settings below act on the layer object the map holds.
                    shp = AxMap1.Shapefile(layerHandle)

                    ' For any type other than "converg" this stays 0, and that 0 is what gets
                    ' stored in the legend row's fourth column.
                    Dim lblFldHandle As Integer

                    Select Case shpType

                        Case "converg"

                            '  Set labels
                            shp.StartEditingShapes(True)
                            shp.Labels.Clear()
                            ' Labels are generated from the sixth field (index 5, written as 6 -
                            ' 1) and placed at each shape's centroid. The label settings sit
                            ' between StartEditingShapes and StopEditingShapes.
                            lblFldHandle = shp.Labels.Generate("[" & shp.Field(6 - 1).Name & "]", tkLabelPositioning.lpCentroid, False)
                            shp.Labels.TextRenderingHint = tkTextRenderingHint.SystemDefault
                            shp.Labels.Synchronized = True
                            shp.Labels.FrameVisible = False
                            shp.Labels.Visible = True

                            ' HaloColor takes an unsigned value, so the signed ARGB Integer is
                            ' reinterpreted byte for byte. Opaque white is -1 as an Integer, its
                            ' bytes are FF FF FF FF, and read as UInt32 that is 4294967295.
                            Dim labelColor As Color = Color.FromArgb(Color.White.A, Color.White.R, Color.White.G, Color.White.B)
                            Dim bytes As Byte() = BitConverter.GetBytes(labelColor.ToArgb)
                            shp.Labels.HaloColor = BitConverter.ToUInt32(bytes, 0)
                            shp.Labels.HaloSize = 6
                            shp.Labels.HaloVisible = True
                            shp.StopEditingShapes(True, True)

                            'Change LineWidth
                            Dim ShpOpt As ShapeDrawingOptions = shp.DefaultDrawingOptions
                            ShpOpt.LineWidth = 2

                            'Change category colors
                            Dim mapUtils As New Utils
                            Dim colSch As New ColorScheme
                            colSch.SetColors4(PredefinedColorScheme.ReversedRainbow)
                            ' Field index 5, the same field used for labels, is split into 10
                            ' equal ranges between its table minimum and maximum. With a minimum
                            ' of 0 and a maximum of 50, each range is 5 wide. The graduated
                            ' reversed-rainbow colours then go to line elements, and
                            ' ApplyExpressions assigns each shape to its range.
                            shp.Categories.AddRange(5, tkClassificationType.ctEqualRanges,
                                                    10, shp.Table.MinValue(5), shp.Table.MaxValue(5))
                            shp.Categories.ApplyColorScheme2(tkColorSchemeType.ctSchemeGraduated, colSch, tkShapeElements.shElementLines)
                            shp.Categories.ApplyExpressions()

                        Case Else

                    End Select

                    'set projection
                    AxMap1.GeoProjection = prj
                    AxMap1.ZoomToLayer(layerHandle)

                    ' Legend row layout: column 0 holds the layer position as text and is the sort
                    ' key, then the layer name, the layer handle (read by SortLayers), the label
                    ' handle, and 0.
                    Dim newItem As New ListViewItem(AxMap1.LayerPosition(layerHandle))
                    newItem.SubItems.Add(AxMap1.LayerName(layerHandle))
                    newItem.SubItems.Add(layerHandle)
                    newItem.SubItems.Add(lblFldHandle)
                    newItem.SubItems.Add(0)
                    newItem.Checked = True
                    lvLegend.Items.Add(newItem)

                    ' SortLegend must run first, because SortLayers reads the layer handles in the
                    ' legend's new top-to-bottom order.
                    SortLegend()
                    SortLayers()

                    NeniMozne(layerHandle)

                End If
                AxMap1.LockWindow(MapWinGIS.tkLockMode.lmUnlock)
                AxMap1.Redraw()

            End If

        End If

    End Sub

    ''' <summary>
    ''' This handler and the ones below it that call CheckAndUpdateMySQLConnection return without
    ''' opening their dialog when that check returns False.
    ''' </summary>
    Private Sub tsmiInclinoOut_Click(sender As Object, e As EventArgs) Handles tsmiInclinoOut.Click

        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim frmInklino As New fInklino(-999)
        frmInklino.ShowDialog()

    End Sub

    Private Sub tsmiEnviroData_Click(sender As Object, e As EventArgs) Handles tsmiEnviroData.Click

        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim frm As New fExportEnviroData
        frm.ShowDialog()

    End Sub

    Private Sub tsmiBlastings_Click(sender As Object, e As EventArgs) Handles tsmiBlastings.Click

        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim frmBlasting As fBlasting
        ' The area passed here is the text of the combo's selected item, or an empty string when
        ' nothing is selected. The other area-aware handlers use AreaName instead.
        If IsNothing(tsComboArea.SelectedItem) Then
            frmBlasting = New fBlasting("")
        Else
            frmBlasting = New fBlasting(tsComboArea.SelectedItem.ToString)
        End If
        frmBlasting.ShowDialog()

    End Sub

    Private Sub tsmiPrecipTotals_Click(sender As Object, e As EventArgs) Handles tsmiPrecipTotals.Click

        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim frmPrecip As New fPrecipTotal()
        frmPrecip.ShowDialog()

    End Sub

    Private Sub tsmiAboveLimit_Click(sender As Object, e As EventArgs) Handles tsmiAboveLimit.Click

        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        ' The dialog is first built with an empty area and is rebuilt with AreaName only when
        ' AreaName is not empty.
        Dim frmOverLimit As New fOverLimit("")
        If AreaName <> "" Then
            frmOverLimit = New fOverLimit(AreaName)
        End If
        frmOverLimit.ShowDialog()

    End Sub

    Private Sub tsmiGenSelObj_Click(sender As Object, e As EventArgs) Handles tsmiGenSelObj.Click

        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub

        Dim frmGeneralSelect As New fGeneralSelect
        frmGeneralSelect.ShowDialog()

    End Sub

    ''' <summary>
    ''' No connection check runs before this dialog. The area list is reloaded only when the dialog
    ''' reports that the current user was edited.
    ''' </summary>
    Private Sub tsmiEditUser_Click(sender As Object, e As EventArgs) Handles tsmiEditUser.Click

        Dim frm As New fEditUser
        frm.ShowDialog()

        If frm.CurrentUserEdited = True Then
            ' Backticks in UserName are doubled so the name stays inside one quoted MySQL
            ' identifier. For example, user a`b gives `vUser_areas_a``b`.
            Dim userView As String = "`vUser_areas_" & Replace(UserName, "`", "``") & "`"
            ' The join keeps only areas that occur both in Objects_pnts and in the user's view,
            ' and GROUP BY lists each area once.
            Dim SelUsAreas As String = "SELECT Objects_pnts.Area FROM Objects_pnts INNER JOIN " & userView & " ON Objects_pnts.Area = " & userView & ".Area GROUP BY Area;"
            Dim oldArea As String
            oldArea = tsComboArea.SelectedItem

            Dim da As New MySqlDataAdapter(SelUsAreas, conn)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)

            ' The selection is cleared before the items are removed, the list is refilled from the
            ' query rows, and then the previously selected value is assigned back.
            tsComboArea.SelectedItem = Nothing
            tsComboArea.Items.Clear()
            For Each dr As DataRow In dt.Rows
                tsComboArea.Items.Add(dr.Item("Area"))
            Next
            tsComboArea.SelectedItem = oldArea

        End If

    End Sub

    Private Sub tsmiAddArea_Click(sender As Object, e As EventArgs) Handles tsmiAddArea.Click

        Dim frm As New fAddArea
        frm.ShowDialog()

        ' The area list is reloaded when the dialog reports at least one edited area.
        If frm.NumOfEditedAreas > 0 Then
            Dim userView As String = "`vUser_areas_" & Replace(UserName, "`", "``") & "`"
            Dim SelUsAreas As String = "SELECT Objects_pnts.Area" &
                                        " FROM Objects_pnts INNER JOIN " & userView &
                                       " ON Objects_pnts.Area = " & userView & ".Area" &
                                       " GROUP BY Area;"
            ' This reassignment replaces the joined query. The query that actually runs lists
            ' every Area in the user's view, whether or not it has rows in Objects_pnts.
            SelUsAreas = "SELECT Area FROM " & userView & ";"
            Dim oldArea As String
            oldArea = ""
            ' oldArea stays an empty string when nothing was selected, and in that case no restore
            ' is attempted.
            If Not IsNothing(tsComboArea.SelectedItem) Then oldArea = tsComboArea.SelectedItem

            Dim da As New MySqlDataAdapter(SelUsAreas, conn)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)

            tsComboArea.SelectedItem = Nothing
            tsComboArea.Items.Clear()
            For Each dr As DataRow In dt.Rows
                tsComboArea.Items.Add(dr.Item("Area"))
            Next
            ' Any exception raised while restoring the old selection is discarded, so the refilled
            ' list simply keeps no selection.
            Try
                If oldArea <> "" Then tsComboArea.SelectedItem = oldArea
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub tsmiCheckMissingFiles_Click(sender As Object, e As EventArgs) Handles tsmiCheckMissingFiles.Click

        Dim frm As New fCheckMissingFilesOnFTP
        frm.ShowDialog()

    End Sub

    Private Sub tsmiUnsafeEdits_Click(sender As Object, e As EventArgs) Handles tsmiUnsafeEdits.Click

        Dim frm As New fUnsafeEdits
        frm.ShowDialog()

    End Sub

    Private Sub tsmiGeolDokOffline_Click(sender As Object, e As EventArgs) Handles tsmiGeolDokOffline.Click

        Dim frm As New fGTMGeolDok(-1, True)
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Deletes every file in Folder and then every subfolder recursively, but keeps Folder itself.
    ''' A locked non-PDF file triggers a warning, while a locked PDF or any other failure is passed
    ''' over silently. The loop always continues with the next entry, and nothing happens if Folder
    ''' does not exist.
    ''' </summary>
    Sub DeleteFilesFromFolder(ByVal Folder As String)

        If System.IO.Directory.Exists(Folder) = True Then

            For Each f As String In System.IO.Directory.GetFiles(Folder)

                Try
                    System.IO.File.Delete(f)
                Catch ex As Exception
                    If (TypeOf ex Is IO.IOException) AndAlso IsFileLocked(ex) Then
                        If System.IO.Path.GetExtension(f).ToLower <> ".pdf" Then
                            MsgBox(LocRM.GetString("myFile") & ": " & System.IO.Path.GetFileName(f) & " " & LocRM.GetString("sMsg14_fMap"), MsgBoxStyle.Exclamation, "eSymon")
                            Exit Try
                        End If
                    Else
                    End If
                End Try

            Next

            For Each f As String In System.IO.Directory.GetDirectories(Folder)

                Try
                    System.IO.Directory.Delete(f, True)
                Catch ex As Exception
                    If (TypeOf ex Is IO.IOException) AndAlso IsFileLocked(ex) Then
                        Exit Try
                    Else
                    End If
                End Try

            Next

        End If


    End Sub

    Private Shared Function IsFileLocked(exception As Exception) As Boolean
        ' The low 16 bits of the HRESULT hold the Win32 error code, where 32 is a sharing
        ' violation and 33 is a lock violation. For example, 0x80070020 masked with 0xFFFF gives
        ' 0x20, which is 32.
        Dim errorCode As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(exception) And ((1 << 16) - 1)
        Return errorCode = 32 OrElse errorCode = 33
    End Function

    ''' <summary>
    ''' Rebuilds the legend so that items run from the highest position number at the top down to 0.
    ''' Items and their column-0 values are collected, sorted ascending together, and re-added in
    ''' reverse, so positions 0, 2, 1 end up listed as 2, 1, 0.
    ''' </summary>
    Private Sub SortLegend()
        'toggle the flag - this stops the ItemChecked event from hijacking the code
        If lvLegend.Items.Count > 0 Then
            Try
                bOrderLegend = True
                Dim ItemArray(0) As ListViewItem
                Dim counter As Integer = 0
                Dim SortValue(0) As Integer
                For Each li As ListViewItem In lvLegend.Items
                    ' The arrays grow by one slot per item. Because every CInt conversion happens
                    ' before Items.Clear, a non-numeric position fails while the list is still
                    ' intact.
                    ReDim Preserve ItemArray(counter)
                    ReDim Preserve SortValue(counter)
                    ItemArray(counter) = li
                    SortValue(counter) = CInt(li.SubItems(0).Text)
                    counter += 1
                Next
                lvLegend.Items.Clear()
                Array.Sort(SortValue, ItemArray)
                For counter = ItemArray.Count - 1 To 0 Step -1
                    lvLegend.Items.Add(ItemArray(counter))
                Next

            Catch ex As Exception

                Dim vh As New VersionHelper()
                Dim source As String = "Class: fMap; Sub: SortLegend, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
                Using emf As New fErrorMessage(ex.Message, ex.ToString(), source)
                    emf.ShowDialog()
                End Using

            Finally
                bOrderLegend = False
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Walks the legend from top to bottom and moves each layer to the bottom of the map, so the
    ''' last one moved ends up lowest. With handles A, B, C listed top-down, the map ends with C at
    ''' the bottom and A drawn on top.
    ''' </summary>
    Private Sub SortLayers()
        AxMap1.LockWindow(MapWinGIS.tkLockMode.lmLock)
        Try
            For x As Integer = 0 To lvLegend.Items.Count - 1
                ' The handle text in column 2 is converted implicitly to Integer.
                Dim handle As Integer = lvLegend.Items(x).SubItems(2).Text
                ' The position is looked up again for each item because every earlier move changes
                ' layer positions.
                Dim layerPos As Integer = AxMap1.LayerPosition(handle)
                AxMap1.MoveLayerBottom(layerPos)
            Next

        Catch ex As Exception

            Dim vh As New VersionHelper()
            Dim source As String = "Class: fMap; Sub: SortLayers, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
            Using emf As New fErrorMessage(ex.Message, ex.ToString(), source)
                emf.ShowDialog()
            End Using

        Finally
            AxMap1.LockWindow(MapWinGIS.tkLockMode.lmUnlock)
        End Try

    End Sub

    ''' <summary>
    ''' Only the first selected item is used, and nothing changes when its position already equals
    ''' count - 1, the top slot. Otherwise its position rises by one and the row just above it drops
    ''' by one, and the list is re-sorted the same way SortLegend does it.
    ''' </summary>
    Private Sub MoveUp()
        'find which item is currently selected
        If lvLegend.SelectedItems.Count > 0 Then
            Dim targetIndex As Integer
            Dim changeIndex As Integer
            Dim lvItem As ListViewItem = lvLegend.SelectedItems(0)
            Dim count As Integer = lvLegend.Items.Count
            ' The position text is compared as a Double against the highest valid position.
            If CDbl(lvItem.SubItems(0).Text) = count - 1 Then
            Else
                Try
                    bOrderLegend = True
                    Dim ItemArray(0) As ListViewItem
                    Dim counter As Integer = 0
                    'fill the item array
                    For Each li As ListViewItem In lvLegend.Items
                        ReDim Preserve ItemArray(counter)
                        ItemArray(counter) = li
                        counter += 1
                    Next

                    For targetIndex = 0 To ItemArray.Count - 1
                        If ItemArray(targetIndex).SubItems(0).Text = lvItem.SubItems(0).Text Then
                            ' String += Integer performs numeric addition and stores the result
                            ' back as text. In a list of 2, 1, 0 with 1 selected at index 1, that
                            ' row becomes 2 and the row at index 0 becomes 1, so the two swap
                            ' after sorting.
                            ItemArray(targetIndex).SubItems(0).Text += 1
                            ItemArray(targetIndex - 1).SubItems(0).Text -= 1
                            Exit For
                        End If
                    Next

                    lvLegend.Items.Clear()

                    'fill the sort value array
                    Dim SortValue(0) As Integer
                    For targetIndex = 0 To ItemArray.Count - 1
                        ReDim Preserve SortValue(targetIndex)
                        SortValue(targetIndex) = CInt(ItemArray(targetIndex).SubItems(0).Text)
                    Next

                    'sort the items
                    Array.Sort(SortValue, ItemArray)

                    'Add the items to the listview
                    For changeIndex = ItemArray.Count - 1 To 0 Step -1
                        lvLegend.Items.Add(ItemArray(changeIndex))
                    Next

                Catch ex As Exception

                    Dim vh As New VersionHelper()
                    Dim source As String = "Class: fMap; Sub: MoveUp, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
                    Using emf As New fErrorMessage(ex.Message, ex.ToString(), source)
                        emf.ShowDialog()
                    End Using

                Finally
                    bOrderLegend = False
                End Try

            End If

        Else
            'display a message that they can only move one item at a time
            MessageBox.Show("You can only move one item at a time. Please select only one item and try again.", "Item Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors MoveUp. Nothing changes at position 0, the bottom slot; otherwise the selected row's
    ''' position drops by one and the row just below it rises by one before the re-sort.
    ''' </summary>
    Private Sub MoveDown()
        'find which item is currently selected
        If lvLegend.SelectedItems.Count > 0 Then
            Dim targetIndex As Integer
            Dim lvItem As ListViewItem = lvLegend.SelectedItems(0)
            Dim count As Integer = lvLegend.Items.Count
            If CDbl(lvItem.SubItems(0).Text) = 0 Then
            Else
                Try
                    bOrderLegend = True
                    Dim ItemArray(0) As ListViewItem
                    Dim counter As Integer = 0
                    'fill the item array
                    For Each li As ListViewItem In lvLegend.Items
                        ReDim Preserve ItemArray(counter)
                        ItemArray(counter) = li
                        counter += 1
                    Next
                    For targetIndex = 0 To ItemArray.Count - 1
                        If ItemArray(targetIndex).SubItems(0).Text = lvItem.SubItems(0).Text Then
                            ' The same implicit string arithmetic as in MoveUp. Index targetIndex
                            ' + 1 is the next row down, which holds the position one lower.
                            ItemArray(targetIndex).SubItems(0).Text -= 1
                            ItemArray(targetIndex + 1).SubItems(0).Text += 1
                            Exit For
                        End If
                    Next
                    lvLegend.Items.Clear()

                    'fill the sort value array
                    Dim SortValue(0) As Integer
                    For targetIndex = 0 To ItemArray.Count - 1
                        ReDim Preserve SortValue(targetIndex)
                        SortValue(targetIndex) = CInt(ItemArray(targetIndex).SubItems(0).Text)
                    Next

                    'sort the items
                    Array.Sort(SortValue, ItemArray)

                    'Add the items to the listview
                    For counter = ItemArray.Count - 1 To 0 Step -1
                        lvLegend.Items.Add(ItemArray(counter))
                    Next

                Catch ex As Exception

                    Dim vh As New VersionHelper()
                    Dim source As String = "Class: fMap; Sub: MoveDown, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
                    Using emf As New fErrorMessage(ex.Message, ex.ToString(), source)
                        emf.ShowDialog()
                    End Using

                Finally
                    bOrderLegend = False
                End Try

            End If

        Else
            'display a message that they can only move one item at a time
            MessageBox.Show("You can only move one item at a time. Please select only one item and try again.", "Item Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
