' Lets the user edit a chosen object's points and their RL history, with the data held in MySQL.
' Picking an object loads its points from Objects_pnts and flips them so that each field is a row
' and each point is a column, with drop-down cells for Type, Tube, Mouth and Stope. It then builds
' one tab per point OID in tcRL, filled from ObjectsRL or with a prefilled blank row. The dynamic
' grids share handlers that lock the key columns, localise the headers and copy OID and name into
' new rows. Saving commits every grid, checks the data with CheckEdits, calls SaveEdits and then
' re-selects the object to reload from the database.
Imports MySql.Data.MySqlClient

Partial Public Class fAdd_Object
    Inherits System.Windows.Forms.Form

#Region "VariableDecl"

#End Region
#Region "EDIT OBJECT"
    ''' <summary>
    ''' Also raised when btSaveEdits_Click clears and restores the selection, so this handler is the
    ''' only reload path. A Nothing selection is ignored.
    ''' </summary>
    Private Sub cbObjectEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectEdit.SelectedIndexChanged
        If Not IsNothing(cbObjectEdit.SelectedItem) Then
            'Reads points belonging to a particular object
            Dim myQuery = "SELECT OID, Short_name, Area, Type, Lon_dec, Lat_dec, Tube, Mouth, Stope, MetricPoint, Azimuth, Depth, Description FROM Objects_pnts WHERE Area = @Area AND Short_name = @ShortName;"
            ' With bOpen set and a positive iOID_object, this query selects one point by OID. The
            ' @Area and @ShortName parameters below are still added, but this query does not use
            ' them.
            If bOpen = True And iOID_object > 0 Then myQuery = "SELECT OID, Short_name, Area, Type, Lon_dec, Lat_dec, Tube, Mouth, Stope, MetricPoint, Azimuth, Depth, Description FROM Objects_pnts WHERE OID = " & iOID_object & ";"
            Dim dblocalAdapter As New MySqlDataAdapter(myQuery, conn)
            dblocalAdapter.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbAreaEdit.SelectedItem))
            dblocalAdapter.SelectCommand.Parameters.AddWithValue("@ShortName", CStr(cbObjectEdit.SelectedItem))
            ' dtEditObjPnts is a form-level field, so the raw point rows outlive this handler.
            ' Clear on a freshly created table changes nothing.
            dtEditObjPnts = New DataTable ' prepare data table
            dtEditObjPnts.Clear() ' fill the table
            dblocalAdapter.Fill(dtEditObjPnts)
            ' Pivot table: an "Item" column holds each source column name, plus one string column
            ' per point named by its OID. For example, points 5 and 7 give columns Item, 5 and 7,
            ' and 13 rows from OID to Description; the "Azimuth" row holds both points' azimuths.
            Dim dtEditObjUp As New DataTable
            Dim dc As DataColumn
            dc = New DataColumn
            dc.ColumnName = "Item"
            dc.DataType = System.Type.GetType("System.String")
            dc.DefaultValue = ""
            dtEditObjUp.Columns.Add(dc)
            ' strIn builds the IN list for the RL query. lstOIDref keeps the OIDs so that points
            ' with no RL rows can be found after the RL tabs are built.
            Dim strIn As String = "In ("
            Dim lstOIDref As New List(Of Integer)
            For Each irw As DataRow In dtEditObjPnts.Rows
                dc = New DataColumn
                dc.ColumnName = irw("OID")
                dc.DataType = System.Type.GetType("System.String")
                dtEditObjUp.Columns.Add(dc)
                strIn += irw("OID") & ", "
                lstOIDref.Add(irw("OID"))
            Next
            ' Drops the trailing ", " and closes the list, so "In (5, 7, " becomes "In (5, 7)".
            strIn = Strings.Left(strIn, Len(strIn) - 2) & ")"
            lstOIDref = lstOIDref.Distinct.ToList
            ' One pivot row per source column. Point j's value goes to column j + 1 because column
            ' 0 is "Item".
            For i As Integer = 0 To dtEditObjPnts.Columns.Count - 1
                Dim drow As DataRow
                drow = dtEditObjUp.NewRow
                drow("Item") = dtEditObjPnts.Columns.Item(i).ColumnName
                For j As Integer = 0 To dtEditObjPnts.Rows.Count - 1
                    drow(j + 1) = dtEditObjPnts.Rows(j).Item(i)
                Next
                dtEditObjUp.Rows.Add(drow)
            Next
            ' The table is bound first so the grid has one row per pivot row. The cells are then
            ' replaced by index, which relies on grid row i matching table row i.
            dgvObjectEdit.DataSource = dtEditObjUp
            'To create combobox in the table, needs to check vtypes based on area
            myQuery = "Select myType FROM vTypTube_" & UserName & " WHERE Area = @Area;"
            dblocalAdapter = New MySqlDataAdapter(myQuery, conn)
            dblocalAdapter.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbAreaEdit.SelectedItem))
            Dim dtTubeList As DataTable = New DataTable ' prepare data table
            dtTubeList.Clear() ' fill the table
            dblocalAdapter.Fill(dtTubeList)
            myQuery = "Select myType FROM vTypMouth_" & UserName & " WHERE Area = @Area;"
            dblocalAdapter = New MySqlDataAdapter(myQuery, conn)
            dblocalAdapter.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbAreaEdit.SelectedItem))
            Dim dtMouthList As DataTable = New DataTable ' prepare data table
            dtMouthList.Clear() ' fill the table
            dblocalAdapter.Fill(dtMouthList)
            myQuery = "Select myType FROM vTypStope_" & UserName & " WHERE Area = @Area;"
            dblocalAdapter = New MySqlDataAdapter(myQuery, conn)
            dblocalAdapter.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbAreaEdit.SelectedItem))
            Dim dtStopeList As DataTable = New DataTable ' prepare data table
            dtStopeList.Clear() ' fill the table
            dblocalAdapter.Fill(dtStopeList)
            ' Column 0 (the field names) and rows whose Item is DBNull get plain text cells. In
            ' the point columns, rows named Type, Tube, Mouth and Stope get a combo cell of myType
            ' values that keeps the current value. Type uses dtTypMon, a form-level table; the
            ' other three use the lists just loaded. Every other row gets a text cell.
            For j As Integer = 0 To dtEditObjUp.Columns.Count - 1
                For i As Integer = 0 To dtEditObjUp.Rows.Count - 1
                    If j > 0 Then
                        If Not IsDBNull(dtEditObjUp.Rows(i).Item("Item")) Then
                            If dtEditObjUp.Rows(i).Item("Item") = "Type" Then
                                Dim comboCell As New DataGridViewComboBoxCell
                                For ii As Integer = 0 To dtTypMon.Rows.Count - 1
                                    comboCell.Items.Add(dtTypMon.Rows(ii).Item("myType"))
                                Next
                                comboCell.Value = dtEditObjUp.Rows(i).Item(j)
                                dgvObjectEdit.Rows(i).Cells(j) = comboCell
                            ElseIf dtEditObjUp.Rows(i).Item("Item") = "Tube" Then
                                Dim comboCell As New DataGridViewComboBoxCell
                                For ii As Integer = 0 To dtTubeList.Rows.Count - 1
                                    comboCell.Items.Add(dtTubeList.Rows(ii).Item("myType"))
                                Next
                                comboCell.Value = dtEditObjUp.Rows(i).Item(j)
                                dgvObjectEdit.Rows(i).Cells(j) = comboCell
                            ElseIf dtEditObjUp.Rows(i).Item("Item") = "Mouth" Then
                                Dim comboCell As New DataGridViewComboBoxCell
                                For ii As Integer = 0 To dtMouthList.Rows.Count - 1
                                    comboCell.Items.Add(dtMouthList.Rows(ii).Item("myType"))
                                Next
                                comboCell.Value = dtEditObjUp.Rows(i).Item(j)
                                dgvObjectEdit.Rows(i).Cells(j) = comboCell
                            ElseIf dtEditObjUp.Rows(i).Item("Item") = "Stope" Then
                                Dim comboCell As New DataGridViewComboBoxCell
                                For ii As Integer = 0 To dtStopeList.Rows.Count - 1
                                    comboCell.Items.Add(dtStopeList.Rows(ii).Item("myType"))
                                Next
                                comboCell.Value = dtEditObjUp.Rows(i).Item(j)
                                dgvObjectEdit.Rows(i).Cells(j) = comboCell
                            Else
                                Dim txtCell As New DataGridViewTextBoxCell
                                txtCell.Value = dtEditObjUp.Rows(i).Item(j)
                                dgvObjectEdit.Rows(i).Cells(j) = txtCell
                            End If
                        Else
                            Dim txtCell As New DataGridViewTextBoxCell
                            txtCell.Value = dtEditObjUp.Rows(i).Item(j)
                            dgvObjectEdit.Rows(i).Cells(j) = txtCell
                        End If
                    Else
                        Dim txtCell As New DataGridViewTextBoxCell
                        txtCell.Value = dtEditObjUp.Rows(i).Item(j)
                        dgvObjectEdit.Rows(i).Cells(j) = txtCell
                    End If

                Next
            Next
            ' Sorting is turned off so the rows keep the field order that the header mapping and
            ' the replaced cells depend on.
            For Each dcol As DataGridViewColumn In dgvObjectEdit.Columns
                dcol.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Row headers come from the field name in cell 0, because column 0 is hidden
            ' afterwards. The OID, Short_name and Area rows become read-only so the identifying
            ' fields cannot be edited. The longitude and latitude captions are fixed text; the
            ' other captions come from LocRM.
            For Each row As DataGridViewRow In dgvObjectEdit.Rows
                Dim tmpVal = row.Cells(0).Value
                If tmpVal = "OID" Then
                    row.ReadOnly = True
                    row.HeaderCell.Value = "OID"
                ElseIf tmpVal = "Short_name" Then
                    row.ReadOnly = True
                    row.HeaderCell.Value = LocRM.GetString("myObject")
                ElseIf tmpVal = "Area" Then
                    row.ReadOnly = True
                    row.HeaderCell.Value = LocRM.GetString("Area")
                ElseIf tmpVal = "Type" Then
                    row.HeaderCell.Value = LocRM.GetString("myType")
                ElseIf tmpVal = "Lon_dec" Then
                    row.HeaderCell.Value = "Longitude (X)"
                ElseIf tmpVal = "Lat_dec" Then
                    row.HeaderCell.Value = "Latitude (Y)"
                ElseIf tmpVal = "Tube" Then
                    row.HeaderCell.Value = LocRM.GetString("Tube")
                ElseIf tmpVal = "Mouth" Then
                    row.HeaderCell.Value = LocRM.GetString("Mouth")
                ElseIf tmpVal = "Stope" Then
                    row.HeaderCell.Value = LocRM.GetString("Stope")
                ElseIf tmpVal = "MetricPoint" Then
                    row.HeaderCell.Value = LocRM.GetString("MetPoint")
                ElseIf tmpVal = "Azimuth" Then
                    row.HeaderCell.Value = LocRM.GetString("Azimuth")
                ElseIf tmpVal = "Depth" Then
                    row.HeaderCell.Value = LocRM.GetString("Depth")
                ElseIf tmpVal = "Description" Then
                    row.HeaderCell.Value = LocRM.GetString("Description")
                End If
            Next
            dgvObjectEdit.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            dgvObjectEdit.Columns(0).Visible = False
            ' tpRLEdit is shown while the RL tabs are rebuilt, and the handler ends by switching
            ' back to tpObjEdit.
            tcObjEdit.SelectedTab = tpRLEdit
            'table with RL for specific object
            myQuery = "SELECT OID, Short_name, myDate, RL FROM ObjectsRL WHERE OID " & strIn & ";"
            dblocalAdapter = New MySqlDataAdapter(myQuery, conn)
            dtEditObjRL = New DataTable ' prepare data table
            dtEditObjRL.Clear() ' fill the table
            dblocalAdapter.Fill(dtEditObjRL)
            ' lstObjRLref ends up with each OID that has at least one RL row, listed once.
            Dim lstObjRLref As New List(Of Integer)
            For i As Integer = 0 To dtEditObjRL.Rows.Count - 1
                lstObjRLref.Add(dtEditObjRL.Rows(i)("OID"))
            Next
            lstObjRLref = lstObjRLref.Distinct.ToList
            ' The old tab pages are copied to a list first, because Clear only detaches them from
            ' the control. They and their grids are then disposed.
            Dim oldPages As List(Of TabPage) = tcRL.TabPages.Cast(Of TabPage).ToList()
            tcRL.TabPages.Clear()
            For Each oldTp As TabPage In oldPages
                oldTp.Dispose()
            Next
            ' For each OID with RL history, a clone of dtEditObjRL's schema receives only that
            ' OID's rows and is bound to a new docked grid. The grid sits on a tab named and
            ' captioned with the OID. Removing the OID from lstOIDref leaves only points that have
            ' no RL rows.
            For Each oid As Integer In lstObjRLref
                Dim tmpRows() As DataRow
                tmpRows = dtEditObjRL.Select("OID = " & oid)
                Dim dtRLT As New DataTable
                dtRLT = dtEditObjRL.Clone
                For Each rows As DataRow In tmpRows
                    dtRLT.ImportRow(rows)
                Next
                Dim dgv As New DataGridView
                ' The handlers are attached before DataSource is set, so DataBindingComplete can
                ' format the columns when binding happens.
                AddHandler dgv.DataBindingComplete, AddressOf dgv_DataBindingComplete
                AddHandler dgv.UserAddedRow, AddressOf dgv_UserAddedRow
                dgv.DataSource = dtRLT
                dgv.AllowUserToDeleteRows = False
                dgv.Dock = DockStyle.Fill
                Dim tp As New TabPage
                tp.Name = oid
                tp.Text = oid
                tp.Controls.Add(dgv)
                tcRL.TabPages.Add(tp)
                lstOIDref.Remove(oid)
                tcRL.SelectedTab = tp
            Next
            ' Each point without RL history still gets a tab, holding one row prefilled with its
            ' OID and Short_name so that myDate and RL can be entered.
            If lstOIDref.Count > 0 Then
                'only points without OID
                strIn = "In ("
                For Each val As Integer In lstOIDref
                    strIn += val & ", "
                Next
                strIn = Strings.Left(strIn, Len(strIn) - 2) & ")"
                ' Short_name is read again by OID for these points, because their RL tables are
                ' built by hand rather than queried.
                myQuery = "SELECT OID, Short_name FROM Objects_pnts WHERE OID " & strIn & ";"
                dblocalAdapter = New MySqlDataAdapter(myQuery, conn)
                Dim dtOIDtmp As New DataTable ' prepare data table
                dtOIDtmp.Clear() ' fill the table
                dblocalAdapter.Fill(dtOIDtmp)
                ' The hand-built table has the same four column names as the RL query, which the
                ' shared DataBindingComplete handler needs.
                For Each val As Integer In lstOIDref
                    Dim dtRLT As New DataTable
                    dc = New DataColumn
                    dc.ColumnName = "OID"
                    dc.DataType = System.Type.GetType("System.Double")
                    dtRLT.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Short_name"
                    dc.DataType = System.Type.GetType("System.String")
                    dtRLT.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "myDate"
                    dc.DataType = System.Type.GetType("System.DateTime")
                    dtRLT.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "RL"
                    dc.DataType = System.Type.GetType("System.Double")
                    dtRLT.Columns.Add(dc)
                    Dim tmpRows() As DataRow
                    ' tmpRows(0) expects the OID to be present; it comes from the same
                    ' Objects_pnts table that supplied lstOIDref.
                    tmpRows = dtOIDtmp.Select("OID = " & val)
                    Dim drT As DataRow = dtRLT.NewRow
                    drT("OID") = tmpRows(0)("OID")
                    drT("Short_name") = tmpRows(0)("Short_name")
                    dtRLT.Rows.Add(drT)
                    Dim dgv As New DataGridView
                    AddHandler dgv.DataBindingComplete, AddressOf dgv_DataBindingComplete
                    AddHandler dgv.UserAddedRow, AddressOf dgv_UserAddedRow
                    dgv.DataSource = dtRLT
                    dgv.AllowUserToDeleteRows = False
                    dgv.Dock = DockStyle.Fill
                    Dim tp As New TabPage
                    tp.Name = val
                    tp.Text = val
                    tp.Controls.Add(dgv)
                    tcRL.TabPages.Add(tp)
                    tcRL.SelectedTab = tp
                Next
            End If
            ' After both loops the first RL tab is selected, and the edit tab is brought back to
            ' the front.
            tcRL.SelectedTab = tcRL.TabPages(0)
            tcObjEdit.SelectedTab = tpObjEdit
        End If
    End Sub

    ''' <summary>
    ''' UserAddedRow fires when editing starts on the new-row placeholder, so e.Row.Index - 1 is the
    ''' row the user is filling in. That row takes OID and Short_name from row 0, because both
    ''' columns are read-only. Any exception is swallowed, so the edit goes on.
    ''' </summary>
    Private Sub dgv_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs)
        Try
            Dim tmpDGV As DataGridView = sender
            tmpDGV.Rows(e.Row.Index - 1).Cells(0).Value = tmpDGV.Rows(0).Cells(0).Value
            tmpDGV.Rows(e.Row.Index - 1).Cells(1).Value = tmpDGV.Rows(0).Cells(1).Value
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared by every RL grid. It locks columns 0 and 1 (OID and Short_name), localises the
    ''' Short_name and myDate headers, which both table variants have, and disables sorting.
    ''' </summary>
    Private Sub dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs)
        Dim tmpDGV As DataGridView = sender
        tmpDGV.Columns(0).ReadOnly = True
        tmpDGV.Columns(1).ReadOnly = True
        tmpDGV.Columns("Short_name").HeaderText = LocRM.GetString("myObject")
        tmpDGV.Columns("myDate").HeaderText = LocRM.GetString("myDate")
        For Each dcol As DataGridViewColumn In tmpDGV.Columns
            dcol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' Same pattern for grids with Short_name, Parameter and ValPar columns, but with the first
    ''' three columns locked.
    ''' </summary>
    Private Sub dgvData_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs)
        Dim tmpDGV As DataGridView = sender
        tmpDGV.Columns(0).ReadOnly = True
        tmpDGV.Columns(1).ReadOnly = True
        tmpDGV.Columns(2).ReadOnly = True
        tmpDGV.Columns("Short_name").HeaderText = LocRM.GetString("myObject")
        tmpDGV.Columns("Parameter").HeaderText = LocRM.GetString("Parameter")
        tmpDGV.Columns("ValPar").HeaderText = LocRM.GetString("myValue")
        For Each dcol As DataGridViewColumn In tmpDGV.Columns
            dcol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' EndEdit on the point grid and on every RL grid pushes any cell still being typed into its
    ''' DataTable. Without it, CheckEdits and SaveEdits would miss that value.
    ''' </summary>
    Private Sub btSaveEdits_Click(sender As Object, e As EventArgs) Handles btSaveEdits.Click
        dgvObjectEdit.EndEdit()
        For Each tp As TabPage In tcRL.TabPages
            For Each ctrl In tp.Controls
                Dim MyDGV As DataGridView = TryCast(ctrl, DataGridView)
                If Not IsNothing(MyDGV) Then
                    MyDGV.EndEdit()
                End If
            Next
        Next
        ' If the check fails, a message box and a status text are shown and nothing is saved.
        If CheckEdits() = False Then
            MsgBox(LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRL"))
            tsslStatus.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If
        ' The selection is cleared and then restored after saving. Setting the same item again
        ' would not change the index, so the detour through Nothing is what makes
        ' SelectedIndexChanged fire. The handler ignores the Nothing step and reloads the data on
        ' the restore.
        Dim sSelectedObject As String = cbObjectEdit.SelectedItem
        SaveEdits()
        cbObjectEdit.SelectedItem = Nothing
        cbObjectEdit.SelectedItem = sSelectedObject
    End Sub
#End Region

    ''' <summary>
    ''' Picking an area in the delete section refills cbMonitDel through ReadTypMonit.
    ''' </summary>
    Private Sub cbAreaDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAreaDel.SelectedIndexChanged
        If Not IsNothing(cbAreaDel.SelectedItem) Then
            ReadTypMonit(cbAreaDel.SelectedItem, cbMonitDel)
        End If
    End Sub

    ''' <summary>
    ''' Once a monitoring type is picked, ReadObject is called with the area, the "del" mode and
    ''' that type.
    ''' </summary>
    Private Sub cbMonitDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonitDel.SelectedIndexChanged
        If Not IsNothing(cbMonitDel.SelectedItem) Then
            ReadObject(cbAreaDel.SelectedItem.ToString, "del", cbMonitDel.SelectedItem)
        End If
    End Sub
#Region "Rt-click"
    ''' <summary>
    ''' The menu is chosen on mouse-down, before the grid opens its context menu. A right click on
    ''' any column header except the first gets ContextMenuStrip1. Any other right click clears the
    ''' menu, so none appears. Left clicks leave the current setting unchanged.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' see which cell was clicked
            Dim hti As DataGridView.HitTestInfo = Me.dgvObject.HitTest(e.X, e.Y)

            ' set the ContextMenuStrip based on where the cell was clicked
            dgvObject.ContextMenuStrip = Nothing
            If hti.Type = DataGridViewHitTestType.ColumnHeader Then
                If hti.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = Me.ContextMenuStrip1
                End If
            End If
        End If
    End Sub
#End Region


End Class
