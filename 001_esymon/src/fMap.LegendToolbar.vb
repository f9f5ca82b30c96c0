' Handles the map form's map, legend, selection-list and toolbar events. When the map extent or
' control size changes, the WMS imagery is requested again, but only if any WMS layer is in use.
' The legend's check boxes show or hide map layers and the matching scale picture boxes. Choosing
' a legend row sets the area and monitor combos and the adjusted-selection flag, and the up/down
' buttons reorder the layers. btShowGraph turns the checked rows of lvSelection into MySQL queries
' and opens fBHinfo, then sets bHlidejfBHinfo so that fMap_Activated redraws every area-monitor
' layer once all fBHinfo windows are closed.
Imports MapWinGIS
Imports MySql.Data.MySqlClient
Imports esymon.PublicSubsFcsVars

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

#Region "'--- Events"
    ''' <summary>
    ''' The dragged rectangle comes in pixels and is turned into map coordinates in shared fields.
    ''' Left/bottom give the minimum and right/top the maximum, because screen y grows downward
    ''' while projected y grows upward. bFireMouseUp is then set to mark that a box has been
    ''' captured.
    ''' </summary>
    Private Sub AxMap1_SelectBoxDrag(sender As Object, e As AxMapWinGIS._DMapEvents_SelectBoxDragEvent) Handles AxMap1.SelectBoxDrag
        'SelectByBox
        AxMap1.PixelToProj(e.left, e.bottom, dDownXmin, dDownYmin)
        AxMap1.PixelToProj(e.right, e.top, dDownXmax, dDownYmax)
        bFireMouseUp = True
    End Sub

    ''' <summary>
    ''' A pan or zoom changes the visible ground area, so WMS images are fetched again. Nothing is
    ''' requested when lWMS_used is Nothing or empty.
    ''' </summary>
    Private Sub AxMap1_ExtentsChanged(sender As Object, e As EventArgs) Handles AxMap1.ExtentsChanged
        'Redraw WMS into Map
        If Not IsNothing(lWMS_used) Then
            If lWMS_used.Count > 0 Then
                GetWMSIntoMap("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A resized map control shows a different ground area at a different pixel size, so the WMS
    ''' images are rebuilt here as well.
    ''' </summary>
    Private Sub AxMap1_SizeChanged(sender As Object, e As EventArgs) Handles AxMap1.SizeChanged
        'Redraw WMS into Map
        If Not IsNothing(lWMS_used) Then
            If lWMS_used.Count > 0 Then
                GetWMSIntoMap("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only where it is attached with AddHandler. It closes
    ''' the form that directly contains the clicked control, and does nothing when that parent is
    ''' not a Form, such as a control sitting inside a panel.
    ''' </summary>
    Private Sub btn_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim parentForm As Form = TryCast(TryCast(sender, Control).Parent, Form)
        If (parentForm Is Nothing) Then Return
        parentForm.Close()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so e.NewValue is used rather than the item's
    ''' Checked value. While bOrderLegend is set, check changes leave the map alone. SubItem 2 holds
    ''' the layer handle as text, which is converted implicitly to Integer.
    ''' </summary>
    Private Sub lvLegend_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lvLegend.ItemCheck
        'Integrated legend
        If Not bOrderLegend Then
            Dim nIndex As Integer = lvLegend.Items(e.Index).SubItems(2).Text
            Dim bVis As Boolean
            If e.NewValue = CheckState.Checked Then bVis = True Else bVis = False
            AxMap1.LayerVisible(nIndex) = bVis

            ' There could be multiple images of the same type (from different areas) and each one has different Exts
            ' but if they are visible... draw them
            For Each pic As PictureBox In Me.Controls.OfType(Of PictureBox)()
                If pic.Name.Contains("scale") Then
                    If Not IsNothing(pic.Tag) Then
                        If IO.Path.GetFileNameWithoutExtension(pic.Tag(0)).Replace("scale", "proxy") = lvLegend.Items(e.Index).SubItems(1).Text Then
                            pic.Visible = bVis
                            Exit For
                        End If
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' In ordering mode the up/down buttons are disabled and nothing else happens. Otherwise, with
    ''' no selection, the handler exits early.
    ''' </summary>
    Private Sub lvLegend_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvLegend.SelectedIndexChanged
        'Choose layer in lvLegend and change accordingly in tsCombo
        If bOrderLegend Then
            btUp.Enabled = False
            btDown.Enabled = False
            Exit Sub
        End If

        If lvLegend.SelectedItems.Count = 0 Then Exit Sub
        Dim bEnableChckAdjSel As Boolean

        ' A value of "1" in column 4 marks an area-monitor layer whose name is "Area | Monitor".
        ' For "North | Piezo", IndexOf(" | ") is 5, so sArea is "North", and sMon starts at 8 with
        ' length 13-5-3=5, giving "Piezo". The combos are then set to match.
        If lvLegend.SelectedItems(0).SubItems(4).Text = 1 Then
            Dim sName As String = lvLegend.SelectedItems(0).SubItems(1).Text
            Dim sArea As String = sName.Substring(0, sName.IndexOf(" | "))
            Dim sMon As String = sName.Substring(sName.IndexOf(" | ") + 3, sName.Length - sArea.Length - 3)
            tsComboArea.SelectedItem = sArea
            tsComboMonitor.SelectedIndex = tsComboMonitor.FindStringExact(sMon)
        End If

        'enabling or setting to true AdjSelect
        btUp.Enabled = True
        btDown.Enabled = True

        bEnableChckAdjSel = False
        Try
            ' The monitor name is parsed again by skipping the bar and the space after it, then
            ' looked up as myType in dtTypMon. The four FormRead values listed below force
            ' adjusted selection on, and so does any exception raised while parsing or looking up.
            Dim nPosInit1 As Integer = lvLegend.SelectedItems(0).SubItems(1).Text.IndexOf("|")    ' estc pos del barra /
            ' product selected
            Dim sMon As String = lvLegend.SelectedItems(0).SubItems(1).Text.Substring(nPosInit1 + 2, lvLegend.SelectedItems(0).SubItems(1).Text.Length - nPosInit1 - 2)
            If Not dtTypMon Is Nothing Then
                Dim objRow() As DataRow = dtTypMon.Select("myType = '" & sMon & "'")
                If objRow.Count > 0 Then
                    If objRow(0).Item("FormRead") = "GeolPDF" Or objRow(0).Item("FormRead") = "fSelectFile" Or objRow(0).Item("FormRead") = "fInklino" Or objRow(0).Item("FormRead") = "fDeformo" Then
                        bEnableChckAdjSel = True
                    End If
                End If
            End If
        Catch ex As Exception
            bEnableChckAdjSel = True
        End Try

        ' When adjusted selection is forced, the menu item is checked as well. Otherwise
        ' blnAdjSelect follows the menu item's current state, so a choice the user made by hand is
        ' kept.
        If bEnableChckAdjSel Then
            tsmiAdjSelect.Checked = True
            blnAdjSelect = True
        Else
            If tsmiAdjSelect.Checked Then
                blnAdjSelect = True
            Else
                blnAdjSelect = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' The list is rebuilt empty on every toggle, in either direction. The column order OID, name,
    ''' area is the order btShowGraph reads through SubItems 0, 1 and 2.
    ''' </summary>
    Private Sub chbSelection_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelection.CheckedChanged
        'Chose the point or whatever that is drawn and is going to be displayed in a ZedGraph or table

        lvSelection.Clear()
        lvSelection.View = View.Details
        lvSelection.CheckBoxes = True
        lvSelection.LabelEdit = False
        lvSelection.AllowColumnReorder = False
        lvSelection.FullRowSelect = True
        lvSelection.GridLines = True

        lvSelection.Columns.Add("OID", 50, HorizontalAlignment.Left)
        lvSelection.Columns.Add(LocRM.GetString("myName"), 90, HorizontalAlignment.Left)
        lvSelection.Columns.Add(LocRM.GetString("Area"), 90, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Nothing happens unless at least one row of lvSelection is checked. Each checked row's OID,
    ''' name and area go into three parallel lists, and the OID is converted with CInt.
    ''' </summary>
    Private Sub btShowGraph_Click(sender As Object, e As EventArgs) Handles btShowGraph.Click

        If IsNothing(lvSelection.Items) Then Exit Sub
        If lvSelection.CheckedItems.Count < 1 Then Exit Sub

        Dim lSelOIDs As New List(Of Integer)
        Dim lSelJEFs As New List(Of String)
        Dim lSelArea As New List(Of String)
        For i As Integer = 0 To lvSelection.CheckedItems.Count - 1
            lSelOIDs.Add(CInt(lvSelection.CheckedItems(i).SubItems(0).Text))
            lSelJEFs.Add(lvSelection.CheckedItems(i).SubItems(1).Text)
            lSelArea.Add(lvSelection.CheckedItems(i).SubItems(2).Text)
        Next

        'MySQL connection
        If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub

        Dim sArea As String = lSelArea(0)
        ' When the checked rows span several areas, fSelect asks for one area, and only the rows
        ' from that area are kept. For example, with rows in areas A, A and B, picking B leaves
        ' one OID. Cancelling ends the handler.
        If lSelArea.Distinct.ToList.Count > 1 Then
            Dim fs As New fSelect(lSelArea.Distinct.ToList.ToArray, LocRM.GetString("sMsg11_fMap"), False)
            If fs.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lSelOIDs = New List(Of Integer)
                lSelJEFs = New List(Of String)
                ' The chosen area is read from column 1 of the first row fSelect returns.
                sArea = CStr(fs.SelectedItems.Rows(0).Item(1))
                For i As Integer = 0 To lvSelection.CheckedItems.Count - 1
                    If sArea = lvSelection.CheckedItems(i).SubItems(2).Text Then
                        lSelOIDs.Add(CInt(lvSelection.CheckedItems(i).SubItems(0).Text))
                        lSelJEFs.Add(lvSelection.CheckedItems(i).SubItems(1).Text)
                    End If
                Next
            Else
                Exit Sub
            End If
        End If


        ' LangName is switched to the area's language for the duration of the dialog and restored
        ' afterwards. Backticks in UserName are doubled so the name stays inside the quoted view
        ' identifier.
        Dim sOrigLang As String = LangName
        Dim strSQL, strIn As String
        Dim dataAdapMyLang As MySqlDataAdapter
        Dim myData As DataTable

        strSQL = "SELECT Lang, Proj, OptionalSTR, Proj2Conv FROM `vUser_areas_" & Replace(UserName, "`", "``") & "` WHERE Area=@Area;"
        dataAdapMyLang = New MySqlDataAdapter(strSQL, conn)
        dataAdapMyLang.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        myData = New DataTable()
        myData.Clear()
        dataAdapMyLang.Fill(myData)
        LangName = CStr(myData.Rows(0)("Lang"))

        ' The OIDs build an IN clause. For 12 and 15 the loop gives "In (12,15," and Left drops
        ' the last comma. The list is never empty here, because the chosen area always comes from
        ' a checked row.
        strIn = "In ("
        For Each value As Integer In lSelOIDs
            strIn = strIn & value & ","
        Next
        strIn = Strings.Left(strIn, Len(strIn) - 1)
        strIn = strIn & ")"

        ' The distinct point types of the selected objects are passed on to fBHinfo.
        strSQL = "SELECT distinct Type FROM Objects_pnts where OID " & strIn & ";"
        dataAdapMyLang = New MySqlDataAdapter(strSQL, conn)
        myData = New DataTable()
        myData.Clear()
        dataAdapMyLang.Fill(myData)

        Dim lTypes As New List(Of String)
        For i As Integer = 0 To myData.Rows.Count - 1
            lTypes.Add(CStr(myData.Rows(i).Item("Type")))
        Next

        ' Duplicate names and OIDs are removed before fBHinfo opens. Setting bHlidejfBHinfo after
        ' the dialog returns asks fMap_Activated to repaint the layers.
        Dim vRes As New fBHinfo(lSelJEFs.Distinct.ToList.ToArray, sArea, lTypes, Nothing, Nothing, Nothing, "", lSelOIDs.Distinct.ToList)
        vRes.ShowDialog()

        bHlidejfBHinfo = True
        LangName = sOrigLang

    End Sub

    ''' <summary>
    ''' Each click moves the item once and then runs SortLayers.
    ''' </summary>
    Private Sub btUp_Click(sender As Object, e As EventArgs) Handles btUp.Click
        'Order the layers
        MoveUp()
        SortLayers()
    End Sub

    Private Sub btDown_Click(sender As Object, e As EventArgs) Handles btDown.Click
        'Order the layers
        MoveDown()
        SortLayers()
    End Sub

    ''' <summary>
    ''' Each PictureBox whose name contains "scale" is placed again through PositionPictureBox.
    ''' </summary>
    Private Sub fMap_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        'When the form is resized then reposition each scalebar
        For Each pic As PictureBox In Me.Controls.OfType(Of PictureBox)()
            If pic.Name.Contains("scale") Then
                PositionPictureBox(pic)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Activated fires on every return of focus, so the redraw waits until the flag is set and no
    ''' fBHinfo form is still open. Clearing the flag makes it run once. Each AreaMonitor is redrawn
    ''' on its own, as a one-entry list holding its area and monitor structure strings.
    ''' </summary>
    Private Sub fMap_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        'Repaint all layers once the fBHinfo windows are closed
        If bHlidejfBHinfo Then
            If Not Application.OpenForms.OfType(Of fBHinfo)().Any Then
                For Each objArMon As AreaMonitor In lAreaMonitor
                    Dim lCapt As New List(Of String)
                    lCapt.Add(objArMon.sAreaStructure)
                    lCapt.Add(objArMon.sMonitorStructure)

                    Dim lRedrawLayer As New List(Of List(Of String))
                    lRedrawLayer.Add(lCapt)
                    RedrawLayer(lRedrawLayer)
                Next
                bHlidejfBHinfo = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tool handler sets one cursor mode. It checks its own toolbar button and menu item,
    ''' clears the other eight of each, and chooses which mouse events the map forwards. For None,
    ''' only mouse down and up are forwarded.
    ''' </summary>
    Private Sub tbtNone_Click(sender As Object, e As EventArgs) Handles tbtNone.Click
        AxMap1.CursorMode = tkCursorMode.cmNone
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
        AxMap1.SendMouseMove = False
        AxMap1.SendMouseDown = True
        AxMap1.SendMouseUp = True
        AxMap1.SendSelectBoxDrag = False
        bFireMouseUp = False
        ToolTip1.Active = False
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Only mouse movement is forwarded, and the tooltip is switched on, so hovering can report
    ''' what lies under the cursor.
    ''' </summary>
    Private Sub tbtIdentify_Click(sender As Object, e As EventArgs) Handles tbtIdentify.Click
        AxMap1.CursorMode = tkCursorMode.cmIdentify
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
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Select forwards down, up and box-drag events, so AxMap1_SelectBoxDrag can fill the box
    ''' coordinates.
    ''' </summary>
    Private Sub tbtSelect_Click(sender As Object, e As EventArgs) Handles tbtSelect.Click
        AxMap1.CursorMode = tkCursorMode.cmSelection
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
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")
    End Sub

    ''' <summary>
    ''' Polygon selection forwards only mouse up. It is the one mode that sets bFireMouseUp to True
    ''' up front, and it shows its own status message.
    ''' </summary>
    Private Sub tbtSelectPoly_Click(sender As Object, e As EventArgs) Handles tbtSelectPoly.Click
        AxMap1.CursorMode = tkCursorMode.cmSelectByPolygon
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
        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg3_fMap")
    End Sub

    ''' <summary>
    ''' Create forwards the same events as Select. Its status text joins two resource strings, with
    ''' the second one lowercased.
    ''' </summary>
    Private Sub tbtCreate_Click(sender As Object, e As EventArgs) Handles tbtCreate.Click
        AxMap1.CursorMode = tkCursorMode.cmAddShape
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
        ToolStripStatusLabel1.Text = LocRM.GetString("Add") & " " & LocRM.GetString("sLbl4_fWarningConverg").ToLower
    End Sub

    ''' <summary>
    ''' Pan, both zooms and Measure forward no mouse events to the form, so the map control works
    ''' these cursor modes on its own.
    ''' </summary>
    Private Sub tbtPan_Click(sender As Object, e As EventArgs) Handles tbtPan.Click
        AxMap1.CursorMode = tkCursorMode.cmPan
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
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")
    End Sub

    Private Sub tbtZoomIn_Click(sender As Object, e As EventArgs) Handles tbtZoomIn.Click
        AxMap1.CursorMode = tkCursorMode.cmZoomIn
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
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")
    End Sub

    Private Sub tbtZoomOut_Click(sender As Object, e As EventArgs) Handles tbtZoomOut.Click
        AxMap1.CursorMode = tkCursorMode.cmZoomOut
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
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")
    End Sub

    Private Sub tbtMeasure_Click(sender As Object, e As EventArgs) Handles tbtMeasure.Click
        ' Measure uses the same event setup as Pan and the zooms, with the tooltip off and the
        ' default status text.
        AxMap1.CursorMode = tkCursorMode.cmMeasure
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
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")
    End Sub

#End Region

End Class
