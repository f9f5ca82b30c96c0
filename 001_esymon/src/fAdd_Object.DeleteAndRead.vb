' Validates and confirms deletion of monitored objects, and fills the form's combo boxes and grids
' from MySQL queries on per-user views. Each view name is built from UserName with backticks
' doubled. Both delete handlers check the area, object and column selection, collect numeric order
' values from the first grid row, ask for confirmation and pass the list to DeleteObj. ReadArea
' fills dtAreaEPSG, which ReadObject reads for the CRS label, so ReadArea must run before
' ReadObject is called with "add". The read methods share the form-level connection conn, and each
' call replaces dtTypMon or a local table.
Imports MySql.Data.MySqlClient
Partial Public Class fAdd_Object
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Menu counterpart of btDelete_Click with the same checks and list building. The only
    ''' difference is the ": " separator before the value list in the confirmation text.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        tsslStatus.Text = LocRM.GetString("sMsg16_fAdd_Object") ' Deleting selected observations from database...
        ' Refresh repaints at once so the status text is visible before the message boxes and the
        ' delete, which all run on the UI thread.
        Refresh()

        If IsNothing(cbAreaDel.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object") ' "Application ready"
            Refresh()
            Exit Sub
        End If

        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object") ' "Application ready"
            Refresh()
            Exit Sub
        End If

        ' With more than two columns the user must pick at least one column. With exactly two
        ' columns the single value in the second cell is used without any selection.
        If dgvObject.ColumnCount > 2 Then
            If dgvObject.SelectedColumns.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
                tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object") ' "Application ready"
                Refresh()
                Exit Sub
            End If
        End If
        Dim lstObjOrd As New List(Of Integer)
        Dim lstObjOrdStr As String
        If dgvObject.ColumnCount = 2 Then
            ' Takes the first row's second cell and stores it as an Integer in the list.
            lstObjOrd.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            ' Only numeric cells of row 0 in the selected columns are kept, so a selected column
            ' whose first cell is text is skipped. The list follows the SelectedColumns
            ' enumeration order, not the visual column order.
            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then
                    lstObjOrd.Add(dgvObject.Rows(0).Cells(column.Index).Value)
                End If
            Next
        End If
        ' Example: kept values 3 and 7 produce "3, 7", which is shown in the confirmation prompt.
        lstObjOrdStr = String.Join(", ", lstObjOrd.ToArray())
        ' Only the Yes answer reaches DeleteObj; No and Cancel both end the handler without
        ' deleting.
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & lstObjOrdStr & "." & vbCrLf & LocRM.GetString("GoOn"), vbYesNoCancel, LocRM.GetString("sLbl1_fAdd_Object")) = vbYes Then
            DeleteObj(lstObjOrd)
        End If
    End Sub

    ''' <summary>
    ''' Button handler with the same checks and list building as tsmiDelete_Click. Its prompt uses a
    ''' space instead of ": " before the values.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        tsslStatus.Text = LocRM.GetString("sMsg16_fAdd_Object") '"Deleting selected observations from database..."
        Refresh()

        If IsNothing(cbAreaDel.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object") ' "Application ready"
            Refresh()
            Exit Sub
        End If

        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object") ' "Application ready"
            Refresh()
            Exit Sub
        End If

        If dgvObject.ColumnCount > 2 Then
            If dgvObject.SelectedColumns.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
                tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object") ' "Application ready"
                Refresh()
                Exit Sub
            End If
        End If
        Dim lstObjOrd As New List(Of Integer)
        Dim lstObjOrdStr As String
        If dgvObject.ColumnCount = 2 Then
            lstObjOrd.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then
                    lstObjOrd.Add(dgvObject.Rows(0).Cells(column.Index).Value)
                End If
            Next
        End If
        lstObjOrdStr = String.Join(", ", lstObjOrd.ToArray())
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & " " & lstObjOrdStr & "." & vbCrLf & LocRM.GetString("GoOn"), vbYesNoCancel, LocRM.GetString("sLbl1_fAdd_Object")) = vbYes Then
            DeleteObj(lstObjOrd)
        End If

    End Sub

    Private Sub ReadArea()
        ' Doubling backticks keeps UserName inside the quoted view identifier. The LEFT JOINs keep
        ' areas whose Proj matches neither epsg nor esri, leaving those columns null. GROUP BY
        ' reduces duplicate joined rows to one per area and CRS combination.
        Dim cmd As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM `vUser_areas_" & UserName.Replace("`", "``") & "` LEFT JOIN epsg ON `vUser_areas_" & UserName.Replace("`", "``") & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName.Replace("`", "``") & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"
        Dim da As New MySqlDataAdapter(cmd, conn)
        ' A new table replaces any previous dtAreaEPSG, so lookups in ReadObject see only this
        ' query's rows.
        dtAreaEPSG = New DataTable
        dtAreaEPSG.Clear()
        da.Fill(dtAreaEPSG)

        ' Each area name goes into the add, delete and edit area combos. Items are appended
        ' without clearing first, so a second call lists the areas twice.
        For i As Integer = 0 To dtAreaEPSG.Rows.Count - 1
            cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            cbAreaDel.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            cbAreaEdit.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
        Next
    End Sub
    ''' <summary>
    ''' Fills the given combo with the monitoring types of sArea and replaces the shared dtTypMon
    ''' with the query result.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String, cb As ComboBox)
        Dim cmd As String = "Select myType, FormWrite FROM `vTypMon_" & UserName.Replace("`", "``") & "` WHERE Area = @Area;"
        dtTypMon = New DataTable
        Dim da As New MySqlDataAdapter(cmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dtTypMon)
        ' The selection is reset before the items are cleared, so the combo is left with nothing
        ' selected.
        cb.SelectedItem = Nothing
        cb.Items.Clear()
        If dtTypMon.Rows.Count > 0 Then
            For i As Integer = 0 To dtTypMon.Rows.Count - 1
                cb.Items.Add(dtTypMon.Rows(i).Item("myType"))
            Next
        End If
        ' With exactly one type it is preselected and the combo is locked. Zero or several types
        ' leave the combo enabled for the user to choose.
        If dtTypMon.Rows.Count = 1 Then
            cb.SelectedItem = cb.Items(0)
            cb.Enabled = False
        Else
            cb.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' sTab = "add" (popola elenco ordine oggetto), "del" (per fAdd_Object), "edit" per (fEdit_Object)
    ''' </summary>
    ''' <param name="sArea">area geografica</param>
    ''' <param name="sTab">Popola elenco, tabella..</param>
    ''' <param name="sTypMonit">tipo di monitoraggio (facoltativo)</param>
    Private Sub ReadObject(sArea As String, sTab As String, Optional sTypMonit As String = "")

        Dim sTypFilter As String = ""
        ' The type filter is added only for a non-empty sTypMonit. The @Type parameter at the
        ' later check uses the same condition, so placeholder and parameter always appear
        ' together.
        If sTypMonit <> "" Then sTypFilter = " AND Objects_pnts.Type = @Type"
        Dim cmd As String
        ' The first entry of tscbOrderObj sorts by OrderObjects.Ord, and any other entry sorts by
        ' Short_name. The INNER JOIN drops objects that have no OrderObjects row.
        If tscbOrderObj.SelectedItem = tscbOrderObj.Items(0) Then
            cmd = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area" & sTypFilter & " ORDER BY Ord;"
        Else
            cmd = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area" & sTypFilter & " ORDER BY Short_name;"
        End If
        Dim da As New MySqlDataAdapter(cmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        If sTypMonit <> "" Then da.SelectCommand.Parameters.AddWithValue("@Type", sTypMonit)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)


        ' sTab chooses which combo and grid are refreshed. Any value other than "add", "del" or
        ' "edit" runs the query but changes no control.
        If sTab = "add" Then
            cbObj2Ord.SelectedItem = Nothing
            cbObj2Ord.Items.Clear()
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    cbObj2Ord.Items.Add(dt.Rows(i).Item("Short_name").ToString)
                Next
                ' After refilling, the index is stepped to 0 and back to -1, so the list ends with
                ' no selection.
                cbObj2Ord.SelectedIndex = -1
                cbObj2Ord.SelectedIndex = 0
                cbObj2Ord.SelectedIndex = -1
            End If
            ' Single quotes are doubled for the DataTable filter expression. drArea(0) requires
            ' sArea to exist in dtAreaEPSG; if the area has several CRS rows, the first one wins.
            Dim drArea As DataRow() = dtAreaEPSG.Select("Area = '" & sArea.Replace("'", "''") & "'")
            Dim sEPSG_Descr As String
            ' A null epsgE means Proj matched only the esri table, so the esri code and
            ' description are shown instead. Example: esriE 1234 gives "CRS: EPSG: 1234,
            ' Description: …".
            If IsDBNull(drArea(0)("epsgE")) Then
                sEPSG_Descr = "EPSG: " & drArea(0)("esriE") & ", Description: " & drArea(0)("esriD")
            Else
                sEPSG_Descr = "EPSG: " & drArea(0)("epsgE") & ", Description: " & drArea(0)("epsgD")
            End If
            Label11.Text = "CRS: " & sEPSG_Descr

        ElseIf sTab = "del" Then
            cbObject.SelectedItem = Nothing
            cbObject.Items.Clear()
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    cbObject.Items.Add(dt.Rows(i).Item("Short_name").ToString)
                Next
                cbObject.SelectedIndex = -1
                cbObject.SelectedIndex = 0
                cbObject.SelectedIndex = -1
            End If
            ' The delete grid is unbound because its rows belonged to the previously listed
            ' object.
            dgvObject.DataSource = Nothing
        ElseIf sTab = "edit" Then
            cbObjectEdit.SelectedItem = Nothing
            cbObjectEdit.Items.Clear()
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    cbObjectEdit.Items.Add(dt.Rows(i).Item("Short_name").ToString)
                Next
                cbObjectEdit.SelectedIndex = -1
                cbObjectEdit.SelectedIndex = 0
                cbObjectEdit.SelectedIndex = -1

            End If
            ' The edit grid is likewise unbound after its object list is refilled.
            dgvObjectEdit.DataSource = Nothing
        End If

    End Sub
    Private Sub ReadMonitor()
        ' Requires an area selected in cbArea; with none, SelectedItem is Nothing and ToString
        ' throws.
        Dim sArea As String = cbArea.SelectedItem.ToString

        ' Same query as ReadTypMonit, but it always targets cbArea and cbMonitor, and it never
        ' preselects or disables the combo.
        Dim cmd As String = "Select myType, FormWrite FROM `vTypMon_" & UserName.Replace("`", "``") & "` WHERE Area = @Area;"
        Dim da As New MySqlDataAdapter(cmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)

        dtTypMon = New DataTable
        dtTypMon.Clear()
        da.Fill(dtTypMon)

        cbMonitor.SelectedItem = Nothing
        cbMonitor.Items.Clear()

        If dtTypMon.Rows.Count > 0 Then
            For i As Integer = 0 To dtTypMon.Rows.Count - 1
                cbMonitor.Items.Add(dtTypMon.Rows(i).Item("myType"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists the tube types of the selected area in cbTunnelTube. The query pattern is the same as
    ''' ReadMouth and ReadStope; only the per-user view and the target combo differ.
    ''' </summary>
    Private Sub ReadTube()
        Dim sArea As String = cbArea.SelectedItem.ToString
        Dim cmd As String = "Select myType FROM `vTypTube_" & UserName.Replace("`", "``") & "` WHERE Area = @Area;"
        Dim da As New MySqlDataAdapter(cmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim dt As New DataTable

        dt.Clear()
        da.Fill(dt)

        ' Items are cleared before the selection is reset, the reverse of ReadTypMonit. The result
        ' is the same empty selection.
        cbTunnelTube.Items.Clear()
        cbTunnelTube.SelectedItem = Nothing

        For i As Integer = 0 To dt.Rows.Count - 1
            cbTunnelTube.Items.Add(dt.Rows(i).Item("myType"))
        Next
    End Sub
    ''' <summary>
    ''' Lists the mouth types of the selected area in cbTunnelMouth; cbArea must have a selection.
    ''' </summary>
    Private Sub ReadMouth()
        Dim sArea As String = cbArea.SelectedItem.ToString
        Dim cmd As String = "Select myType FROM `vTypMouth_" & UserName.Replace("`", "``") & "` WHERE Area = @Area;"
        Dim da As New MySqlDataAdapter(cmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim dt As New DataTable

        dt.Clear()
        da.Fill(dt)

        cbTunnelMouth.Items.Clear()
        cbTunnelMouth.SelectedItem = Nothing

        For i As Integer = 0 To dt.Rows.Count - 1
            cbTunnelMouth.Items.Add(dt.Rows(i).Item("myType"))
        Next
    End Sub

    ''' <summary>
    ''' Lists the stope types of the selected area in cbStope; cbArea must have a selection.
    ''' </summary>
    Private Sub ReadStope()
        Dim sArea As String = cbArea.SelectedItem.ToString
        Dim cmd As String = "Select myType FROM `vTypStope_" & UserName.Replace("`", "``") & "` WHERE Area = @Area;"
        Dim da As New MySqlDataAdapter(cmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim dt As New DataTable

        dt.Clear()
        da.Fill(dt)

        cbStope.Items.Clear()
        cbStope.SelectedItem = Nothing

        For i As Integer = 0 To dt.Rows.Count - 1
            cbStope.Items.Add(dt.Rows(i).Item("myType"))
        Next
    End Sub
    ''' <summary>
    ''' New feature: change the intestation of the columns. The user, at any time, will have different intestations!
    ''' </summary>
    Private Sub ClearDTandDGW()
        ' Builds a fresh eleven-column table in which every column is a String. Headers are read
        ' from the resource manager when the table is created, so they follow the current
        ' language. Binding it to DataGridView1 discards previously imported rows.
        dtImportTable = New DataTable
        Dim dc As DataColumn

        dc = New DataColumn()    'dgv 'Use DB object name for import features
        dc.ColumnName = LocRM.GetString("myName")
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        ' Longitude_X, Latitude_Y and Monitoring are fixed header names, unlike the localized
        ' headers around them.
        dc.ColumnName = "Longitude_X"
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = "Latitude_Y"
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = LocRM.GetString("Area")
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = "Monitoring"
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        Dim sLbl6 As String = LocRM.GetString("sLbl6_fAdd_Object")
        ' Removes the label's last character, so a resource string of n characters gives an n-1
        ' character header. An empty string would make Remove throw.
        dc.ColumnName = sLbl6.Remove(sLbl6.Length - 1)
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = LocRM.GetString("myDate")
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = LocRM.GetString("Azimuth") ' "Azimuth"
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = LocRM.GetString("Depth") ' "Depth"
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = LocRM.GetString("Stationing") ' "Stationing"
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)

        dc = New DataColumn()    'dgv
        dc.ColumnName = LocRM.GetString("Description") ' "Description"
        dc.DataType = System.Type.GetType("System.String")
        dtImportTable.Columns.Add(dc)
        ' Binding the new table replaces the grid's previous data source and its columns.
        DataGridView1.DataSource = dtImportTable

    End Sub

End Class
