Imports MySql.Data.MySqlClient

''' <summary>
''' Form for editing the dated RL history of monitoring objects. Three cascading combos (area, then
''' type, then object) pick the object. Its attributes appear transposed in DataGridView1, and its
''' ObjectsRL rows appear as one editable grid per OID, each on its own tab of tcRL.
''' </summary>
Public Class fEditRL

    Private sNewObj As String
    Private iNewOID As Integer
    Private bClose As Boolean
    Private sInputArea As String
    Private sInputObject As String
    ''' <summary>
    ''' Snapshot of the ObjectsRL rows loaded by ReadObjectRL. WriteRL compares each tab's grid
    ''' against it to decide whether that OID must be rewritten. It is replaced on every reload.
    ''' </summary>
    Private dtEditObjRL As DataTable

    ''' <summary>
    ''' When sArea and sObject are given, Load preselects them. When bCloseAfterSave is True, a
    ''' successful save closes the form with DialogResult.OK.
    ''' </summary>
    Public Sub New(Optional ByVal sArea As String = "", Optional ByVal sObject As String = "", Optional bCloseAfterSave As Boolean = False)
        InitializeComponent()
        bClose = bCloseAfterSave
        sInputArea = sArea
        sInputObject = sObject
    End Sub

    Private Sub fEditRL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = LocRM.GetString("sLbl1_fEditRL")
        Label1.Text = LocRM.GetString("sLbl2_fAdd_TypMon") & ":"
        Label2.Text = LocRM.GetString("sLbl2_fEditRL") & ":"
        Label4.Text = LocRM.GetString("sLbl4_fAdd_TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl3_fEditRL") & ":"
        btSave.Text = LocRM.GetString("sLbl4_fEditRL")
        tsLabel.Text = LocRM.GetString("sLbl5_fEditRL")
        btReload.Text = LocRM.GetString("Reload")

        ' Areas must be loaded first, because the selections below only take effect on items
        ' already in the combos.
        ReadArea()

        ' Each selection here fires its SelectedIndexChanged handler, which fills the next combo.
        ' The order area, type, object is therefore required: cbMonit gets its items only after
        ' cbArea is set, and cbObject gets its items only after cbMonit is set.
        If sInputArea <> "" Then
            cbArea.SelectedItem = sInputArea
            If sInputObject <> "" Then
                Dim dtType As New DataTable
                Dim daType As New MySqlDataAdapter("SELECT Type FROM Objects_pnts WHERE Area = @Area AND Short_name = @Short_name;", conn)
                daType.SelectCommand.Parameters.AddWithValue("@Area", sInputArea)
                daType.SelectCommand.Parameters.AddWithValue("@Short_name", sInputObject)
                daType.Fill(dtType)
                ' The object's Type is looked up so the type combo can be set before the object.
                ' If several rows match, only the first row's Type is used.
                If dtType.Rows.Count > 0 Then cbMonit.SelectedItem = dtType.Rows(0)("Type")
                cbObject.SelectedItem = sInputObject
            End If
        End If
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ReadMonitor()
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            ReadObject()
            ' A new type invalidates the attribute grid, so it is cleared until an object is
            ' chosen.
            DataGridView1.DataSource = Nothing
        End If
    End Sub

    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If Not IsNothing(cbObject.SelectedItem) Then
            ReadObjectRL(cbArea.SelectedItem, cbObject.SelectedItem)
        End If
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        ' EndEdit commits any cell still being edited into its bound table, so CheckInput and
        ' WriteRL see the value the user just typed.
        For Each tp As TabPage In tcRL.TabPages
            For Each ctl In tp.Controls
                Dim dgv As DataGridView = TryCast(ctl, DataGridView)
                If Not IsNothing(dgv) Then
                    dgv.EndEdit()
                End If
            Next
        Next

        If CheckInput() = True Then
            Dim sObj As String = cbObject.SelectedItem
            WriteRL()
            If bClose = True Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
            ' Resetting to Nothing and then back to the same object forces SelectedIndexChanged,
            ' so ReadObjectRL reloads the grids and dtEditObjRL from the database after the save.
            cbObject.SelectedItem = Nothing
            cbObject.SelectedItem = sObj
            tsLabel.Text = LocRM.GetString("sLbl5_fEditRL")
        Else
            MsgBox(LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRL"))
            tsLabel.Text = LocRM.GetString("sMsg39_fConvergence")
        End If
    End Sub

    Private Sub btReload_Click(sender As Object, e As EventArgs) Handles btReload.Click
        If Not IsNothing(cbObject.SelectedItem) Then
            ReadObjectRL(cbArea.SelectedItem, cbObject.SelectedItem)
        End If
    End Sub

    Private Sub ReadArea()
        Dim sSQL As String
        Dim dt As DataTable
        Dim da As MySqlDataAdapter

        ' The view name is built per user from UserName, so only that user's areas are listed.
        ' GROUP BY collapses repeated areas to one entry each.
        sSQL = "SELECT Area FROM `vUser_areas_" & UserName & "` GROUP BY Area;"
        da = New MySqlDataAdapter(sSQL, conn)

        dt = New DataTable
        dt.Clear()
        da.Fill(dt)

        cbArea.SelectedItem = Nothing
        cbArea.Items.Clear()

        For i = 0 To dt.Rows.Count - 1
            cbArea.Items.Add(dt.Rows(i)("Area").ToString)
        Next
    End Sub

    Private Sub ReadMonitor()
        Dim sSQL As String
        Dim dt As DataTable
        Dim da As MySqlDataAdapter

        ' Types come from a per-user view, filtered by the area currently selected.
        sSQL = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)

        dt = New DataTable
        dt.Clear()
        da.Fill(dt)

        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbMonit.Items.Add(dt.Rows(i)("myType"))
            Next
        End If
    End Sub

    Private Sub ReadObject()
        Dim sSQL As String
        Dim dt As DataTable
        Dim da As MySqlDataAdapter

        sSQL = "SELECT Short_name FROM Objects_pnts WHERE Area = @Area AND Type = @Type;"

        da = New MySqlDataAdapter(sSQL, conn)
        ' Concatenating with "" turns a missing selection (Nothing) into an empty string, so the
        ' parameter is never Nothing.
        da.SelectCommand.Parameters.AddWithValue("@Area", "" & cbArea.SelectedItem)
        da.SelectCommand.Parameters.AddWithValue("@Type", "" & cbMonit.SelectedItem)

        dt = New DataTable
        dt.Clear()
        da.Fill(dt)

        cbObject.Items.Clear()
        For i = 0 To dt.Rows.Count - 1
            cbObject.Items.Add(dt.Rows(i)("Short_name").ToString)
        Next

    End Sub

    ''' <summary>
    ''' Builds two views of the selected object. First, a transposed attribute table with one row
    ''' per Objects_pnts column and one column per matching OID. Second, one tab per OID holding its
    ''' RL history. OIDs that have no history yet get a tab with a single seeded row.
    ''' </summary>
    Private Sub ReadObjectRL(sArea As String, sObject As String)
        Dim sSQL As String
        Dim da As MySqlDataAdapter
        Dim myObjects As New DataTable, dt As New DataTable
        Dim dc As DataColumn
        Dim dr, drNew As DataRow
        Dim sOIDs As String = "In ("
        Dim lOID As New List(Of Integer)
        Dim lOIDEdit As List(Of Integer)
        Dim myCnt As Integer


        ' The filter uses the combo selections directly. Several rows can share Area and
        ' Short_name, so the result may hold more than one OID.
        sSQL = "SELECT OID, Short_name, Area, Type, Lon_dec AS Longitude_X, Lat_dec AS Latitude_Y, Tube, Mouth, Stope, MetricPoint, Azimuth, Depth, Description FROM Objects_pnts WHERE Area = @Area AND Short_name = @Short_name;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", "" & cbArea.SelectedItem)
        da.SelectCommand.Parameters.AddWithValue("@Short_name", "" & cbObject.SelectedItem)
        myObjects.Clear()
        da.Fill(myObjects)

        dc = New DataColumn
        dc.ColumnName = "Item"
        dc.DataType = Type.GetType("System.String")
        dt.Columns.Add(dc)

        ' Example: OIDs 7 and 9 give the columns Item, 7 and 9, and sOIDs "In (7, 9, ". The
        ' trailing ", " is then cut off to produce "In (7, 9)".
        For Each dr In myObjects.Rows
            dc = New DataColumn
            dc.ColumnName = dr("OID")
            dc.DataType = Type.GetType("System.String")
            dt.Columns.Add(dc)
            sOIDs += dr("OID") & ", "
            lOID.Add(dr("OID"))
        Next
        sOIDs = Microsoft.VisualBasic.Left(sOIDs, Len(sOIDs) - 2) & ")"
        ' Distinct ensures each OID gets only one tab later.
        lOID = lOID.Distinct.ToList

        ' Transposition: each source column becomes a row. Column 0 (Item) holds the source column
        ' name, and cell myInt+1 holds that attribute for the myInt-th object.
        For myCnt = 0 To myObjects.Columns.Count - 1
            drNew = dt.NewRow
            drNew(0) = myObjects.Columns(myCnt).ColumnName

            For myInt = 0 To myObjects.Rows.Count - 1
                drNew(myInt + 1) = myObjects.Rows(myInt).Item(myCnt)
            Next
            dt.Rows.Add(drNew)
        Next

        DataGridView1.DataSource = dt

        For Each c As DataGridViewColumn In DataGridView1.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        For Each r As DataGridViewRow In DataGridView1.Rows
            ' The row header shows a label for each attribute name held in column 0. That is why
            ' column 0 itself is hidden below.
            Select Case r.Cells(0).Value
                Case "OID"
                    r.HeaderCell.Value = "OID"
                Case "Short_name"
                    r.HeaderCell.Value = LocRM.GetString("myObject")
                Case "Area"
                    r.HeaderCell.Value = LocRM.GetString("Area")
                Case "Type"
                    r.HeaderCell.Value = LocRM.GetString("myType")
                Case "Longitude_X"
                    r.HeaderCell.Value = "Longitude (X)"
                Case "Latitude_Y"
                    r.HeaderCell.Value = "Latitude (Y)"
                Case "Tube"
                    r.HeaderCell.Value = LocRM.GetString("Tube")
                Case "Mouth"
                    r.HeaderCell.Value = LocRM.GetString("Mouth")
                Case "Stope"
                    r.HeaderCell.Value = LocRM.GetString("Stope")
                Case "MetricPoint"
                    r.HeaderCell.Value = LocRM.GetString("MetPoint")
                Case "Azimuth"
                    r.HeaderCell.Value = LocRM.GetString("Azimuth")
                Case "Depth"
                    r.HeaderCell.Value = LocRM.GetString("Depth")
                Case "Description"
                    r.HeaderCell.Value = LocRM.GetString("Description")
            End Select
        Next

        DataGridView1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

        DataGridView1.Columns(0).Visible = False

        ' The IN list is inserted into the SQL as text, so it is limited to the OIDs read above.
        sSQL = "SELECT OID, Short_name, myDate, RL FROM ObjectsRL WHERE OID " & sOIDs & ";"
        da = New MySqlDataAdapter(sSQL, conn)
        dtEditObjRL = New DataTable
        dtEditObjRL.Clear()
        da.Fill(dtEditObjRL)

        lOIDEdit = New List(Of Integer)
        For myCnt = 0 To dtEditObjRL.Rows.Count - 1
            lOIDEdit.Add(dtEditObjRL.Rows(myCnt).Item("OID"))
        Next
        lOIDEdit = lOIDEdit.Distinct.ToList

        ' Old tabs are removed so only the OIDs of the current object remain.
        tcRL.TabPages.Clear()

        For Each c In lOIDEdit

            ' Clone copies only the schema. ImportRow then adds this OID's rows, so each tab's
            ' grid is bound to its own table, separate from the dtEditObjRL snapshot.
            Dim myRows As DataRow() = dtEditObjRL.Select("OID = " & c)
            Dim dtTmp As New DataTable()
            dtTmp = dtEditObjRL.Clone()

            For Each row As DataRow In myRows
                dtTmp.ImportRow(row)
            Next

            Dim dgvNew As New DataGridView
            AddHandler dgvNew.DataBindingComplete, AddressOf dgv_DataBindingComplete
            AddHandler dgvNew.UserAddedRow, AddressOf dgv_UserAddedRow
            dgvNew.DataSource = dtTmp
            dgvNew.AllowUserToDeleteRows = False
            dgvNew.Dock = System.Windows.Forms.DockStyle.Fill

            Dim tpN = New TabPage
            tpN.Name = c
            tpN.Text = c
            tpN.Controls.Add(dgvNew)
            tcRL.TabPages.Add(tpN)

            ' Removing OIDs that already have history leaves in lOID only those needing a new,
            ' empty tab.
            lOID.Remove(c)

            tcRL.SelectedTab = tpN

        Next

        If lOID.Count > 0 Then
            sOIDs = "In ("
            For Each c In lOID
                sOIDs += c & ", "
            Next
            sOIDs = Microsoft.VisualBasic.Left(sOIDs, Len(sOIDs) - 2) & ")"
            ' Short_name is re-read for the OIDs left without history, so their seeded row can
            ' carry it.
            sSQL = "SELECT OID, Short_name FROM Objects_pnts WHERE OID " & sOIDs & ";"
            da = New MySqlDataAdapter(sSQL, conn)
            Dim myTmp As New DataTable
            myTmp.Clear()
            da.Fill(myTmp)

            For Each c In lOID
                Dim dtTmp As New DataTable()

                ' These tables are built by hand with the same four columns as ObjectsRL.
                ' CheckInput and WriteRL address the columns by name and by the positions 0 to 3.
                dc = New DataColumn
                dc.ColumnName = "OID"
                dc.DataType = Type.GetType("System.Double")
                dtTmp.Columns.Add(dc)

                dc = New DataColumn
                dc.ColumnName = "Short_name"
                dc.DataType = Type.GetType("System.String")
                dtTmp.Columns.Add(dc)

                dc = New DataColumn
                dc.ColumnName = "myDate"
                dc.DataType = Type.GetType("System.DateTime")
                dtTmp.Columns.Add(dc)

                dc = New DataColumn
                dc.ColumnName = "RL"
                dc.DataType = Type.GetType("System.Double")
                dtTmp.Columns.Add(dc)

                ' The seeded row holds only OID and Short_name. myDate and RL stay DBNull, which
                ' lets CheckInput and WriteRL skip the tab if the user leaves it blank.
                Dim myRows As DataRow() = myTmp.Select("OID = " & c)
                Dim drTmp As DataRow = dtTmp.NewRow()

                drTmp.Item(0) = myRows(0).Item(0)
                drTmp.Item(1) = myRows(0).Item(1)
                dtTmp.Rows.Add(drTmp)

                Dim dgvNew As New DataGridView
                AddHandler dgvNew.DataBindingComplete, AddressOf dgv_DataBindingComplete
                AddHandler dgvNew.UserAddedRow, AddressOf dgv_UserAddedRow
                dgvNew.DataSource = dtTmp
                dgvNew.AllowUserToDeleteRows = False
                dgvNew.Dock = System.Windows.Forms.DockStyle.Fill

                Dim tpN = New TabPage
                tpN.Name = c
                tpN.Text = c
                tpN.Controls.Add(dgvNew)
                tcRL.TabPages.Add(tpN)

                tcRL.SelectedTab = tpN
            Next
        End If

        ' Tabs with existing history come first, so the first tab is shown rather than the last
        ' one added.
        tcRL.SelectedTab = tcRL.TabPages(0)

    End Sub

    ''' <summary>
    ''' When the user starts typing in the new-row placeholder, the row just above the new
    ''' placeholder (Index - 1) is the row being entered. It gets the OID and Short_name of the
    ''' first row, so every row in a tab belongs to the same object. Any exception is ignored,
    ''' leaving the row as typed.
    ''' </summary>
    Private Sub dgv_UserAddedRow(sender As Object, e As System.Windows.Forms.DataGridViewRowEventArgs)
        Try
            Dim dgv As System.Windows.Forms.DataGridView = TryCast(sender, System.Windows.Forms.DataGridView)
            dgv.Rows(e.Row.Index - 1).Cells(0).Value = dgv.Rows(0).Cells(0).Value
            dgv.Rows(e.Row.Index - 1).Cells(1).Value = dgv.Rows(0).Cells(1).Value
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgv_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs)
        Dim dgv As System.Windows.Forms.DataGridView = TryCast(sender, System.Windows.Forms.DataGridView)
        ' OID and Short_name are read-only because they are filled automatically by
        ' dgv_UserAddedRow and the seeding code.
        dgv.Columns(0).ReadOnly = True
        dgv.Columns(1).ReadOnly = True
        dgv.Columns("Short_name").HeaderText = LocRM.GetString("myObject")
        dgv.Columns("myDate").HeaderText = LocRM.GetString("myDate")
        ' Sorting is disabled so grid row order stays equal to the order in dtEditObjRL. WriteRL
        ' compares rows index by index, and a re-sort would make unchanged data look edited.
        For Each c As DataGridViewColumn In dgv.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    ''' <summary>
    ''' Returns False if any filled row in any tab has an invalid date or a non-numeric RL. Each
    ''' cell is coloured Salmon with a tooltip when invalid and White with no tooltip when valid, so
    ''' earlier marks are cleared.
    ''' </summary>
    Private Function CheckInput() As Boolean
        CheckInput = True
        For Each tp As TabPage In tcRL.TabPages
            For Each ctl In tp.Controls
                Dim dgv As DataGridView = TryCast(ctl, DataGridView)
                If Not IsNothing(dgv) Then
                    ' The loop stops at Count - 2 to exclude the trailing new-row placeholder.
                    For i As Integer = 0 To dgv.Rows.Count - 2
                        ' A row with both date and RL DBNull, such as an untouched seeded row, is
                        ' not validated.
                        If (IsDBNull(dgv.Rows(i).Cells("myDate").Value) And IsDBNull(dgv.Rows(i).Cells("RL").Value)) Then Continue For
                        If Not IsDate(dgv.Rows(i).Cells("myDate").Value) Then
                            dgv.Rows(i).Cells("myDate").Style.BackColor = Color.Salmon
                            dgv.Rows(i).Cells("myDate").ToolTipText = LocRM.GetString("sMsg8_fASCIIDataImportOption")
                            CheckInput = False
                        Else
                            dgv.Rows(i).Cells("myDate").Style.BackColor = Color.White
                            dgv.Rows(i).Cells("myDate").ToolTipText = ""
                        End If
                        If Not IsNumeric(dgv.Rows(i).Cells("RL").Value) Then
                            dgv.Rows(i).Cells("RL").Style.BackColor = Color.Salmon
                            dgv.Rows(i).Cells("RL").ToolTipText = LocRM.GetString("sMsg45_fAdd_Object")
                            CheckInput = False
                        Else
                            dgv.Rows(i).Cells("RL").Style.BackColor = Color.White
                            dgv.Rows(i).Cells("RL").ToolTipText = ""
                        End If
                    Next
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' A row counts as empty only if every cell's Value is Nothing. The first non-Nothing cell ends
    ''' the scan.
    ''' </summary>
    Private Function IsEmpty(dr As DataGridViewRow) As Boolean
        IsEmpty = True
        For Each cell As DataGridViewCell In dr.Cells
            If Not (IsNothing(cell.Value)) Then
                IsEmpty = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' For each tab whose grid differs from the snapshot, replaces all ObjectsRL rows of that OID
    ''' inside a transaction. Each OID is committed separately, so OIDs already written stay saved
    ''' if a later one fails. The shared connection is opened here and closed on every path.
    ''' </summary>
    Private Sub WriteRL()

        Dim strSQL As String = ""
        Dim bSave As Boolean
        Dim trRL As MySqlTransaction = Nothing
        Try
            bSave = False
            conn.Open()

            For Each tp As TabPage In tcRL.TabPages
                For Each ctl In tp.Controls
                    Dim dgv As DataGridView = TryCast(ctl, DataGridView)
                    If Not IsNothing(dgv) Then
                        ' Two rows means one data row plus the placeholder. If that row has no
                        ' date and no RL, the tab is still just the untouched seed and is skipped.
                        If dgv.Rows.Count = 2 And IsDBNull(dgv.Rows(0).Cells("myDate").Value) And IsDBNull(dgv.Rows(0).Cells("RL").Value) Then
                            Continue For
                        End If

                        Dim myRows As DataRow() = dtEditObjRL.Select("OID = " & dgv.Rows(0).Cells("OID").Value)
                        Dim isEditNeeded As Boolean = False
                        ' Count - 1 excludes the placeholder. Example: 3 loaded rows plus one
                        ' added gives a grid of 5 rows, and 4 ≠ 3 triggers a rewrite. A seeded OID
                        ' has 0 snapshot rows, so any filled seed row also triggers one.
                        If myRows.Count <> (dgv.Rows.Count - 1) Then
                            isEditNeeded = True
                        Else
                            ' With equal counts, the first row whose date or RL differs at the
                            ' same index marks the tab for rewriting.
                            For dtCnt As Integer = 0 To myRows.Count - 1
                                If myRows(dtCnt).Item("myDate") <> dgv.Rows(dtCnt).Cells("myDate").Value Then
                                    isEditNeeded = True
                                    Exit For
                                End If
                                If myRows(dtCnt).Item("RL") <> dgv.Rows(dtCnt).Cells("RL").Value Then
                                    isEditNeeded = True
                                    Exit For
                                End If
                            Next
                        End If

                        If isEditNeeded Then
                            trRL = conn.BeginTransaction()
                            ' Safe-update mode is switched off only around the DELETE, then
                            ' restored within the same transaction.
                            strSQL = "SET SQL_SAFE_UPDATES = 0;"
                            Dim cmd1 As New MySqlCommand(strSQL, conn, trRL)
                            cmd1.ExecuteNonQuery()

                            ' The whole history of the OID is deleted and then re-inserted from
                            ' the grid, so edits, additions and reordering are all handled the
                            ' same way.
                            strSQL = "DELETE FROM ObjectsRL WHERE OID = " & dgv.Rows(0).Cells("OID").Value & ";"
                            cmd1 = New MySqlCommand(strSQL, conn, trRL)
                            cmd1.ExecuteNonQuery()

                            strSQL = "SET SQL_SAFE_UPDATES = 1;"
                            cmd1 = New MySqlCommand(strSQL, conn, trRL)
                            cmd1.ExecuteNonQuery()

                            For i As Integer = 0 To dgv.Rows.Count - 2
                                strSQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL" &
                                    " ) VALUES ( " & dgv.Rows(i).Cells(0).Value & ", @Short_name, " &
                                    "@myDate, " &
                                    "@RL );"
                                cmd1 = New MySqlCommand(strSQL, conn, trRL)
                                cmd1.Parameters.AddWithValue("@Short_name", "" & dgv.Rows(i).Cells(1).Value)
                                ' The date is sent as text in MySQL DATETIME layout, whatever the
                                ' local culture's date format.
                                cmd1.Parameters.AddWithValue("@myDate", Format(CDate(dgv.Rows(i).Cells(2).Value), "yyyy-MM-dd HH:mm:ss"))
                                ' A comma decimal separator is replaced by a dot, so "12,5" is
                                ' stored as 12.5.
                                cmd1.Parameters.AddWithValue("@RL", dgv.Rows(i).Cells(3).Value.ToString.Replace(",", "."))
                                cmd1.ExecuteNonQuery()
                            Next
                            trRL.Commit()
                            trRL = Nothing
                            bSave = True
                        End If
                    End If
                Next
            Next

            ' The message is shown only when no tab needed a rewrite.
            If bSave = False Then MsgBox(LocRM.GetString("sMsg46_fAdd_Object"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fEditRL"))
            conn.Close()

        Catch ex As Exception
            Dim VersionHelper As New VersionHelper
            ' The error context records the area, the last SQL attempted, the user, the host and
            ' the version.
            Dim err_msg As String = "Class: fEditRL; Sub: WriteRL, Area: " & cbArea.SelectedItem & ", SQL: " & strSQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VersionHelper.GetCurrentVersion()
            Using frmErr As New fErrorMessage(ex.Message, ex.ToString, err_msg)
                frmErr.ShowDialog()
            End Using
            ' Only the transaction still open, for the OID being written, is rolled back. Earlier
            ' OIDs stay committed, because trRL is reset to Nothing after each commit.
            If trRL IsNot Nothing Then trRL.Rollback()
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub

End Class
