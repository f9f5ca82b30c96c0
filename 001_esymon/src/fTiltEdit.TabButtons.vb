' Handles the buttons and combo boxes on several tabs of the tilt editing form. Each handler takes
' its context from the area (cbArea) and monitoring (cbMonit) selections. One path deletes objects
' chosen in dgvObject. Another loads a data logger's tilt and subsidence limits and saves them:
' the selection handler stores the point's OID in iOIDDatalogger, and the save button reads it
' later, so a logger must be selected before saving. Pasted data in dgvNewData is checked before
' it can be saved. The last handlers fill the date list and the data grid of the delete tab.
Imports MySql.Data.MySqlClient

Partial Public Class fTiltEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that an area, monitoring type and object are chosen, collects the object IDs from the
    ''' first row of dgvObject, and calls DeleteObj only after the user confirms.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub

        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub

        End If

        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        ' GetColumnCount with None applies no state filter, so it counts every column. More than
        ' two columns means several objects are shown, and at least one column must then be
        ' selected.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 Then
            If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                Me.Refresh()
                Exit Sub
            End If
        End If

        Dim iOIDs As New List(Of Integer)
        ' With exactly two columns the single object's ID is read from cell 1 of row 0 and no
        ' selection is needed. Otherwise each selected column adds its row 0 value only when it is
        ' numeric, so a selected non-numeric column is skipped.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            iOIDs.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each oneColumn As DataGridViewColumn In dgvObject.SelectedColumns
                If IsNumeric(dgvObject.Rows(0).Cells(oneColumn.Index).Value) Then
                    iOIDs.Add(dgvObject.Rows(0).Cells(oneColumn.Index).Value)
                End If
            Next
        End If

        ' For example, IDs 12 and 15 appear as "12, 15" in the prompt. Only a Yes answer deletes;
        ' No and Cancel leave the data unchanged.
        Dim sOIDs As String = String.Join(", ", iOIDs.ToArray)
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sOIDs & "." & vbNewLine & LocRM.GetString("GoOn"), vbYesNoCancel, LocRM.GetString("sLbl1_fTiltEdit")) = vbYes Then

            DeleteObj(iOIDs)

        End If

    End Sub

    ''' <summary>
    ''' Finds the single point matching the area, type and chosen short name, then fills the two
    ''' limit boxes from that point's limit_tilt and limit_subs rows.
    ''' </summary>
    Private Sub cbObjectDatalog_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectDatalog.SelectedIndexChanged
        ' Returns early while any selection is missing or empty. This also covers the
        ' SelectedIndex = -1 reset below, which raises this event again with no selected item.
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbObjectDatalog.SelectedItem) Then
            Exit Sub
        ElseIf cbObjectDatalog.SelectedItem = "" Then
            Exit Sub
        End If

        bUpload = True
        Cursor.Current = Cursors.WaitCursor

        Dim sSQL As String = "SELECT OID FROM Objects_pnts WHERE Area = @Area AND Type = @Type AND Short_name = @Short_name;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Short_name", CStr(cbObjectDatalog.SelectedItem))

        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        ' Exactly one matching point is required. With none or with duplicates, the limit boxes
        ' and iOIDDatalogger keep their earlier values, and the selection is cleared so that
        ' saving asks for a logger first.
        If Not dt.Rows.Count = 1 Then
            Cursor.Current = Cursors.Default
            bUpload = False
            cbObjectDatalog.SelectedIndex = -1
            Exit Sub
        End If

        ' The boxes are cleared only after a unique point is found. A box then stays empty when
        ' its parameter row is missing or its ValPar does not parse to a number.
        tbLimitValueTilt_solo.Text = ""
        tbLimitValueSubs_solo.Text = ""
        iOIDDatalogger = dt.Rows(0).Item("OID")
        'read area limit values
        sSQL = "SELECT OID, Short_name, Area, Parameter, ValPar, Depth FROM Objects_data WHERE Area = @Area AND OID = " & iOIDDatalogger & " AND (Parameter = 'limit_tilt' OR Parameter = 'limit_subs') ORDER BY Depth ASC;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)

        Dim dt2Use As New DataTable
        dt2Use.Columns.AddRange(New DataColumn() {New DataColumn("Value", GetType(String))})

        If dt.Rows.Count > 0 Then
            Dim drows As DataRow()

            ' When several rows share a parameter, the first one wins, and the rows come sorted by
            ' ascending Depth.
            drows = dt.Select("Parameter = 'limit_tilt'")
            If drows.Count > 0 Then
                Dim value As Double? = GetNumberFromString_NoTry(drows(0)("ValPar"))
                If value.HasValue Then tbLimitValueTilt_solo.Text = value
            End If

            drows = dt.Select("Parameter = 'limit_subs'")
            If drows.Count > 0 Then
                Dim value As Double? = GetNumberFromString_NoTry(drows(0)("ValPar"))
                If value.HasValue Then tbLimitValueSubs_solo.Text = value
            End If

        End If

        Cursor.Current = Cursors.Default
        bUpload = False
    End Sub

    ''' <summary>
    ''' Replaces the stored limits of the point in iOIDDatalogger. All of its existing limit_tilt
    ''' and limit_subs rows are deleted, and one row is inserted per non-empty box, all within one
    ''' transaction.
    ''' </summary>
    Private Sub btSaveDatalog_Click(sender As Object, e As EventArgs) Handles btSaveDatalog.Click
        If IsNothing(cbObjectDatalog.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg29_fBHinfo"), vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Exit Sub
        End If

        ' One filled box is enough. The other parameter's old row is still deleted below and is
        ' not replaced.
        If tbLimitValueTilt_solo.Text = "" And tbLimitValueSubs_solo.Text = "" Then
            MsgBox(LocRM.GetString("sMsg18_fASCIIDataImportOption"), vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Exit Sub
        End If

        ' Each box must be either empty or numeric before anything is written.
        If (Not tbLimitValueTilt_solo.Text = "" And Not IsNumeric(tbLimitValueTilt_solo.Text)) Or (Not tbLimitValueSubs_solo.Text = "" And Not IsNumeric(tbLimitValueSubs_solo.Text)) Then
            MsgBox(LocRM.GetString("sMsg1_fTiltEdit") & ".", vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Exit Sub
        End If

        Dim sSQL As String = ""

        sSQL = "SELECT ODID FROM Objects_data WHERE OID = " & iOIDDatalogger & " AND (Parameter = 'limit_tilt' OR Parameter = 'limit_subs');"

        Dim da As New MySqlDataAdapter(sSQL, conn)
        Dim dt = New DataTable
        dt.Clear()
        da.Fill(dt)

        ' Builds an IN clause from the found ODIDs. For example, 7 and 9 give "In (7, 9, ", which
        ' is trimmed to "In (7, 9)". With no rows the string is empty and the delete is skipped.
        Dim IS_List As String = "In ("
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                IS_List += dt.Rows(i).Item("ODID") & ", "
            Next
            IS_List = Strings.Left(IS_List, Len(IS_List) - 2) & ")"
        Else
            IS_List = ""
        End If

        Try
            ' START TRANSACTION runs on the same connection as the delete and the inserts, so they
            ' take effect together at COMMIT. If any step throws, COMMIT is not reached and the
            ' catch block closes the connection.
            Dim comm As MySqlCommand = New MySqlCommand("START TRANSACTION;", conn)
            conn.Open()
            comm.ExecuteNonQuery()

            If Not IS_List = "" Then
                sSQL = "DELETE FROM Objects_data WHERE ODID " & IS_List & ";"
                comm = New MySqlCommand(sSQL, conn)
                comm.ExecuteNonQuery()
            End If

            If Not tbLimitValueTilt_solo.Text = "" Then
                ' Depth is stored as null for these logger limits, while the load query orders by
                ' Depth.
                sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES (" & iOIDDatalogger & ", @Short_name, @Area, 'limit_tilt', null, @ValPar);"
                comm = New MySqlCommand(sSQL, conn)
                comm.Parameters.AddWithValue("@Short_name", CStr(cbObjectDatalog.SelectedItem))
                comm.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                ' A decimal comma becomes a dot, so "2,5" is stored as "2.5".
                comm.Parameters.AddWithValue("@ValPar", tbLimitValueTilt_solo.Text.Replace(",", "."))
                comm.ExecuteNonQuery()
            End If

            If Not tbLimitValueSubs_solo.Text = "" Then
                sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES (" & iOIDDatalogger & ", @Short_name, @Area, 'limit_subs', null, @ValPar);"
                comm = New MySqlCommand(sSQL, conn)
                comm.Parameters.AddWithValue("@Short_name", CStr(cbObjectDatalog.SelectedItem))
                comm.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                comm.Parameters.AddWithValue("@ValPar", tbLimitValueSubs_solo.Text.Replace(",", "."))
                comm.ExecuteNonQuery()
            End If

            comm = New MySqlCommand("COMMIT;", conn)
            comm.ExecuteNonQuery()

            conn.Close()
        Catch ex As Exception
            ' The logged text includes the last SQL statement assigned, which shows which step
            ' failed.
            Dim sMessage As String = "Class: fTiltEdit; Sub: btSaveDatalog_Click, INSERT INTO Objects_data only, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName()
            Using eForm As New fErrorMessage(ex.Message, ex.ToString, sMessage)
                eForm.ShowDialog()
            End Using
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            Exit Sub
        End Try
    End Sub

    Private Sub btPasteNewData_Click(sender As Object, e As EventArgs) Handles btPasteNewData.Click
        ' Pasting requires dtParameters to be loaded first. If PasteClipboard returns Nothing, the
        ' grid is left as it was.
        If IsNothing(dtParameters) Then
            MsgBox(LocRM.GetString("sLbl17_fASCIIDataImportOption"), vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Exit Sub
        Else
            'Paste Clipboard
            Dim dtPasteClpBrd As DataTable = PasteClipboard()

            If Not IsNothing(dtPasteClpBrd) Then
                FillDgvImportTilt(dgvNewData, dtPasteClpBrd)
                dgvNewData.Refresh()
            End If
        End If
    End Sub

    Private Sub btClearNewData_Click(sender As Object, e As EventArgs) Handles btClearNewData.Click
        ' After VycistitDGV, the binding, rows and columns are also removed, so the next paste
        ' starts from an empty grid.
        Call VycistitDGV(dgvNewData)
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        dgvNewData.Refresh()
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Runs CheckNewData on the pasted grid after VycistitDGV and reports the outcome only through
    ''' the status label.
    ''' </summary>
    Private Sub btCheckNewData_Click(sender As Object, e As EventArgs) Handles btCheckNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        If dgvNewData.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        Else
            Call VycistitDGV(dgvNewData)
            If CheckNewData() = False Then
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
            Else
                myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence")
                StatusStrip1.Refresh()
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Repeats the check-button validation. It calls UlozDataIntoDB only when CheckNewData returns
    ''' True, so data that fails the check is never saved.
    ''' </summary>
    Private Sub btSaveNewData_Click(sender As Object, e As EventArgs) Handles btSaveNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        If dgvNewData.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        Else
            Call VycistitDGV(dgvNewData)
            If CheckNewData() = False Then
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
            Else
                myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
                StatusStrip1.Refresh()

                'ulozit data do DB
                If UlozDataIntoDB() = False Then
                    myStatusLabel.Text = LocRM.GetString("sMsg4_fTiltEdit")
                    StatusStrip1.Refresh()
                Else
                    myStatusLabel.Text = LocRM.GetString("sMsg5_fTiltEdit")
                    StatusStrip1.Refresh()
                End If

            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Once area, type and object are all set, loads that object's dates into the delete tab
    ''' through ReadDates2Del.
    ''' </summary>
    Private Sub cbObj2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObj2Del.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) Then
            Exit Sub
        ElseIf cbObj2Del.SelectedItem = "" Then
            Exit Sub
        End If

        Call ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)

    End Sub

    ''' <summary>
    ''' Requires all four selections before loading rows into dgvData2Del.
    ''' </summary>
    Private Sub cbDate2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate2Del.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) Then
            Exit Sub
        ElseIf cbObj2Del.SelectedItem = "" Then
            Exit Sub
        End If

        ' Date.Parse throws if the selected date text cannot be parsed, and this handler does not
        ' catch it.
        dgvData2Del.DataSource = ReadData2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem, Date.Parse(cbDate2Del.SelectedItem))
    End Sub

End Class
