' Handles a mouse release on the map control and routes it by cursor mode and by the selection
' checkbox. The routes are: adding a documentation point, collecting rectangle hits into the
' selection list, building and closing a selection polygon, or picking shapes by click or drag.
' Every route needs a live MySQL connection and a selected legend entry. That entry's second
' subitem holds "area | type", its third holds the layer handle, and its fifth holds a value where
' 0 means a plain attribute view. The type is looked up in dtTypMon, and its FormRead value picks
' the dialog that opens for the chosen shape ids. When a dialog reports edited areas, the matching
' legend layers are removed and reloaded through the area and monitoring combo boxes, and the view
' is kept where it was.
Imports MapWinGIS
Imports System.Math
Imports MySql.Data.MySqlClient
Imports Renci.SshNet


Partial Public Class fMap
    Inherits System.Windows.Forms.Form


#Region "map events"

    ''' <summary>
    ''' Only the first selected legend item is used, and each route reads the same subitem positions
    ''' from it. If the legend's column layout changes, every parse and handle lookup below has to
    ''' change with it.
    ''' </summary>
    Private Sub AxMap1_MouseUpEvent(sender As Object, e As AxMapWinGIS._DMapEvents_MouseUpEvent)

        ' Nothing else runs if the shared connection cannot be checked or restored. This keeps the
        ' report queries and the dialogs opened below from starting without a database.
        If Not PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) Then

            Exit Sub

        End If

        ' bFireMouseUp is cleared at the end of each handled branch, so one press is processed
        ' once even if more mouse-up events arrive. With no legend layer selected, a release in
        ' add-shape mode adds nothing.
        If AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmAddShape And bFireMouseUp = True And lvLegend.SelectedItems.Count > 0 Then

            ' Everything after the first "|" plus one space is taken as the type name. For "North
            ' | Piezometer", IndexOf gives 6, Substring(8, 18 - 6 - 2) gives "Piezometer". With no
            ' "|", IndexOf is -1, so only the first character is dropped.
            Dim iTypNamePos As Integer = lvLegend.SelectedItems(0).SubItems(1).Text.IndexOf("|")
            Dim TypNami As String = lvLegend.SelectedItems(0).SubItems(1).Text.Substring(iTypNamePos + 2, lvLegend.SelectedItems(0).SubItems(1).Text.Length - iTypNamePos - 2)

            ' Only the first matching row is used further on. With no match the branch does
            ' nothing except clear bFireMouseUp.
            Dim rowsTypMon() = dtTypMon.Select("myType = '" & TypNami & "'")

            If rowsTypMon.Count > 0 Then

                Dim mKnof As Boolean = True
                ' mKnof is True, so the comparison holds exactly when FormRead equals "fDocuLorralin".
                ' For any other type, a click in add-shape mode only clears bFireMouseUp.
                If mKnof = (rowsTypMon(0)("FormRead") = "fDocuLorralin") Then

                    Dim pntx, pnty As Double

                    ' PixelToProj turns the click's screen pixels into coordinates of the map's
                    ' own projection, written into pntx and pnty by reference.
                    AxMap1.PixelToProj(e.x, e.y, pntx, pnty)

                    Dim x As Double = pntx
                    Dim y As Double = pnty

                    'transform coordinates
                    Dim GeoProjection As New MapWinGIS.GeoProjection
                    ' The source system is fixed to EPSG 3857 and the target is whichever EPSG
                    ' code iProj holds, whatever the variable name says. Transform overwrites x
                    ' and y in place.
                    Dim success As Boolean = GeoProjection.ImportFromEPSG(3857)

                    Dim GeoProjection4326 As New MapWinGIS.GeoProjection
                    success = GeoProjection4326.ImportFromEPSG(iProj)

                    ' StartTransform has to come before Transform, and StopTransform ends the
                    ' pairing once the single point is converted.
                    success = GeoProjection.StartTransform(GeoProjection4326)
                    success = GeoProjection.Transform(x, y)
                    'stop transformation
                    GeoProjection.StopTransform()

                    ' The edit form gets the current area, the type name and the point rounded to
                    ' two decimals. For example, 1234.5678 becomes 1234.57. ShowDialog blocks
                    ' until it closes, so AreasEdited can be read right after.
                    Dim f As New fDocuLorralinEdit(tsComboArea.SelectedItem, TypNami, Math.Round(x, 2), Math.Round(y, 2))
                    f.ShowDialog()

                    ' Each entry is a two-element list, with the area at index 0 and the
                    ' monitoring name at index 1. These two values are joined with " | " to find
                    ' legend items.
                    Dim sAreasEdited As List(Of List(Of String)) = f.AreasEdited
                    Dim bReload As Boolean = False
                    'brisanje duplih
                    sAreasEdited = sAreasEdited.Distinct.ToList

                    ' An empty list sets bReload, which skips the forced reload further down. The
                    ' forced reload therefore runs only when edits were reported but no legend
                    ' entry matched them.
                    If sAreasEdited.Count > 0 Then

                        For Each ss As List(Of String) In sAreasEdited

                            For Each itm As ListViewItem In lvLegend.Items

                                ' Contains matches the "area | monitoring" text anywhere in the
                                ' legend's second column. So "North | Piezometer" also matches an
                                ' entry whose text merely includes it.
                                If itm.SubItems(1).Text.Contains(ss(0) & " | " & ss(1)) Then

                                    ' Both combos are cleared before the area is set again. This
                                    ' way the new area is a real change of selection, not a repeat
                                    ' of the current value.
                                    tsComboArea.SelectedItem = Nothing

                                    tsComboMonitor.SelectedItem = Nothing

                                    ' Selecting itm makes it reachable through SelectedItems(0),
                                    ' which the next two steps use to read the layer handle and to
                                    ' drop the legend entry.
                                    itm.Selected = True
                                    AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                                    lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                                    ' The remembered last area and monitoring are emptied before
                                    ' the area handler runs again, so it does not start from the
                                    ' previous choice.
                                    sLastArea = ""
                                    sLastMonitoring = ""

                                    tsComboArea.SelectedItem = ss(0)

                                    ' The area change handler is also invoked directly, so its
                                    ' reload work runs at this point before the monitoring combo
                                    ' is searched.
                                    tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)

                                    ' The monitoring combo is searched by item text and set to the
                                    ' first exact match. If nothing matches, the combo stays
                                    ' cleared.
                                    For lv = 0 To tsComboMonitor.Items.Count - 1

                                        If tsComboMonitor.Items(lv).ToString = ss(1) Then

                                            tsComboMonitor.SelectedItem = ss(1)
                                            Exit For

                                        End If

                                    Next

                                    bReload = True

                                End If

                            Next

                        Next

                    Else

                        bReload = True

                    End If

                    ' This is reached when edits were reported but no legend entry matched. The
                    ' current area is re-applied so that its layers reload.
                    If bReload = False Then

                        If Not IsNothing(tsComboArea.SelectedItem) Then

                            Dim selectedA As String = tsComboArea.SelectedItem
                            Dim selectedM As String = ""
                            If Not IsNothing(tsComboMonitor.SelectedItem) Then
                                selectedM = tsComboMonitor.SelectedItem
                            End If

                            ' Setting the index to -1 and then back to the same area makes the
                            ' combo see a change of index, so its change handling runs even though
                            ' the area itself is the same.
                            tsComboArea.SelectedIndex = -1
                            tsComboArea.SelectedItem = selectedA
                            ' The monitoring selection is restored only if one was set before the
                            ' reset. An empty string stands for none.
                            If selectedM <> "" Then

                                tsComboMonitor.SelectedItem = selectedM

                            End If

                        End If

                    End If

                End If


            End If

            bFireMouseUp = False

        Else

            ' With the selection checkbox on, clicks and drags add hits to lvSelection instead of
            ' opening forms. Polygon mode is ignored while it is on.
            If chbSelection.Checked = True Then

                If AxMap1.CursorMode <> MapWinGIS.tkCursorMode.cmSelectByPolygon Then

                    ' bFireMouseUp must still be set from the press. It is cleared after handling,
                    ' so a second release without a new press does nothing.
                    If bFireMouseUp = True Then

                        If lvLegend.SelectedItems.Count > 0 Then

                            ' The type name is parsed the same way as in the add-shape branch.
                            ' Only the first dtTypMon row for it counts.
                            Dim iTypNamePos As Integer = lvLegend.SelectedItems(0).SubItems(1).Text.IndexOf("|")
                            Dim TypNami As String = lvLegend.SelectedItems(0).SubItems(1).Text.Substring(iTypNamePos + 2, lvLegend.SelectedItems(0).SubItems(1).Text.Length - iTypNamePos - 2)

                            Dim rowsTypMon() = dtTypMon.Select("myType = '" & TypNami & "'")

                            If rowsTypMon.Count > 0 Then

                                Dim mKnof As Boolean = False

                                ' mKnof is False here, so this branch runs only when the type's
                                ' FormRead is none of GeolPDF, fSelectFile, fInklino or fDocuLorralin's
                                ' siblings listed in the test. Types that open one of those four
                                ' forms add nothing to the selection list.
                                If mKnof = (rowsTypMon(0)("FormRead") = "GeolPDF" Or rowsTypMon(0)("FormRead") = "fSelectFile" Or rowsTypMon(0)("FormRead") = "fInklino" Or rowsTypMon(0)("FormRead") = "fDeformo") Then

                                    ' The third subitem is the map layer handle. CInt throws if
                                    ' that text is not numeric.
                                    Dim iLayerHandle As Integer = CInt(lvLegend.SelectedItems(0).SubItems(2).Text)

                                    Dim shapefile1 As Shapefile = AxMap1.Shapefile(iLayerHandle)

                                    If (shapefile1 IsNot Nothing) Then

                                        Dim dX As Double = 0
                                        Dim dY As Double = 0

                                        ' Only the release point is converted here. The press
                                        ' corners come from the dDown fields that are already in
                                        ' projected units.
                                        AxMap1.PixelToProj(e.x, e.y, dX, dY)

                                        ' The box spans the smallest and largest of the stored
                                        ' press bounds and the release point on each axis, so drag
                                        ' direction does not matter. For example, dDownXmin =
                                        ' dDownXmax = 100 and dX = 40 give minX 40 and maxX 100.
                                        Dim minX As Double = Math.Min(dDownXmin, Math.Min(dDownXmax, dX))
                                        Dim minY As Double = Math.Min(dDownYmin, Math.Min(dDownYmax, dY))
                                        Dim maxX As Double = Math.Max(dDownXmin, Math.Max(dDownXmax, dX))
                                        Dim maxY As Double = Math.Max(dDownYmin, Math.Max(dDownYmax, dY))

                                        Dim selection_list As Object = Nothing
                                        Dim ext As New Extents()
                                        ext.SetBounds(minX, minY, 0.0, maxX, maxY, 0.0)

                                        ' A plain click gives a box with zero width or height. It
                                        ' gets the smaller tolerance, 0.0012 instead of 0.002.
                                        Dim dblT As Double = 0.002
                                        If minX = maxX Or minY = maxY Then
                                            dblT = 0.0012
                                        End If

                                        ' When SelectShapes reports success, selection_list holds
                                        ' an Integer array of shape indices. Anything else leaves
                                        ' result_array Nothing and ends the handler.
                                        If shapefile1.SelectShapes(ext, dblT, SelectMode.INTERSECTION, selection_list) Then
                                            Dim result_array() As Integer = (TryCast(selection_list, Integer()))
                                            If result_array Is Nothing Then
                                                Exit Sub
                                            End If
                                            shapefile1.ShapeSelected(0) = True
                                            ' A choice dialog appears only for more than one hit
                                            ' and only when blnAdjSelect is on. Otherwise all hits
                                            ' are added directly.
                                            If result_array.Length > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                                Dim dtbl As New DataTable
                                                ' The table gets its columns from
                                                ' DefineTal4Selection. Each hit fills column 0 with
                                                ' field 2 and column 1 with field 1 of the shape.
                                                DefineTal4Selection(dtbl)

                                                For i5 As Integer = 0 To result_array.Length - 1

                                                    Dim dwRow As DataRow = dtbl.NewRow

                                                    dwRow(0) = shapefile1.CellValue(2, result_array(i5)).ToString
                                                    dwRow(1) = shapefile1.CellValue(1, result_array(i5)).ToString

                                                    dtbl.Rows.Add(dwRow)

                                                Next

                                                ' The third argument is True here. Every row the
                                                ' user keeps in SelectedItems is added to the
                                                ' selection list.
                                                Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), True)

                                                If f.ShowDialog() = DialogResult.OK Then

                                                    Dim table_sel As DataTable = f.SelectedItems

                                                    For i As Integer = 0 To table_sel.Rows.Count - 1

                                                        ' Each selection entry carries the id from column 0
                                                        ' as text, the name from column 1, and the current
                                                        ' area as its last subitem.
                                                        Dim lv As New ListViewItem(table_sel.Rows(i)(0).ToString)

                                                        lv.SubItems.Add(table_sel.Rows(i)(1).ToString)
                                                        lv.SubItems.Add(tsComboArea.SelectedItem)
                                                        lv.Checked = False
                                                        lv.Selected = False

                                                        lvSelection.Items.Add(lv)
                                                        ' Clearing the selection after each add keeps newly
                                                        ' added rows unselected in lvSelection.
                                                        lvSelection.SelectedItems.Clear()

                                                    Next

                                                End If

                                            Else

                                                ' Without the dialog, every hit is added, including
                                                ' a single one. Field 2 becomes the item text and
                                                ' field 1 the subitem, matching the dialog path.
                                                For i5 As Integer = 0 To result_array.Length - 1

                                                    Dim lv As New ListViewItem(shapefile1.CellValue(2, result_array(i5)).ToString)

                                                    lv.SubItems.Add(shapefile1.CellValue(1, result_array(i5)).ToString)
                                                    lv.SubItems.Add(tsComboArea.SelectedItem)
                                                    lv.Checked = False
                                                    lv.Selected = False

                                                    lvSelection.Items.Add(lv)
                                                    lvSelection.SelectedItems.Clear()

                                                Next

                                            End If

                                        End If

                                    End If

                                    ' The layer's highlight is cleared and the map repainted, so
                                    ' shapes marked during the hit test do not stay highlighted.
                                    shapefile1.SelectNone()
                                    AxMap1.Redraw()

                                End If

                            End If

                        End If

                        ' The flag is cleared whenever a legend item was selected or not. The next
                        ' selection needs a new press.
                        bFireMouseUp = False

                    End If

                End If

            Else

                ' In polygon mode, each release adds one vertex in map coordinates. Shift on
                ' release closes the polygon and runs the search.
                If AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmSelectByPolygon Then

                    If lvLegend.SelectedItems.Count > 0 Then

                        Dim dX As Double = 0
                        Dim dY As Double = 0

                        AxMap1.PixelToProj(e.x, e.y, dX, dY)

                        ' A Nothing array means no polygon is in progress, so the first vertex
                        ' starts a one-element array.
                        If IsNothing(Pnts4Poly2Select) Then

                            ReDim Pnts4Poly2Select(0)

                            Pnts4Poly2Select(Pnts4Poly2Select.Length - 1).x = dX
                            Pnts4Poly2Select(Pnts4Poly2Select.Length - 1).y = dY

                        Else

                            ' A vertex is appended only when both its x and its y differ from the
                            ' previous vertex. A release that repeats either coordinate of the
                            ' last vertex is dropped.
                            If Not Pnts4Poly2Select(Pnts4Poly2Select.Length - 1).x = dX And Not Pnts4Poly2Select(Pnts4Poly2Select.Length - 1).y = dY Then

                                ' ReDim Preserve with the old Length as upper bound grows the
                                ' array by one and keeps the vertices. For example, 3 vertices
                                ' become 4 slots, and the new one is index 3.
                                ReDim Preserve Pnts4Poly2Select(Pnts4Poly2Select.Length)

                                Pnts4Poly2Select(Pnts4Poly2Select.Length - 1).x = dX
                                Pnts4Poly2Select(Pnts4Poly2Select.Length - 1).y = dY

                            End If

                        End If


                    End If

                    ' Holding Shift on release closes the polygon, but only once it has at least
                    ' three vertices and while a legend layer is selected. Until then, each release
                    ' only adds a vertex.
                    If e.shift > 0 AndAlso lvLegend.SelectedItems.Count > 0 AndAlso Not IsNothing(Pnts4Poly2Select) AndAlso Pnts4Poly2Select.Length > 2 Then

                        ' The shape text starts with the fixed prefix and then lists each vertex
                        ' as x|y|. The first vertex is appended again so the ring closes. Three
                        ' vertices (0,0), (10,0), (10,10) add 0|0|10|0|10|10|0|0|. Numbers are
                        ' written with the current culture's formatting.
                        Dim sWkt As String = "5;0;"
                        For i As Integer = 0 To Pnts4Poly2Select.Length - 1

                            sWkt = sWkt & Pnts4Poly2Select(i).x & "|" & Pnts4Poly2Select(i).y & "|"

                        Next
                        sWkt = sWkt & Pnts4Poly2Select(0).x & "|" & Pnts4Poly2Select(0).y & "|"

                        Dim iLayerHandle As Integer = CInt(lvLegend.SelectedItems(0).SubItems(2).Text)
                        ' The target layer is the one whose handle sits in the selected legend
                        ' item's third subitem.
                        Dim shapefile1 As Shapefile = AxMap1.Shapefile(iLayerHandle)

                        Dim shp As New Shape
                        Dim shp1 As New Shapefile

                        ' An empty file name creates a polygon shapefile in memory only. It exists
                        ' just to carry the drawn shape into the spatial query.
                        Dim b = shp1.CreateNewWithShapeID("", MapWinGIS.ShpfileType.SHP_POLYGON)

                        ' The shape can only be added between StartEditingShapes and
                        ' StopEditingShapes. Stopping commits it, so SelectByShapefile sees one
                        ' polygon.
                        shp1.StartEditingShapes(True)

                        shp.CreateFromString(sWkt)
                        shp1.EditAddShape(shp)
                        shp1.StopEditingShapes(True, True)

                        Dim result_array() As Integer

                        Dim selection_list As Object = Nothing
                        ' srWithin keeps only shapes of the layer that lie within the drawn
                        ' polygon. Shapes that merely cross its edge are not returned.
                        shapefile1.SelectByShapefile(shp1, MapWinGIS.tkSpatialRelation.srWithin, False, selection_list)

                        result_array = TryCast(selection_list, Integer())
                        ' An empty result clears the vertices before returning, so the next
                        ' release starts a fresh polygon.
                        If result_array Is Nothing Then
                            Pnts4Poly2Select = Nothing
                            Exit Sub
                        End If

                        'preverava da li je poligonski. Ako je na vrhu jedan monitoring

                        If lvLegend.SelectedItems(0).SubItems(4).Text = 0 Then

                            ' A fifth subitem of 0 leads to a plain attribute view. Exactly one
                            ' hit opens a field form; more hits open a table.
                            If result_array.Length = 1 Then

                                shapefile1.ShapeSelected(0) = True

                                ' Redraw followed by DoEvents lets the map paint the highlight
                                ' before the modal form blocks the UI thread.
                                AxMap1.Redraw()

                                Application.DoEvents()

                                ' The form is built in code. Each shape field gets a label and an
                                ' editor holding that field's value for the hit.
                                Dim newForm As New System.Windows.Forms.Form

                                Dim lbl As Label

                                Dim ilbl As Integer = 0

                                For i As Integer = 0 To shapefile1.NumFields - 1

                                    lbl = New Label
                                    lbl.Left = 15
                                    ' Row i sits 30 pixels below row i - 1, starting at 8. For
                                    ' example, field 2 gets its label at top 68.
                                    lbl.Top = i * 30 + 8

                                    ' Select Case True takes the first test that holds. A field
                                    ' named "MonitoringType" contains both "monitoring" and
                                    ' "type", so it gets "Monitoring point".
                                    Select Case True

                                        Case shapefile1.Field(i).Name.ToString.ToLower.Contains("descriptio")

                                            lbl.Text = "Description"

                                        Case shapefile1.Field(i).Name.ToString.ToLower.Contains("monitoring")

                                            lbl.Text = "Monitoring point"

                                        Case shapefile1.Field(i).Name.ToString.ToLower.Contains("type")

                                            lbl.Text = "Monitoring"

                                        Case Else

                                            lbl.Text = shapefile1.Field(i).Name

                                    End Select

                                    lbl.Width = 150

                                    newForm.Controls.Add(lbl)

                                    ' A field whose lowercase name contains "descriptio" gets a
                                    ' multi-line box under its label, spanning the form's width.
                                    If shapefile1.Field(i).Name.ToString.ToLower.Contains("descriptio") Then

                                        Dim newTextBox As New System.Windows.Forms.RichTextBox

                                        newTextBox.Left = 15
                                        newTextBox.Top = (i + 1) * 30 + 3
                                        newTextBox.Width = 325
                                        newTextBox.Height = 80

                                        ' A cell with no value shows as an empty box instead of
                                        ' failing on ToString.
                                        If IsNothing(shapefile1.CellValue(i, result_array(0))) Then
                                            newTextBox.Text = ""
                                        Else
                                            newTextBox.Text = shapefile1.CellValue(i, result_array(0)).ToString
                                        End If

                                        newTextBox.Name = shapefile1.Field(i).Name

                                        newForm.Controls.Add(newTextBox)

                                        ' ilbl is set to 80, not added, so the extra height for a
                                        ' description box counts once however many such fields
                                        ' exist.
                                        ilbl = 80

                                    Else

                                        ' Other fields get a single-line box to the right of the
                                        ' label, shifted up 3 pixels to line up with the label
                                        ' text.
                                        Dim newTextBox As New System.Windows.Forms.TextBox

                                        newTextBox.Left = 170
                                        newTextBox.Top = lbl.Top - 3
                                        newTextBox.Width = 170

                                        If IsNothing(shapefile1.CellValue(i, result_array(0))) Then
                                            newTextBox.Text = ""
                                        Else
                                            newTextBox.Text = shapefile1.CellValue(i, result_array(0)).ToString
                                        End If

                                        newTextBox.Name = shapefile1.Field(i).Name

                                        newForm.Controls.Add(newTextBox)

                                    End If

                                Next

                                newForm.Width = 370
                                ' Height is 30 per field plus 90, plus 80 if a description box
                                ' exists. With 4 fields including a description, that is 4 * 30 +
                                ' 90 + 80 = 290. The button then sits at 4 * 30 + 10 + 80 = 210.
                                newForm.Height = shapefile1.NumFields * 30 + 90 + ilbl

                                Dim btn As New Button

                                btn.Text = PublicSubsFcsVars.LocRM.GetString("Close")
                                btn.Top = shapefile1.NumFields * 30 + 10 + ilbl
                                btn.Left = 270
                                btn.Width = 70
                                btn.Height = 25

                                ' The Close button gets no DialogResult. Closing the form is left
                                ' to btn_Click.
                                AddHandler btn.Click, AddressOf btn_Click

                                newForm.Controls.Add(btn)

                                ' The title shows the index of the hit shape in the layer.
                                newForm.Text = "Shape: " & result_array(0).ToString
                                newForm.ShowInTaskbar = False
                                newForm.StartPosition = FormStartPosition.CenterScreen
                                newForm.FormBorderStyle = FormBorderStyle.FixedDialog
                                newForm.MaximizeBox = False
                                newForm.MinimizeBox = False
                                newForm.ShowDialog()

                            Else

                                ' More than one hit goes to a table with one string column per
                                ' shape field, named after the field.
                                Dim dtbl As New DataTable

                                For i As Integer = 0 To shapefile1.NumFields - 1

                                    Dim col As New DataColumn
                                    col.ColumnName = shapefile1.Field(i).Name.ToString
                                    col.DataType = Type.GetType("System.String")
                                    dtbl.Columns.Add(col)

                                Next

                                For i As Integer = 0 To result_array.Length - 1

                                    Dim rw As DataRow = dtbl.NewRow

                                    For i1 As Integer = 0 To shapefile1.NumFields - 1

                                        If IsNothing(shapefile1.CellValue(i1, result_array(i))) Then
                                            rw(i1) = ""
                                        Else
                                            ' Because every column is String, each cell value is
                                            ' stored in its text form.
                                            rw(i1) = shapefile1.CellValue(i1, result_array(i))
                                        End If

                                    Next

                                    dtbl.Rows.Add(rw)

                                Next

                                ' The table is named after the legend text, "area | type".
                                dtbl.TableName = lvLegend.SelectedItems(0).SubItems(1).Text

                                Dim f As New fViewTable_mini(dtbl)
                                f.ShowDialog()

                            End If

                        Else

                            ' For every hit, result_array2 collects field 1 as text and lsttr
                            ' collects field 2 as an id. These are the two inputs the
                            ' type-specific forms take.
                            Dim result_array2() As String = Nothing
                            Dim lsttr As New List(Of Integer)

                            ' The area is read once here and passed unchanged to fBHinfo, whatever
                            ' the combo shows later.
                            Dim selectedArea As String = tsComboArea.SelectedItem

                            shapefile1.ShapeSelected(0) = True

                            Dim dtbl As New DataTable
                            ' The same two-column table as in rectangle selection is filled: field
                            ' 2 as id and field 1 as name.
                            DefineTal4Selection(dtbl)

                            For i As Integer = 0 To result_array.Length - 1

                                ' The array grows by one slot per hit, so it ends with exactly one
                                ' element per shape found.
                                ReDim Preserve result_array2(i)
                                result_array2(i) = shapefile1.CellValue(1, result_array(i)).ToString
                                ' The text of field 2 is converted to Integer when added to lsttr,
                                ' so a non-numeric value there throws.
                                lsttr.Add(shapefile1.CellValue(2, result_array(i)).ToString)

                                Dim dwRow As DataRow = dtbl.NewRow

                                dwRow(0) = shapefile1.CellValue(2, result_array(i)).ToString
                                dwRow(1) = shapefile1.CellValue(1, result_array(i)).ToString

                                dtbl.Rows.Add(dwRow)

                            Next

                            If dtbl.Rows.Count > 0 Then

                                ' ToEdit is filled only on the GeolPDF path, with areas the edit
                                ' dialog reports. The other paths call RedrawLayer themselves.
                                Dim ToEdit As New List(Of List(Of String))

                                Dim iTypNamePos As Integer = lvLegend.SelectedItems(0).SubItems(1).Text.IndexOf("|")
                                Dim TypNami As String = lvLegend.SelectedItems(0).SubItems(1).Text.Substring(iTypNamePos + 2, lvLegend.SelectedItems(0).SubItems(1).Text.Length - iTypNamePos - 2)

                                Dim rowsTypMon() = dtTypMon.Select("myType = '" & TypNami & "'")

                                If rowsTypMon.Count > 0 Then

                                    ' mKnof is True, so each test below is a plain equality on
                                    ' FormRead. The branches are tried in order, and the last one
                                    ' catches every other type.
                                    Dim mKnof As Boolean = True

                                    If mKnof = (rowsTypMon(0)("FormRead") = "GeolPDF") Then

                                        ' GeolPDF asks for a choice whenever there is more than
                                        ' one row, whether or not blnAdjSelect is on.
                                        If dtbl.Rows.Count > 1 Then

                                            ' With False as third argument, only the first chosen
                                            ' row's id is used below.
                                            Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                            If f.ShowDialog() = DialogResult.OK Then

                                                Dim table_sel As DataTable = f.SelectedItems

                                                Dim list1 As New List(Of Integer)

                                                For i As Integer = 0 To table_sel.Rows.Count - 1

                                                    list1.Add(CInt(table_sel.Rows(i)(0)))

                                                Next

                                                ' The role comparison ignores case. A reader gets a
                                                ' report viewer, and any other role gets the edit
                                                ' dialog.
                                                If PublicSubsFcsVars.UserRole.ToLower = "reader" Then
                                                    Dim dtblStamp As New DataTable
                                                    Cursor.Current = Cursors.WaitCursor
                                                    ' The wait cursor covers only the report data load
                                                    ' and is restored right after it.
                                                    dtblStamp = FillTable4Report(list1(0))
                                                    Cursor.Current = Cursors.Default

                                                    Dim reportViewer = New fReportViewer(list1(0))

                                                    ' The area is passed as a parameter, not
                                                    ' concatenated into the SQL. Only rows for this area
                                                    ' with myCase GeologDocTunnel are read.
                                                    Dim ssSQLq = "SELECT * FROM AreaForms WHERE Area = @Area AND myCase = 'GeologDocTunnel';"
                                                    Dim da As New MySqlDataAdapter(ssSQLq, PublicSubsFcsVars.conn)
                                                    da.SelectCommand.Parameters.AddWithValue("@Area", PublicSubsFcsVars.AreaName)
                                                    Dim dtG As New DataTable
                                                    dtG.Clear()
                                                    da.Fill(dtG)
                                                    Dim rowsT() As DataRow
                                                    ' The name of the table returned by FillTable4Report
                                                    ' picks the report variant: "btx" selects the btx
                                                    ' row, and any other name selects the block row.
                                                    If dtblStamp.TableName = "btx" Then
                                                        rowsT = dtG.Select("myType = 'btx'")
                                                    Else
                                                        rowsT = dtG.Select("myType = 'block'")
                                                    End If
                                                    ' Without a matching AreaForms row the handler
                                                    ' returns: the viewer built above is not shown, and
                                                    ' the polygon reset below is skipped.
                                                    If rowsT.Length = 0 Then Exit Sub

                                                    ' The report data goes into the first data source of
                                                    ' the local report.
                                                    reportViewer.ReportViewer1.LocalReport.DataSources(0).Value = dtblStamp

                                                    ' The embedded resource name is "esymon." plus the
                                                    ' Form column. It must match a report embedded in
                                                    ' the assembly.
                                                    reportViewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & rowsT(0)("Form")
                                                    reportViewer.ReportViewer1.LocalReport.EnableExternalImages = True

                                                    ' Show is not modal, so the viewer stays open
                                                    ' alongside the map. ToEdit is set empty, so no
                                                    ' layers reload for readers.
                                                    reportViewer.Show()
                                                    ToEdit = New List(Of List(Of String))

                                                Else
                                                    ' The edit dialog is modal. Its AreasEdited list,
                                                    ' when not empty, drives the legend reload below.
                                                    Dim newGTMGeolDok As New fGTMGeolDok(list1(0), False)

                                                    newGTMGeolDok.ShowDialog()
                                                    ToEdit = newGTMGeolDok.AreasEdited
                                                End If

                                            End If

                                        Else

                                            ' A single row skips the choice dialog and uses the
                                            ' only id, lsttr(0), with the same reader and editor
                                            ' split.
                                            If PublicSubsFcsVars.UserRole.ToLower = "reader" Then
                                                Dim dtblStamp As New DataTable
                                                Cursor.Current = Cursors.WaitCursor
                                                dtblStamp = FillTable4Report(lsttr(0))
                                                Cursor.Current = Cursors.Default

                                                Dim reportViewer = New fReportViewer(lsttr(0))

                                                Dim ssSQLq = "SELECT * FROM AreaForms WHERE Area = @Area AND myCase = 'GeologDocTunnel';"
                                                Dim da As New MySqlDataAdapter(ssSQLq, PublicSubsFcsVars.conn)
                                                da.SelectCommand.Parameters.AddWithValue("@Area", PublicSubsFcsVars.AreaName)
                                                Dim dtG As New DataTable
                                                dtG.Clear()
                                                da.Fill(dtG)
                                                Dim rowsT() As DataRow
                                                If dtblStamp.TableName = "btx" Then
                                                    rowsT = dtG.Select("myType = 'btx'")
                                                Else
                                                    rowsT = dtG.Select("myType = 'block'")
                                                End If
                                                If rowsT.Length = 0 Then Exit Sub

                                                reportViewer.ReportViewer1.LocalReport.DataSources(0).Value = dtblStamp

                                                reportViewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & rowsT(0)("Form")
                                                reportViewer.ReportViewer1.LocalReport.EnableExternalImages = True

                                                reportViewer.Show()
                                                ToEdit = New List(Of List(Of String))

                                            Else
                                                Dim newGTMGeolDok As New fGTMGeolDok(lsttr(0), False)

                                                newGTMGeolDok.ShowDialog()
                                                ToEdit = newGTMGeolDok.AreasEdited
                                            End If

                                        End If

                                    ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fSelectFile") Then

                                        ' File, inclinometer and deformation types show the choice
                                        ' dialog only when blnAdjSelect is on and there is more
                                        ' than one row. Otherwise the first hit's id is used.
                                        If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                            Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                            If f.ShowDialog() = DialogResult.OK Then

                                                Dim table_sel As DataTable = f.SelectedItems

                                                Dim list1 As New List(Of Integer)

                                                For i As Integer = 0 To table_sel.Rows.Count - 1

                                                    list1.Add(CInt(table_sel.Rows(i)(0)))

                                                Next

                                                ' Only the first chosen id is opened, even if the
                                                ' user kept several rows.
                                                Dim newSelectFile As New fSelectFile(list1(0))

                                                newSelectFile.ShowDialog()

                                            End If

                                        Else
                                            Dim newSelectFile As New fSelectFile(lsttr(0))

                                            newSelectFile.ShowDialog()
                                        End If

                                    ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fInklino") Then

                                        If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                            Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                            If f.ShowDialog() = DialogResult.OK Then

                                                Dim table_sel As DataTable = f.SelectedItems

                                                Dim list1 As New List(Of Integer)

                                                For i As Integer = 0 To table_sel.Rows.Count - 1

                                                    list1.Add(CInt(table_sel.Rows(i)(0)))

                                                Next

                                                ' The inclinometer form opens only when
                                                ' IsInclinoData reports data for that id. Otherwise
                                                ' the click ends without a form.
                                                If IsInclinoData(list1(0)) Then

                                                    Dim newInklino As New fInklino(list1(0))

                                                    newInklino.ShowDialog()
                                                    ' Edited areas from this form are passed straight to
                                                    ' RedrawLayer instead of the ToEdit reload below.
                                                    RedrawLayer(newInklino.AreasEdited)

                                                End If

                                            End If

                                        Else

                                            If IsInclinoData(lsttr(0)) Then

                                                Dim newInklino As New fInklino(lsttr(0))

                                                newInklino.ShowDialog()
                                                RedrawLayer(newInklino.AreasEdited)

                                            End If

                                        End If

                                    ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fDeformo") Then

                                        If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                            Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                            If f.ShowDialog() = DialogResult.OK Then

                                                Dim table_sel As DataTable = f.SelectedItems

                                                Dim list1 As New List(Of Integer)

                                                For i As Integer = 0 To table_sel.Rows.Count - 1

                                                    list1.Add(CInt(table_sel.Rows(i)(0)))

                                                Next

                                                ' The deformation form opens only when IsDeformoData
                                                ' reports data for the chosen id.
                                                If IsDeformoData(list1(0)) Then

                                                    Dim newDeformo As New fDeformo(list1(0))

                                                    newDeformo.ShowDialog()
                                                    ' Changes reported by the deformation form go to
                                                    ' RedrawLayer as well.
                                                    RedrawLayer(newDeformo.AreasEdited)

                                                End If

                                            End If

                                        Else

                                            If IsDeformoData(lsttr(0)) Then

                                                Dim newDeformo As New fDeformo(lsttr(0))

                                                newDeformo.ShowDialog()
                                                RedrawLayer(newDeformo.AreasEdited)

                                            End If

                                        End If

                                    ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fDocuLorralin") Then

                                        If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                            ' fDocuLorralin receives every chosen id. The other forms
                                            ' receive only the first one.
                                            Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), True)

                                            If f.ShowDialog() = DialogResult.OK Then

                                                Dim table_sel As DataTable = f.SelectedItems

                                                Dim list1 As New List(Of Integer)

                                                For i As Integer = 0 To table_sel.Rows.Count - 1

                                                    list1.Add(CInt(table_sel.Rows(i)(0)))

                                                Next

                                                ' The documentation form takes the whole id list, so
                                                ' several chosen shapes open together.
                                                Dim newDocuLorralin As New fDocuLorralin(list1)

                                                newDocuLorralin.ShowDialog()
                                                RedrawLayer(newDocuLorralin.AreasEdited)

                                            End If

                                        Else

                                            ' Without the dialog, every hit's id is passed, not
                                            ' just the first.
                                            Dim newDocuLorralin As New fDocuLorralin(lsttr)

                                            newDocuLorralin.ShowDialog()
                                            RedrawLayer(newDocuLorralin.AreasEdited)

                                        End If

                                    Else

                                        ' Any other type opens fBHinfo. With blnAdjSelect and more
                                        ' than one row, the user picks several entries first.
                                        If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                            Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), True)

                                            If f.ShowDialog() = DialogResult.OK Then

                                                Dim table_sel As DataTable = f.SelectedItems

                                                Dim list1 As New List(Of Integer)
                                                Dim listMon As New List(Of String)

                                                For i As Integer = 0 To table_sel.Rows.Count - 1

                                                    ' Rows with a DBNull id add no id but still add
                                                    ' their name, so listMon can be longer than list1.
                                                    If Not IsDBNull(table_sel.Rows(i)(0)) Then
                                                        list1.Add(CInt(table_sel.Rows(i)(0)))
                                                    End If
                                                    listMon.Add(table_sel.Rows(i)(1))

                                                Next

                                                Dim li As New List(Of String)
                                                ' The last monitoring choice is passed as a
                                                ' one-element list.
                                                li.Add(sLastMonitoring)

                                                Dim newBHinfo As New fBHinfo(listMon.ToArray, selectedArea, li, Nothing, Nothing, Nothing, "", list1)
                                                ' fBHinfo is shown without blocking, and
                                                ' bHlidejfBHinfo is set once it is open.
                                                newBHinfo.Show()
                                                bHlidejfBHinfo = True

                                            End If

                                        Else

                                            Dim li As New List(Of String)
                                            li.Add(sLastMonitoring)
                                            ' Without the dialog, all hit names and all ids go to
                                            ' fBHinfo.
                                            Dim newBHinfo As New fBHinfo(result_array2, selectedArea, li, Nothing, Nothing, Nothing, "", lsttr)
                                            newBHinfo.Show()
                                            bHlidejfBHinfo = True

                                        End If

                                    End If

                                End If

                                ' Only GeolPDF edits by a non-reader fill ToEdit. For each
                                ' reported area and monitoring pair, the matching legend layer is
                                ' removed and loaded again.
                                If ToEdit.Count > 0 Then

                                    ToEdit = ToEdit.Distinct.ToList

                                    ' Zoom and geographic extents are saved first because
                                    ' reloading layers through the combos may move the view. They
                                    ' are restored after the loop.
                                    Dim dZoomPercent = AxMap1.ZoomPercent
                                    Dim dExtent = AxMap1.GeographicExtents

                                    For Each ss As List(Of String) In ToEdit

                                        For Each itm As ListViewItem In lvLegend.Items

                                            If itm.SubItems(1).Text.Contains(ss(0) & " | " & ss(1)) Then

                                                tsComboArea.SelectedItem = Nothing

                                                tsComboMonitor.SelectedItem = Nothing
                                                ' Me.Refresh repaints the form after both combos are
                                                ' cleared, before the layer is removed.
                                                Me.Refresh()

                                                itm.Selected = True
                                                AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                                                lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                                                sLastArea = Nothing
                                                sLastMonitoring = Nothing

                                                ' FindStringExact returns -1 when the area is not
                                                ' listed, which leaves the area combo without a
                                                ' selection.
                                                tsComboArea.SelectedIndex = tsComboArea.FindStringExact(ss(0))

                                                tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)

                                                ' This loop has no Exit For, so with duplicate names
                                                ' the last matching monitoring item ends up
                                                ' selected.
                                                For lv = 0 To tsComboMonitor.Items.Count - 1

                                                    If tsComboMonitor.Items(lv).ToString = ss(1) Then

                                                        tsComboMonitor.SelectedItem = tsComboMonitor.Items(lv)

                                                    End If

                                                Next

                                            End If

                                        Next

                                    Next

                                    ' Zoom is restored before the extents, so the saved extents
                                    ' set the final view.
                                    AxMap1.ZoomPercent = dZoomPercent

                                    AxMap1.SetGeographicExtents(dExtent)

                                End If

                            End If

                        End If

                        ' The vertices are cleared after each closed polygon, and the next release
                        ' begins a new one.
                        Pnts4Poly2Select = Nothing
                        shapefile1.SelectNone()
                        AxMap1.Redraw()

                    End If

                Else

                    ' Without the selection checkbox and outside polygon mode, a click or drag
                    ' picks shapes. It opens an attribute view or the type's form instead of
                    ' filling lvSelection.
                    If bFireMouseUp = True Then

                        If lvLegend.SelectedItems.Count > 0 Then

                            Dim iLayerHandle As Integer = CInt(lvLegend.SelectedItems(0).SubItems(2).Text)

                            ' A handle with no shapefile behind it skips the search, but highlight
                            ' and redraw cleanup still follow.
                            Dim shapefile1 As Shapefile = AxMap1.Shapefile(iLayerHandle)

                            If (shapefile1 IsNot Nothing) Then

                                Dim dX As Double = 0
                                Dim dY As Double = 0

                                AxMap1.PixelToProj(e.x, e.y, dX, dY)

                                ' The box is built from the press bounds and the release point, as
                                ' in the selection-list branch, so drag direction does not matter.
                                Dim minX As Double = Math.Min(dDownXmin, Math.Min(dDownXmax, dX))
                                Dim minY As Double = Math.Min(dDownYmin, Math.Min(dDownYmax, dY))
                                Dim maxX As Double = Math.Max(dDownXmin, Math.Max(dDownXmax, dX))
                                Dim maxY As Double = Math.Max(dDownYmin, Math.Max(dDownYmax, dY))

                                Dim selection_list As Object = Nothing
                                Dim ext As New Extents()
                                ext.SetBounds(minX, minY, 0.0, maxX, maxY, 0.0)

                                Dim dblT As Double = 0.002
                                If minX = maxX Or minY = maxY Then
                                    dblT = 0.0012
                                End If

                                ' The tolerance passed to the search grows with the map scale. At
                                ' a scale of 15000, dT2 is 15000 / 300 = 50 map units.
                                Dim dT2 = AxMap1.CurrentScale / 300

                                ' An intersection search is tried first. Only when it finds
                                ' nothing is an inclusion search tried, and only if both fail does
                                ' the handler return.
                                If Not shapefile1.SelectShapes(ext, dT2, SelectMode.INTERSECTION, selection_list) Then
                                    If Not shapefile1.SelectShapes(ext, dT2, SelectMode.INCLUSION, selection_list) Then
                                        Exit Sub
                                    End If
                                End If

                                ' A selection list that is not an Integer array ends the handler,
                                ' as in the selection-list branch.
                                Dim result_array() As Integer = (TryCast(selection_list, Integer()))
                                If result_array Is Nothing Then
                                    Exit Sub
                                End If
                                'preverava da li je poligonski. Ako je na vrhu jedan monitoring

                                If lvLegend.SelectedItems(0).SubItems(4).Text = 0 Then
                                    ' A 0 in the fifth subitem gives the same attribute view as in
                                    ' polygon mode: one hit opens the built field form, several
                                    ' open a table.
                                    If result_array.Length = 1 Then

                                        shapefile1.ShapeSelected(0) = True

                                        AxMap1.Redraw()

                                        Application.DoEvents()

                                        Dim newForm As New System.Windows.Forms.Form

                                        Dim lbl As Label

                                        Dim ilbl As Integer = 0

                                        For i As Integer = 0 To shapefile1.NumFields - 1

                                            lbl = New Label
                                            lbl.Left = 15
                                            ' Each field takes a 30-pixel row. Labels sit 8 pixels
                                            ' into their row.
                                            lbl.Top = i * 30 + 8

                                            Select Case True

                                                ' The first test that holds picks the label. A name
                                                ' containing both "monitoring" and "type" is shown
                                                ' as "Monitoring point".
                                                Case shapefile1.Field(i).Name.ToString.ToLower.Contains("descriptio")

                                                    lbl.Text = "Description"

                                                Case shapefile1.Field(i).Name.ToString.ToLower.Contains("monitoring")

                                                    lbl.Text = "Monitoring point"

                                                Case shapefile1.Field(i).Name.ToString.ToLower.Contains("type")

                                                    lbl.Text = "Monitoring"

                                                Case Else

                                                    lbl.Text = shapefile1.Field(i).Name

                                            End Select

                                            lbl.Width = 150

                                            newForm.Controls.Add(lbl)

                                            ' Description fields get a taller rich text box below
                                            ' the label. All other fields get a single-line box
                                            ' beside it.
                                            If shapefile1.Field(i).Name.ToString.ToLower.Contains("descriptio") Then

                                                Dim newTextBox As New System.Windows.Forms.RichTextBox

                                                newTextBox.Left = 15
                                                newTextBox.Top = (i + 1) * 30 + 3
                                                newTextBox.Width = 325
                                                newTextBox.Height = 80

                                                ' An empty cell becomes an empty box, so ToString is
                                                ' never called on Nothing.
                                                If IsNothing(shapefile1.CellValue(i, result_array(0))) Then
                                                    newTextBox.Text = ""
                                                Else
                                                    newTextBox.Text = shapefile1.CellValue(i, result_array(0)).ToString
                                                End If

                                                newTextBox.Name = shapefile1.Field(i).Name

                                                newForm.Controls.Add(newTextBox)

                                                ' The 80 extra pixels count once, whatever the
                                                ' number of description fields.
                                                ilbl = 80

                                            Else

                                                Dim newTextBox As New System.Windows.Forms.TextBox

                                                newTextBox.Left = 170
                                                newTextBox.Top = lbl.Top - 3
                                                newTextBox.Width = 170

                                                If IsNothing(shapefile1.CellValue(i, result_array(0))) Then
                                                    newTextBox.Text = ""
                                                Else
                                                    newTextBox.Text = shapefile1.CellValue(i, result_array(0)).ToString
                                                End If

                                                newTextBox.Name = shapefile1.Field(i).Name

                                                newForm.Controls.Add(newTextBox)

                                            End If

                                        Next

                                        newForm.Width = 370
                                        ' The form height follows the field count. Three fields
                                        ' without a description give 3 * 30 + 90 = 180.
                                        newForm.Height = shapefile1.NumFields * 30 + 90 + ilbl

                                        Dim btn As New Button

                                        btn.Text = PublicSubsFcsVars.LocRM.GetString("Close")
                                        ' The button sits 80 pixels above the bottom edge: 10
                                        ' below the last row, plus the description height if there
                                        ' is one.
                                        btn.Top = shapefile1.NumFields * 30 + 10 + ilbl
                                        btn.Left = 270
                                        btn.Width = 70
                                        btn.Height = 25

                                        AddHandler btn.Click, AddressOf btn_Click

                                        newForm.Controls.Add(btn)

                                        ' The title shows the index of the shape that was hit.
                                        newForm.Text = "Shape: " & result_array(0).ToString
                                        newForm.ShowInTaskbar = False
                                        newForm.StartPosition = FormStartPosition.CenterScreen
                                        newForm.FormBorderStyle = FormBorderStyle.FixedDialog
                                        newForm.MaximizeBox = False
                                        newForm.MinimizeBox = False
                                        newForm.ShowDialog()

                                    Else

                                        ' Several hits are listed in a table with one string
                                        ' column per field and one row per shape.
                                        Dim dtbl As New DataTable

                                        For i As Integer = 0 To shapefile1.NumFields - 1

                                            Dim col As New DataColumn
                                            col.ColumnName = shapefile1.Field(i).Name.ToString
                                            col.DataType = Type.GetType("System.String")
                                            dtbl.Columns.Add(col)

                                        Next

                                        For i As Integer = 0 To result_array.Length - 1

                                            Dim rw As DataRow = dtbl.NewRow

                                            For i1 As Integer = 0 To shapefile1.NumFields - 1

                                                ' Empty cells are stored as empty strings, so every
                                                ' cell of the table holds text.
                                                If IsNothing(shapefile1.CellValue(i1, result_array(i))) Then
                                                    rw(i1) = ""
                                                Else
                                                    rw(i1) = shapefile1.CellValue(i1, result_array(i))
                                                End If

                                            Next

                                            dtbl.Rows.Add(rw)

                                        Next

                                        ' The table is named after the legend entry, "area |
                                        ' type".
                                        dtbl.TableName = lvLegend.SelectedItems(0).SubItems(1).Text

                                        Dim f As New fViewTable_mini(dtbl)
                                        f.ShowDialog()


                                    End If


                                ElseIf AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmNone Or AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmSelection Or AxMap1.CursorMode = MapWinGIS.tkCursorMode.cmSelectByPolygon Then

                                    ' Type-specific forms open only in the cursor modes tested
                                    ' above. In any other mode, a hit on a layer with a nonzero
                                    ' fifth subitem opens nothing.
                                    Dim result_array2() As String = Nothing
                                    Dim lsttr As New List(Of Integer)

                                    Dim selectedArea As String = tsComboArea.SelectedItem

                                    ' The table gets id and name columns from DefineTal4Selection,
                                    ' filled per hit as in polygon mode.
                                    shapefile1.ShapeSelected(0) = True

                                    Dim dtbl As New DataTable
                                    DefineTal4Selection(dtbl)

                                    For i As Integer = 0 To result_array.Length - 1

                                        ReDim Preserve result_array2(i)
                                        result_array2(i) = shapefile1.CellValue(1, result_array(i)).ToString
                                        ' Field 2 becomes an Integer id when added, so a
                                        ' non-numeric value throws here.
                                        lsttr.Add(shapefile1.CellValue(2, result_array(i)).ToString)

                                        Dim dwRow As DataRow = dtbl.NewRow

                                        dwRow(0) = shapefile1.CellValue(2, result_array(i)).ToString
                                        dwRow(1) = shapefile1.CellValue(1, result_array(i)).ToString

                                        dtbl.Rows.Add(dwRow)

                                    Next

                                    If dtbl.Rows.Count > 0 Then

                                        ' ToEdit starts empty and is filled only by the GeolPDF
                                        ' edit dialog. It stays empty for readers and for every
                                        ' other type.
                                        Dim ToEdit As New List(Of List(Of String))

                                        Dim iTypNamePos As Integer = lvLegend.SelectedItems(0).SubItems(1).Text.IndexOf("|")
                                        Dim TypNami As String = lvLegend.SelectedItems(0).SubItems(1).Text.Substring(iTypNamePos + 2, lvLegend.SelectedItems(0).SubItems(1).Text.Length - iTypNamePos - 2)

                                        Dim rowsTypMon() = dtTypMon.Select("myType = '" & TypNami & "'")

                                        If rowsTypMon.Count > 0 Then

                                            Dim mKnof As Boolean = True

                                            ' mKnof is True, so each test is a direct match on
                                            ' FormRead. The first match wins and the final Else
                                            ' covers the rest.
                                            If mKnof = (rowsTypMon(0)("FormRead") = "GeolPDF") Then

                                                ' As in polygon mode, GeolPDF asks for a choice with
                                                ' more than one row even when blnAdjSelect is off.
                                                If dtbl.Rows.Count > 1 Then

                                                    Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                                    If f.ShowDialog() = DialogResult.OK Then

                                                        Dim table_sel As DataTable = f.SelectedItems

                                                        Dim list1 As New List(Of Integer)

                                                        For i As Integer = 0 To table_sel.Rows.Count - 1

                                                            list1.Add(CInt(table_sel.Rows(i)(0)))

                                                        Next

                                                        If PublicSubsFcsVars.UserRole.ToLower = "reader" Then
                                                            Dim dtblStamp As New DataTable
                                                            Cursor.Current = Cursors.WaitCursor
                                                            ' The report table is loaded for the first chosen id
                                                            ' under a wait cursor.
                                                            dtblStamp = FillTable4Report(list1(0))
                                                            Cursor.Current = Cursors.Default

                                                            Dim reportViewer = New fReportViewer(list1(0))

                                                            Dim ssSQLq = "SELECT * FROM AreaForms WHERE Area = @Area AND myCase = 'GeologDocTunnel';"
                                                            Dim da As New MySqlDataAdapter(ssSQLq, PublicSubsFcsVars.conn)
                                                            ' The area filter goes in as a parameter. Only forms
                                                            ' with myCase GeologDocTunnel are read.
                                                            da.SelectCommand.Parameters.AddWithValue("@Area", PublicSubsFcsVars.AreaName)
                                                            Dim dtG As New DataTable
                                                            dtG.Clear()
                                                            da.Fill(dtG)
                                                            Dim rowsT() As DataRow
                                                            ' The name "btx" on the report table selects the btx
                                                            ' row. Any other name selects the block row.
                                                            If dtblStamp.TableName = "btx" Then
                                                                rowsT = dtG.Select("myType = 'btx'")
                                                            Else
                                                                rowsT = dtG.Select("myType = 'block'")
                                                            End If
                                                            ' Without a form row the handler returns here,
                                                            ' leaving the report viewer unshown and skipping the
                                                            ' highlight cleanup below.
                                                            If rowsT.Length = 0 Then Exit Sub

                                                            reportViewer.ReportViewer1.LocalReport.DataSources(0).Value = dtblStamp

                                                            reportViewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & rowsT(0)("Form")
                                                            reportViewer.ReportViewer1.LocalReport.EnableExternalImages = True

                                                            ' The viewer opens without blocking, and an empty
                                                            ' ToEdit means no layers reload.
                                                            reportViewer.Show()
                                                            ToEdit = New List(Of List(Of String))

                                                        Else
                                                            Dim newGTMGeolDok As New fGTMGeolDok(list1(0), False)

                                                            newGTMGeolDok.ShowDialog()
                                                            ' AreasEdited from the modal dialog decides which
                                                            ' legend layers reload below.
                                                            ToEdit = newGTMGeolDok.AreasEdited
                                                        End If

                                                    End If

                                                Else

                                                    If PublicSubsFcsVars.UserRole.ToLower = "reader" Then
                                                        Dim dtblStamp As New DataTable
                                                        Cursor.Current = Cursors.WaitCursor
                                                        ' With a single row, its id, lsttr(0), goes straight
                                                        ' to the report or the edit dialog.
                                                        dtblStamp = FillTable4Report(lsttr(0))
                                                        Cursor.Current = Cursors.Default

                                                        Dim reportViewer = New fReportViewer(lsttr(0))

                                                        Dim ssSQLq = "SELECT * FROM AreaForms WHERE Area = @Area AND myCase = 'GeologDocTunnel';"
                                                        Dim da As New MySqlDataAdapter(ssSQLq, PublicSubsFcsVars.conn)
                                                        da.SelectCommand.Parameters.AddWithValue("@Area", PublicSubsFcsVars.AreaName)
                                                        Dim dtG As New DataTable
                                                        dtG.Clear()
                                                        da.Fill(dtG)
                                                        Dim rowsT() As DataRow
                                                        If dtblStamp.TableName = "btx" Then
                                                            rowsT = dtG.Select("myType = 'btx'")
                                                        Else
                                                            rowsT = dtG.Select("myType = 'block'")
                                                        End If
                                                        If rowsT.Length = 0 Then Exit Sub

                                                        reportViewer.ReportViewer1.LocalReport.DataSources(0).Value = dtblStamp

                                                        reportViewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & rowsT(0)("Form")
                                                        reportViewer.ReportViewer1.LocalReport.EnableExternalImages = True

                                                        reportViewer.Show()
                                                        ToEdit = New List(Of List(Of String))

                                                    Else
                                                        Dim newGTMGeolDok As New fGTMGeolDok(lsttr(0), False)

                                                        newGTMGeolDok.ShowDialog()
                                                        ToEdit = newGTMGeolDok.AreasEdited
                                                    End If

                                                End If

                                            ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fSelectFile") Then

                                                ' A file dialog for one id. The choice dialog
                                                ' appears only with blnAdjSelect on and more than
                                                ' one row.
                                                If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                                    Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                                    If f.ShowDialog() = DialogResult.OK Then

                                                        Dim table_sel As DataTable = f.SelectedItems

                                                        Dim list1 As New List(Of Integer)

                                                        For i As Integer = 0 To table_sel.Rows.Count - 1

                                                            list1.Add(CInt(table_sel.Rows(i)(0)))

                                                        Next

                                                        ' Only the first chosen id is passed.
                                                        Dim newSelectFile As New fSelectFile(list1(0))

                                                        newSelectFile.ShowDialog()

                                                    End If

                                                Else
                                                    Dim newSelectFile As New fSelectFile(lsttr(0))

                                                    newSelectFile.ShowDialog()
                                                End If

                                            ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fInklino") Then

                                                If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                                    Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                                    If f.ShowDialog() = DialogResult.OK Then

                                                        Dim table_sel As DataTable = f.SelectedItems

                                                        Dim list1 As New List(Of Integer)

                                                        For i As Integer = 0 To table_sel.Rows.Count - 1

                                                            list1.Add(CInt(table_sel.Rows(i)(0)))

                                                        Next

                                                        ' IsInclinoData must report data for the id before
                                                        ' the inclinometer form opens.
                                                        If IsInclinoData(list1(0)) Then

                                                            Dim newInklino As New fInklino(list1(0))

                                                            newInklino.ShowDialog()
                                                            ' Areas changed in the inclinometer form go to
                                                            ' RedrawLayer directly.
                                                            RedrawLayer(newInklino.AreasEdited)

                                                        End If

                                                    End If

                                                Else

                                                    If IsInclinoData(lsttr(0)) Then

                                                        Dim newInklino As New fInklino(lsttr(0))

                                                        newInklino.ShowDialog()
                                                        RedrawLayer(newInklino.AreasEdited)

                                                    End If

                                                End If

                                            ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fDeformo") Then

                                                If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                                    Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), False)

                                                    If f.ShowDialog() = DialogResult.OK Then

                                                        Dim table_sel As DataTable = f.SelectedItems

                                                        Dim list1 As New List(Of Integer)

                                                        For i As Integer = 0 To table_sel.Rows.Count - 1

                                                            list1.Add(CInt(table_sel.Rows(i)(0)))

                                                        Next

                                                        ' IsDeformoData must report data for the id before
                                                        ' the deformation form opens.
                                                        If IsDeformoData(list1(0)) Then

                                                            Dim newDeformo As New fDeformo(list1(0))

                                                            newDeformo.ShowDialog()
                                                            ' Areas changed in the deformation form go to
                                                            ' RedrawLayer directly.
                                                            RedrawLayer(newDeformo.AreasEdited)

                                                        End If

                                                    End If

                                                Else

                                                    If IsDeformoData(lsttr(0)) Then

                                                        Dim newDeformo As New fDeformo(lsttr(0))

                                                        newDeformo.ShowDialog()
                                                        RedrawLayer(newDeformo.AreasEdited)

                                                    End If

                                                End If

                                            ElseIf mKnof = (rowsTypMon(0)("FormRead") = "fDocuLorralin") Then

                                                If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                                    Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), True)

                                                    If f.ShowDialog() = DialogResult.OK Then

                                                        Dim table_sel As DataTable = f.SelectedItems

                                                        Dim list1 As New List(Of Integer)

                                                        For i As Integer = 0 To table_sel.Rows.Count - 1

                                                            list1.Add(CInt(table_sel.Rows(i)(0)))

                                                        Next

                                                        ' Every chosen id is passed to the documentation
                                                        ' form in one list.
                                                        Dim newDocuLorralin As New fDocuLorralin(list1)

                                                        newDocuLorralin.ShowDialog()
                                                        RedrawLayer(newDocuLorralin.AreasEdited)

                                                    End If

                                                Else

                                                    ' Without the dialog, all hit ids are passed
                                                    ' together.
                                                    Dim newDocuLorralin As New fDocuLorralin(lsttr)

                                                    newDocuLorralin.ShowDialog()
                                                    RedrawLayer(newDocuLorralin.AreasEdited)

                                                End If

                                            Else

                                                If dtbl.Rows.Count > 1 And PublicSubsFcsVars.blnAdjSelect Then

                                                    Dim f As New fSelect(dtbl, PublicSubsFcsVars.LocRM.GetString("sMsg11_fMap"), True)

                                                    If f.ShowDialog() = DialogResult.OK Then

                                                        Dim table_sel As DataTable = f.SelectedItems

                                                        Dim list1 As New List(Of Integer)
                                                        Dim listMon As New List(Of String)

                                                        For i As Integer = 0 To table_sel.Rows.Count - 1

                                                            ' A DBNull id is skipped while its name is still
                                                            ' kept, so names and ids may differ in count.
                                                            If Not IsDBNull(table_sel.Rows(i)(0)) Then
                                                                list1.Add(CInt(table_sel.Rows(i)(0)))
                                                            End If
                                                            listMon.Add(table_sel.Rows(i)(1))

                                                        Next

                                                        Dim li As New List(Of String)
                                                        li.Add(sLastMonitoring)

                                                        ' The chosen names, the area read before the
                                                        ' dialogs, the last monitoring and the ids go to
                                                        ' fBHinfo, which opens without blocking.
                                                        Dim newBHinfo As New fBHinfo(listMon.ToArray, selectedArea, li, Nothing, Nothing, Nothing, "", list1)
                                                        newBHinfo.Show()
                                                        bHlidejfBHinfo = True

                                                    End If

                                                Else

                                                    Dim li As New List(Of String)
                                                    li.Add(sLastMonitoring)
                                                    ' Without the dialog, all names and all ids are
                                                    ' passed.
                                                    Dim newBHinfo As New fBHinfo(result_array2, selectedArea, li, Nothing, Nothing, Nothing, "", lsttr)
                                                    newBHinfo.Show()
                                                    bHlidejfBHinfo = True

                                                End If

                                            End If

                                        End If

                                        ' The reload matches legend entries by "area |
                                        ' monitoring", removes each layer and reselects area and
                                        ' monitoring so they load again.
                                        If ToEdit.Count > 0 Then

                                            ToEdit = ToEdit.Distinct.ToList

                                            ' The view is saved before the reload and put back
                                            ' afterwards, so the user keeps the same zoom and
                                            ' position.
                                            Dim dZoomPercent = AxMap1.ZoomPercent
                                            Dim dExtent = AxMap1.GeographicExtents

                                            For Each ss As List(Of String) In ToEdit

                                                For Each itm As ListViewItem In lvLegend.Items

                                                    If itm.SubItems(1).Text.Contains(ss(0) & " | " & ss(1)) Then

                                                        tsComboArea.SelectedItem = Nothing
                                                        tsComboMonitor.SelectedItem = Nothing
                                                        Me.Refresh()

                                                        itm.Selected = True
                                                        AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                                                        lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                                                        sLastArea = Nothing
                                                        sLastMonitoring = Nothing

                                                        ' An area missing from the combo gives index -1,
                                                        ' leaving no area selected.
                                                        tsComboArea.SelectedIndex = tsComboArea.FindStringExact(ss(0))

                                                        tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)

                                                        For lv = 0 To tsComboMonitor.Items.Count - 1

                                                            If tsComboMonitor.Items(lv).ToString = ss(1) Then

                                                                ' With no Exit For, the last item whose text matches
                                                                ' stays selected.
                                                                tsComboMonitor.SelectedItem = tsComboMonitor.Items(lv)

                                                            End If

                                                        Next

                                                    End If

                                                Next

                                            Next

                                            ' Zoom is set before the extents so the saved extents
                                            ' decide the final view.
                                            AxMap1.ZoomPercent = dZoomPercent

                                            AxMap1.SetGeographicExtents(dExtent)

                                        End If

                                    End If

                                End If

                            End If

                            ' The check guards against a handle with no shapefile, since this
                            ' cleanup runs even when no search was done.
                            If Not shapefile1 Is Nothing Then
                                shapefile1.SelectNone()
                            End If
                            AxMap1.Redraw()

                        End If

                        ' Clearing the flag ends this press. Another release without a new press
                        ' is ignored.
                        bFireMouseUp = False

                    End If

                End If

                ' The cursor is reset on every path that reaches the end of the branch without the
                ' selection checkbox, including polygon mode.
                Cursor.Current = Cursors.Default

            End If

        End If
    End Sub

#End Region
End Class
