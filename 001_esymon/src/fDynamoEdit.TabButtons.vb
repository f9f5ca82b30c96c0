' Handles the button and combo events of a form that edits dynamometric monitoring data in MySQL
' through the shared connection conn. Each handler that writes to the database first validates its
' combos or text boxes, then opens conn, runs START TRANSACTION, issues its deletes and inserts,
' and ends with COMMIT and Close. Any exception goes to an fErrorMessage dialog built from the
' last SQL text, the area and the user name. Imported data goes from the clipboard into
' dgvNewData, is checked by CheckNewData and is passed to UlozDataIntoDB only if that check
' succeeds. On the delete tab, choosing an object loads its dates, choosing a date loads its rows,
' and a delete reloads the dates.
Imports MySql.Data.MySqlClient

Partial Public Class fDynamoEdit
    Inherits System.Windows.Forms.Form

#Region "Objects_data"
    ''' <summary>
    ''' Replaces the 'limit_anfor' rows of the datalogger object iOIDDatalogger with the value typed
    ''' in tbLimitValueAnFor_solo, so repeated saves replace the value instead of adding rows.
    ''' </summary>
    Private Sub btSaveDatalog_Click(sender As Object, e As EventArgs) Handles btSaveDatalog.Click
        If IsNothing(cbObjectDatalog.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg29_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Exit Sub
        ElseIf tbLimitValueAnFor_solo.Text = "" Then
            MsgBox(LocRM.GetString("sMsg18_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Exit Sub
        ElseIf Not IsNumeric(tbLimitValueAnFor_solo.Text) Then
            MsgBox(LocRM.GetString("sMsg1_fTiltEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Exit Sub
        End If
        Dim sSQL As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable
        ' The existing ODIDs are read before the transaction starts, and only those rows are
        ' deleted later.
        sSQL = "SELECT ODID FROM Objects_data WHERE OID = " & iOIDDatalogger & " AND Parameter = 'limit_anfor';"
        da = New MySqlDataAdapter(sSQL, conn)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        ' Builds an SQL IN list from the ODIDs. For ODIDs 5 and 9, the loop gives "In (5, 9, " and
        ' trimming the last two characters gives "In (5, 9)". With no rows, sDel becomes "" and
        ' the DELETE step is skipped.
        Dim sDel As String = "In ("
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                sDel += dt.Rows(i).Item("ODID") & ", "
            Next i
            sDel = Strings.Left(sDel, Len(sDel) - 2) & ")"
        Else
            sDel = ""
        End If
        Try
            'Spuštění transakce
            Dim myCmd As MySqlCommand = New MySqlCommand("START TRANSACTION;", conn)
            ' The connection is opened by the handler itself, so it must be closed when the
            ' handler starts. START TRANSACTION, the DELETE, the INSERT and the COMMIT all run on
            ' this one open connection.
            conn.Open()
            myCmd.ExecuteNonQuery()
            If sDel <> "" Then
                sSQL = "DELETE FROM Objects_data WHERE ODID " & sDel & ";"
                myCmd = New MySqlCommand(sSQL, conn)
                myCmd.ExecuteNonQuery()
            End If
            If tbLimitValueAnFor_solo.Text <> "" Then
                sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES (" & iOIDDatalogger & ", @shortName, @area, 'limit_anfor', null, @valPar);"
                myCmd = New MySqlCommand(sSQL, conn)
                myCmd.Parameters.AddWithValue("@shortName", Convert.ToString(cbObjectDatalog.SelectedItem))
                myCmd.Parameters.AddWithValue("@area", Convert.ToString(cbArea.SelectedItem))
                ' A decimal comma becomes a dot, so an input such as "2,5", which IsNumeric
                ' accepted, is stored as "2.5".
                myCmd.Parameters.AddWithValue("@valPar", tbLimitValueAnFor_solo.Text.Replace(",", "."))
                myCmd.ExecuteNonQuery()
            End If
            myCmd = New MySqlCommand("COMMIT;", conn)
            myCmd.ExecuteNonQuery()
            conn.Close()
        Catch ex As Exception
            ' The error context names the handler and includes the SQL that was last assigned, the
            ' area, the user, and the host and MAC text from getMacAddressHostName.
            Dim kde As String = "Class: fDynamoEdit; Sub: btSaveDatalog_Click, INSERT INTO Objects_data only, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName()
            Using dialog = New fErrorMessage(ex.Message, ex.ToString, kde)
                dialog.ShowDialog()
            End Using
            ' The connection is closed if it is still open, so the next handler's conn.Open does
            ' not fail on an already open connection.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub
#End Region

#Region "import"
    Private Sub btPasteNewData_Click(sender As Object, e As EventArgs) Handles btPasteNewData.Click
        ' Pasting is refused until dtParameters has been filled elsewhere on the form.
        If IsNothing(dtParameters) Then
            MsgBox(LocRM.GetString("sLbl17_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Exit Sub
        End If
        ' If PasteClipboard returns Nothing, the grid is left as it was.
        Dim sPastedData As DataTable = PasteClipboard()
        If IsNothing(sPastedData) = False Then
            FillDgvImportDyna(dgvNewData, sPastedData)
            dgvNewData.Refresh()
        End If

    End Sub

    Private Sub btClearNewData_Click(sender As Object, e As EventArgs) Handles btClearNewData.Click
        ' The data source, rows and columns are all removed, so the next paste builds the grid
        ' from scratch. The status label then goes back to the ready text.
        VycistitDGV(dgvNewData)
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        dgvNewData.Refresh()
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' The progress text is shown, and StatusStrip1.Refresh forces a repaint because the check runs
    ''' synchronously on the UI thread.
    ''' </summary>
    Private Sub btCheckNewData_Click(sender As Object, e As EventArgs) Handles btCheckNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()
        If dgvNewData.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If
        ' This follows the same sequence as btSaveNewData_Click up to the check, but it only
        ' reports the result and writes nothing.
        VycistitDGV(dgvNewData)
        If Not CheckNewData() Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence")
            StatusStrip1.Refresh()
        End If
        ' The cursor is reset to the default after the check.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The check is repeated in full before writing, so rows edited after an earlier check cannot
    ''' reach UlozDataIntoDB unchecked. UlozDataIntoDB's Boolean result picks the failure or success
    ''' status text.
    ''' </summary>
    Private Sub btSaveNewData_Click(sender As Object, e As EventArgs) Handles btSaveNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()
        If dgvNewData.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If
        VycistitDGV(dgvNewData)
        If Not CheckNewData() Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
            StatusStrip1.Refresh()
            If Not UlozDataIntoDB() Then
                myStatusLabel.Text = LocRM.GetString("sMsg4_fDynamoEdit")
            Else
                myStatusLabel.Text = LocRM.GetString("sMsg5_fDynamoEdit")
            End If
            StatusStrip1.Refresh()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Delete"
    ''' <summary>
    ''' The empty Then and ElseIf branches act as guards: dates are loaded only when area,
    ''' monitoring type and object all have a non-empty selection.
    ''' </summary>
    Private Sub cbObj2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObj2Del.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) Then
        ElseIf cbObj2Del.SelectedItem = "" Then
        Else
            ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)
        End If
    End Sub

    Private Sub cbDate2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate2Del.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) Then
        ElseIf cbObj2Del.SelectedItem = "" Then
        Else
            ' DateTime.Parse turns the selected date text back into a DateTime using the current
            ' culture, and the grid is bound directly to the table that ReadData2Del returns.
            dgvData2Del.DataSource = ReadData2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem, DateTime.Parse(cbDate2Del.SelectedItem))
        End If
    End Sub

    Private Sub btDeleteData_Click(sender As Object, e As EventArgs) Handles btDeleteData.Click
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) Then
        ElseIf cbObj2Del.SelectedItem = "" Then
        Else
            ' Only Yes goes on to the delete; No and Cancel both leave the data untouched.
            If MsgBox(LocRM.GetString("sLbl6_fInklinoEdit") & ": " & cbObj2Del.SelectedItem & " " & LocRM.GetString("sLbl7_fInklinoEdit") & ": " & cbDate2Del.SelectedItem & "?", MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDynamoEdit")) = MsgBoxResult.Yes Then
                ' The SIDs are taken from the per-user view vSampleValue_<UserName>. GROUP BY
                ' makes each SID appear once, and the date is passed as "yyyy-MM-dd HH:mm:ss"
                ' text.
                Dim sqlSID As String = "SELECT SID FROM vSampleValue_" & UserName & " WHERE Area = @area AND myType = @myType AND Object = @object AND myDate = @myDate GROUP BY SID;"

                Dim da As MySqlDataAdapter
                Dim dt As DataTable
                da = New MySqlDataAdapter(sqlSID, conn)
                da.SelectCommand.Parameters.AddWithValue("@area", CStr(cbArea.SelectedItem))
                da.SelectCommand.Parameters.AddWithValue("@myType", CStr(cbMonit.SelectedItem))
                da.SelectCommand.Parameters.AddWithValue("@object", CStr(cbObj2Del.SelectedItem))
                da.SelectCommand.Parameters.AddWithValue("@myDate", DateTime.Parse(cbDate2Del.SelectedItem).ToString("yyyy-MM-dd HH:mm:ss"))
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                ' When no SIDs match, nothing is deleted or logged, but the date list is still
                ' reloaded below.
                If dt.Rows.Count > 0 Then
                    Dim sDel As String = "In ("
                    For i As Integer = 0 To dt.Rows.Count - 1
                        sDel += dt.Rows(i).Item("SID") & ", "
                    Next i
                    ' The IN list is trimmed the same way as the ODID list above; for SIDs 3 and 4
                    ' it becomes "In (3, 4)".
                    sDel = Strings.Left(sDel, Len(sDel) - 2) & ")"
                    ' SampleTab and ValueTab are deleted and the deletion is logged as separate
                    ' statements inside one transaction on a single open connection.
                    Try
                        Dim myCmd As MySqlCommand = New MySqlCommand("START TRANSACTION;", conn)
                        conn.Open()
                        myCmd.ExecuteNonQuery()
                        sqlSID = "DELETE FROM SampleTab WHERE SID " & sDel & ";"
                        myCmd = New MySqlCommand(sqlSID, conn)
                        myCmd.ExecuteNonQuery()
                        sqlSID = "DELETE FROM ValueTab WHERE SID " & sDel & ";"
                        myCmd = New MySqlCommand(sqlSID, conn)
                        myCmd.ExecuteNonQuery()
                        'zápis informace o smazání do tabulky Deleted
                        sqlSID = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @user, @area, 'SampleTab,ValueTab', 'Dynamometric data', @record, @myDate );"
                        myCmd = New MySqlCommand(sqlSID, conn)
                        myCmd.Parameters.AddWithValue("@user", UserName)
                        myCmd.Parameters.AddWithValue("@area", CStr(cbArea.SelectedItem))
                        myCmd.Parameters.AddWithValue("@record", cbObj2Del.SelectedItem & ", " & cbDate2Del.SelectedItem)
                        ' The log row stores the local time at which the deletion ran, together
                        ' with the object and date that were removed.
                        myCmd.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                        myCmd.ExecuteNonQuery()
                        myCmd = New MySqlCommand("COMMIT;", conn)
                        myCmd.ExecuteNonQuery()
                        conn.Close()
                    Catch ex As Exception
                        Dim kde As String = "Class: fDynamoEdit; Sub: btDeleteData_Click, Additional: " & sqlSID & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName()
                        Using dialog = New fErrorMessage(ex.Message, ex.ToString, kde)
                            dialog.ShowDialog()
                        End Using
                        ' A ROLLBACK is tried only while the connection is still open. Errors from
                        ' the rollback itself are swallowed, so that conn.Close still runs.
                        If conn.State = ConnectionState.Open Then
                            Try
                                Dim rbCmd As MySqlCommand = New MySqlCommand("ROLLBACK;", conn)
                                rbCmd.ExecuteNonQuery()
                            Catch
                            End Try
                            conn.Close()
                        End If
                    End Try
                End If
                ' The dates are reloaded after every Yes answer, so a date whose samples were
                ' deleted no longer appears in the list.
                ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)
            End If
        End If
    End Sub

#End Region

#Region "Objects"

    ''' <summary>
    ''' Deletes whole objects by OID after checking area, monitoring type and object in that order,
    ''' then confirming the OID list with the user.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        ElseIf IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        ElseIf IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        ElseIf dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        'nalezeni vybraných polí
        Dim iOIDs As New List(Of Integer)
        ' With exactly two columns, the single OID is read from row 0, column 1. Otherwise each
        ' selected column adds its row 0 value only when that value is numeric, so selecting
        ' columns holding 12 and a text label yields just 12.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            iOIDs.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each column As DataGridViewColumn In dgvObject.SelectedColumns()
                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then
                    iOIDs.Add(dgvObject.Rows(0).Cells(column.Index).Value)
                End If
            Next
        End If
        ' The OIDs are joined into text such as "12, 15" for the confirmation, and DeleteObj is
        ' called only on Yes.
        Dim sOIDs As String = String.Join(", ", iOIDs.ToArray)
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sOIDs & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDynamoEdit")) = MsgBoxResult.Yes Then
            DeleteObj(iOIDs)
        End If
    End Sub

#End Region

#Region "Combo"
    ''' <summary>
    ''' Fills dtAreaEPSG with each user area and its projection code and description, looked up in
    ''' both the epsg and esri tables. With LEFT JOIN, an area without a match still appears with
    ''' null projection columns. Area names are appended to cbArea without clearing it first.
    ''' </summary>
    Private Sub ReadArea()
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            Dim sSQL As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)
            For i As Integer = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists only the monitoring types that this form may write for the area (FormWrite =
    ''' 'fDynamoEdit'), clearing the previous selection and items first.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)
        'Select monitoring types for selected area and add to cbMonit
        Dim sqlTypMon As String
        Dim dtTypMon As New DataTable
        sqlTypMon = "Select myType FROM vTypMon_" + UserName + " WHERE Area = @area AND FormWrite = 'fDynamoEdit';"
        dtTypMon = New DataTable
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sqlTypMon, conn)
        da.SelectCommand.Parameters.AddWithValue("@area", sArea)
        da.Fill(dtTypMon)
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        ' With no types, the status turns red and cbMonit stays empty; otherwise the status goes
        ' back to the black ready text.
        If dtTypMon.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fDynamoEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i As Integer = 0 To dtTypMon.Rows.Count - 1
                cbMonit.Items.Add(dtTypMon.Rows(i).Item("myType"))
            Next i
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If
        ' A single type is selected automatically and the combo is disabled, because there is
        ' nothing to choose; with zero or several types the combo is enabled.
        If dtTypMon.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items.Item(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub

#End Region


End Class
