' Deletes stored readings for one area, monitoring type, object and date, lets the user edit
' per-object limits in a grid and saves them, and fills the form's selection lists from per-user
' database views. Readings are deleted by first collecting their SID values, then removing
' matching rows from SampleTab and ValueTab, then writing an audit row. Limits are saved by
' removing existing ParamObjectLimit rows for the listed objects and the CumA parameter, then
' writing INSERT statements to a temporary script that bWorkerLimits runs while the UI thread
' waits. All commands share the form's conn, which each step opens and closes itself, and view
' names are built from UserName.
Imports System.ComponentModel
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports System.ComponentModel.Design
Imports System.Globalization

Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

#Region "obecne"

    ''' <summary>
    ''' Reloads the rows shown for deletion only when area, monitoring type, object and date all
    ''' have a non-empty selection. The date text is parsed with the current culture.
    ''' </summary>
    Private Sub cbDate2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate2Del.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) = True OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) = True OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) = True OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) = True OrElse cbObj2Del.SelectedItem = "" Then Exit Sub
        dgvData2Del.DataSource = ReadData2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem, DateTime.Parse(cbDate2Del.SelectedItem))
    End Sub

    ''' <summary>
    ''' The answer must be Yes. No and Cancel both leave the data untouched. There is no Catch, so a
    ''' failing statement closes the connection in Finally and the exception then propagates.
    ''' </summary>
    Private Sub btDeleteData_Click(sender As Object, e As EventArgs) Handles btDeleteData.Click
        If IsNothing(cbArea.SelectedItem) = True OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) = True OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) = True OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) = True OrElse cbObj2Del.SelectedItem = "" Then Exit Sub
        If MsgBox(LocRM.GetString("sLbl6_fInklinoEdit") & ": " & cbObj2Del.SelectedItem & " " & LocRM.GetString("sLbl7_fInklinoEdit") & ": " & cbDate2Del.SelectedItem & "?", MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fInklinoEdit")) = vbYes Then
            ' GROUP BY returns each SID once, even when the view holds several value rows per
            ' sample.
            Dim sSQLSt As String = "SELECT SID FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @myType AND Object = @Object AND myDate = @myDate GROUP BY SID;"
            Dim dasql = New MySqlDataAdapter(sSQLSt, conn)
            dasql.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
            dasql.SelectCommand.Parameters.AddWithValue("@myType", CStr(cbMonit.SelectedItem))
            dasql.SelectCommand.Parameters.AddWithValue("@Object", CStr(cbObj2Del.SelectedItem))
            ' The date is sent as a "yyyy-MM-dd HH:mm:ss" string to match myDate in the view.
            dasql.SelectCommand.Parameters.AddWithValue("@myDate", DateTime.Parse(cbDate2Del.SelectedItem).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim dtSIDs As New DataTable
            dtSIDs.Clear()

            dasql.Fill(dtSIDs)

            ' When no SID matches, no DELETE or audit row is written, but the date list is still
            ' refreshed below.
            If dtSIDs.Rows.Count > 0 Then
                Dim sListSID As String = "In ("

                For l = 0 To dtSIDs.Rows.Count - 1
                    sListSID += dtSIDs.Rows(l).Item("SID") & ", "
                Next
                ' Trims the trailing ", ". For example, SIDs 5 and 9 give "In (5, 9, " and then
                ' "In (5, 9)".
                sListSID = Strings.Left(sListSID, Len(sListSID) - 2) & ")"

                sSQLSt = "DELETE FROM SampleTab WHERE SID " & sListSID & ";"

                Dim sqlcom As New MySqlCommand(sSQLSt, conn)
                Try
                ' The three statements run as separate commands with no transaction. If the
                ' ValueTab delete fails, the SampleTab rows are already gone and no audit row is
                ' written.
                conn.Open()
                sqlcom.ExecuteNonQuery()
                conn.Close()

                sSQLSt = "DELETE FROM ValueTab WHERE SID " & sListSID & ";"

                sqlcom = New MySqlCommand(sSQLSt, conn)
                conn.Open()
                sqlcom.ExecuteNonQuery()
                conn.Close()

                ' The audit row stores the user, the area, a fixed table list, and the object and
                ' date text joined by ", ".
                sSQLSt = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'SampleTab,ValueTab', 'Inclino data', @Record, @myDate );"

                sqlcom = New MySqlCommand(sSQLSt, conn)
                sqlcom.Parameters.AddWithValue("@myUser", UserName)
                sqlcom.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                sqlcom.Parameters.AddWithValue("@Record", CStr(cbObj2Del.SelectedItem & ", " & cbDate2Del.SelectedItem))
                sqlcom.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                conn.Open()
                sqlcom.ExecuteNonQuery()
                conn.Close()
                Finally
                    If conn.State = ConnectionState.Open Then conn.Close()
                End Try
            End If
            ' Rereads the dates for the object so the deleted date is no longer offered.
            ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Row 0 is the template row, and its first three columns cannot be edited.
    ''' </summary>
    Private Sub dgvLimits_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvLimits.CellBeginEdit
        If e.RowIndex = 0 And (e.ColumnIndex = 0 OrElse e.ColumnIndex = 1 OrElse e.ColumnIndex = 2) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Copies a change in row 0 down to every other row of the same column. bUpload is set while
    ''' writing so that the CellValueChanged events raised by those writes, including the reset of
    ''' row 0, are ignored. An empty cell clears the column. For columns after index 2, only a
    ''' numeric value is copied. For example, "12.5" fills every row, while "abc" blanks row 0 and
    ''' changes nothing else.
    ''' </summary>
    Private Sub dgvLimits_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLimits.CellValueChanged
        If bUpload = False Then
            If e.RowIndex = 0 Then
                bUpload = True
                If IsDBNull(dgvLimits.Rows(0).Cells(e.ColumnIndex).Value) Then
                    For i As Integer = 1 To dgvLimits.Rows.Count - 1
                        dgvLimits.Rows(i).Cells(e.ColumnIndex).Value = DBNull.Value
                    Next
                Else
                    Dim sValue As String = dgvLimits.Rows(0).Cells(e.ColumnIndex).Value
                    If e.ColumnIndex > 2 Then
                        If IsNumeric(dgvLimits.Rows(0).Cells(e.ColumnIndex).Value.ToString) Then
                            For i As Integer = 1 To dgvLimits.Rows.Count - 1
                                dgvLimits.Rows(i).Cells(e.ColumnIndex).Value = sValue
                            Next
                        Else
                            dgvLimits.Rows(0).Cells(e.ColumnIndex).Value = ""
                        End If
                    Else
                        For i As Integer = 1 To dgvLimits.Rows.Count - 1
                            dgvLimits.Rows(i).Cells(e.ColumnIndex).Value = sValue
                        Next
                    End If
                End If

                bUpload = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Suppresses the grid's own error dialog. Errors one to three pass silently, the fourth shows
    ''' one message and the counter restarts.
    ''' </summary>
    Private Sub dgvLimits_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvLimits.DataError
        e.Cancel = True
        iNervak += 1
        If iNervak > 3 Then
            MsgBox(LocRM.GetString("sMsg36_fInklinoEdit"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fInklinoEdit"))
            iNervak = 0
        End If
    End Sub

    ''' <summary>
    ''' Saving needs an area and a monitoring type, then deletes this parameter's existing limits
    ''' for every object row and inserts a new limit for each row whose Max is set.
    ''' </summary>
    Private Sub btSaveLimits_Click(sender As Object, e As EventArgs) Handles btSaveLimits.Click
        myStatusLabel.Text = LocRM.GetString("sMsg22_fASCIIDataImportOption")
        StatusStrip1.Refresh()

        If IsNothing(cbArea.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()
            Exit Sub
        End If
        If IsNothing(cbMonit.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()
            Exit Sub
        End If
        ' Row 0 is ignored here, so only object rows count as having a Max.
        Dim bAnyMax As Boolean = False
        For i As Integer = 1 To dgvLimits.Rows.Count - 1
            If Not IsDBNull(dgvLimits.Rows(i).Cells("Max").Value) Then
                bAnyMax = True
                Exit For
            End If
        Next

        ' If the user accepts saving with no Max at all, the old limits are still deleted and no
        ' INSERT follows, which leaves those objects without limits.
        If bAnyMax = False Then
            If MsgBox(LocRM.GetString("sMsg98_fHGEdit"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fInklinoEdit")) = vbNo Then
                myStatusLabel.Text = LocRM.GetString("sMsg37_fInklinoEdit")
                StatusStrip1.Refresh()
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        myStatusLabel.Text = LocRM.GetString("sMsg10_fAddDocs")
        StatusStrip1.Refresh()

        Dim sListOID As String = "In ("
        ' Row 0 is skipped as the template. Int64 with invariant culture keeps each OID as plain
        ' digits. The closing NULL matches no OID and keeps the list valid when no object row
        ' follows row 0.
        For i As Integer = 1 To dgvLimits.Rows.Count - 1
            sListOID += Convert.ToInt64(dgvLimits.Rows(i).Cells(0).Value).ToString(CultureInfo.InvariantCulture) & ", "
        Next
        sListOID += "NULL)"

        ' The limits are tied to the parameter whose Uni_name is CumA. Without that row in
        ' dtParameters nothing is deleted or written.
        Dim dr() As DataRow = dtParameters.Select("Uni_name = 'CumA'")

        If dr.Length = 0 Then
            MsgBox(LocRM.GetString("sMsg30_fInklinoEdit"), MsgBoxStyle.Critical, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg37_fInklinoEdit")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim iPID As Integer = dr(0)("PID")
        Dim sParameter As String = dr(0)("Param_name")
        Dim sSQLSt As String = "SELECT LID FROM ParamObjectLimit WHERE OID " & sListOID & " AND PID = " & iPID & ";"
        ''Prohledat uz nahrane OID a DELETE FROM ParamObjectLimit z nich-aby neslo duplicity
        ''Neda se pouzit jednoduchy REPLACE, reps je postaven na klici a tady je klic LID
        Dim dasql = New MySqlDataAdapter(sSQLSt, conn)
        Dim dtLimity As New DataTable
        dtLimity.Clear()

        dasql.Fill(dtLimity)

        ' A failed DELETE shows the error with the SQL, area and user, then aborts before the
        ' script file is written.
        If dtLimity.Rows.Count > 0 Then
            sListOID = "In ("

            For l = 0 To dtLimity.Rows.Count - 1
                sListOID += dtLimity.Rows(l).Item("LID") & ", "
            Next
            ' Same trimming as for SIDs, giving for example "In (12, 13)".
            sListOID = Strings.Left(sListOID, Len(sListOID) - 2) & ")"
            Try
                sSQLSt = "DELETE FROM ParamObjectLimit WHERE LID " & sListOID & ";"

                Dim sqlcom As New MySqlCommand(sSQLSt, conn)
                conn.Open()
                sqlcom.ExecuteNonQuery()
                conn.Close()
            Catch ex As Exception
                Using myError As New fErrorMessage(ex.Message, ex.ToString, "Class: fInklinoEdit; Sub: btSaveLimits_Click, DELETE FROM ParamObjectLimit, Additional: " & sSQLSt & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName())
                    myError.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then conn.Close()
                myStatusLabel.Text = LocRM.GetString("sMsg37_fInklinoEdit")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End Try
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
        StatusStrip1.Refresh()

        ' The script is overwritten on each save. Every statement ends with "$$" and is wrapped in
        ' START TRANSACTION and COMMIT.
        Dim oWrite As IO.StreamWriter
        oWrite = My.Computer.FileSystem.OpenTextFileWriter(sAppLocalTemp & "\ParamObjectLimit.sql", False)

        ' iProgress counts the lines written. For example, three rows with a Max give 1 + 3 + 1 =
        ' 5.
        Dim iProgress As Integer = 0
        Dim bInsert As Boolean = False

        oWrite.WriteLine("START TRANSACTION$$")
        iProgress += 1

        For l As Integer = 1 To dgvLimits.Rows.Count - 1
            If Not IsDBNull(dgvLimits.Rows(l).Cells("Max").Value) Then
                Dim sOID As String = Convert.ToInt64(dgvLimits.Rows(l).Cells("OID").Value).ToString(CultureInfo.InvariantCulture)
                ' Max is normalised to invariant form. "1,5" becomes "1.5" and is written with
                ' round-trip "R" formatting. A value that is not a number throws here, with the
                ' file still open.
                Dim sMax As String = Double.Parse(dgvLimits.Rows(l).Cells("Max").Value.ToString.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture).ToString("R", CultureInfo.InvariantCulture)
                ' The text fields are escaped with MySqlHelper.EscapeString because this statement
                ' is assembled as plain text, not parameterised.
                sSQLSt = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (" & iPID & ", '" & MySqlHelper.EscapeString(sParameter) & "', " & sOID & ", '" & MySqlHelper.EscapeString(Convert.ToString(dgvLimits.Rows(l).Cells("Short_name").Value)) & "', '" & MySqlHelper.EscapeString(Convert.ToString(cbArea.SelectedItem)) & "', '" & MySqlHelper.EscapeString(Convert.ToString(dgvLimits.Rows(l).Cells("Limit_type").Value)) & "', " & sMax & ")$$"

                bInsert = True
                oWrite.WriteLine(sSQLSt)
                iProgress += 1
            End If
        Next
        oWrite.WriteLine("COMMIT$$")
        iProgress += 1
        oWrite.Close()

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = iProgress
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        ' The worker is started only when at least one INSERT was written, and it receives the
        ' line count as its argument.
        If bInsert = True Then
            bWorkerLimits.WorkerReportsProgress = True
            bWorkerLimits.RunWorkerAsync(iProgress)
        End If

        ' Waits on the UI thread, advancing the bar one step every iSleepTime milliseconds and
        ' pumping messages with DoEvents. If the worker was not started, the loop ends at once.
        Do While bWorkerLimits.IsBusy = True
            ProgressBar1.Increment(1)
            System.Threading.Thread.Sleep(iSleepTime)
            Application.DoEvents()
        Loop

        'delete submit file
        IO.File.Delete(sAppLocalTemp & "\ParamObjectLimit.sql")

        Cursor.Current = Cursors.Default

        ' The temporary script is deleted once the worker is no longer busy.
        myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")
        StatusStrip1.Refresh()

    End Sub

#End Region

    ''' <summary>
    ''' Fills dtAreaEPSG with each area and the EPSG and ESRI descriptions for its projection, using
    ''' left joins so areas without a match stay listed with empty fields. Areas are appended to
    ''' cbArea without clearing its existing items.
    ''' </summary>
    Private Sub ReadArea()
        Dim sSQLSt As String

        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            sSQLSt = "Select Area, epsg.EPSG As epsgE, epsg.Descript As epsgD, esri.EPSG As esriE, esri.Descript As esriD 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"

            Dim dasql = New MySqlDataAdapter(sSQLSt, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            dasql.Fill(dtAreaEPSG)

            For i = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists only the monitoring types for the area that are assigned to this form (FormWrite =
    ''' 'fInklinoEdit').
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)
        Dim sSQLSt As String
        Dim dt As New DataTable

        sSQLSt = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fInklinoEdit';"
        dt = New DataTable
        Dim dasql As New MySqlDataAdapter(sSQLSt, conn)
        dasql.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dasql.Fill(dt)

        ' The selection is cleared before the items so the combo never holds a selection outside
        ' the new list.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        ' An empty result shows a red status message. Any result resets the status to black.
        If dt.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fInklinoEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i As Integer = 0 To dt.Rows.Count - 1
                cbMonit.Items.Add(dt.Rows(i)("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        ' A single type is selected automatically and the combo is locked. With zero or several
        ' types the user chooses.
        If dt.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the author list for the selected area, leaving no author selected.
    ''' </summary>
    Private Sub ReadAuthor()
        If IsNothing(cbArea.SelectedItem) = False OrElse cbArea.SelectedItem <> "" Then
            Dim sArea As String = cbArea.SelectedItem.ToString

            Dim sSQLSt As String = "Select Author FROM Authors WHERE Area = @Area;"

            Dim dasql = New MySqlDataAdapter(sSQLSt, conn)
            dasql.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dtAuthor As New DataTable

            dtAuthor.Clear()

            dasql.Fill(dtAuthor)

            cbAuthor.Items.Clear()
            cbAuthor.SelectedItem = Nothing
            If dtAuthor.Rows.Count > 0 Then
                For l = 0 To dtAuthor.Rows.Count - 1
                    cbAuthor.Items.Add(dtAuthor.Rows(l).Item("Author"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the objects of the area and type in OrderObjects.Ord order. It fills the three object
    ''' combos and the checkbox list with the same short names, and clears both grids that showed
    ''' data for the previous selection.
    ''' </summary>
    Private Sub ReadObject(sArea As String, sType As String)
        Dim sSQLSt As String = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"

        Dim dasql = New MySqlDataAdapter(sSQLSt, conn)
        dasql.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dasql.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dtObjekty As New DataTable

        dtObjekty.Clear()

        dasql.Fill(dtObjekty)

        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()
        If dtObjekty.Rows.Count > 0 Then
            For l = 0 To dtObjekty.Rows.Count - 1
                cbObject.Items.Add(dtObjekty.Rows(l).Item("Short_name").ToString)
            Next
            ' Moving from -1 to 0 and back to -1 raises SelectedIndexChanged twice: once for the
            ' first object and once for no selection. The combo ends with nothing selected.
            cbObject.SelectedIndex = -1
            cbObject.SelectedIndex = 0
            cbObject.SelectedIndex = -1
        End If

        cbObjectNewData.SelectedItem = Nothing
        cbObjectNewData.Items.Clear()
        If dtObjekty.Rows.Count > 0 Then
            For l = 0 To dtObjekty.Rows.Count - 1
                cbObjectNewData.Items.Add(dtObjekty.Rows(l).Item("Short_name").ToString)
            Next
            cbObjectNewData.SelectedIndex = -1
            cbObjectNewData.SelectedIndex = 0
            cbObjectNewData.SelectedIndex = -1
        End If

        ' Unbinding dgvObject here keeps it from showing an object of the previous area or type.
        dgvObject.DataSource = Nothing
        cbObj2Del.SelectedItem = Nothing
        cbObj2Del.Items.Clear()
        If dtObjekty.Rows.Count > 0 Then
            For l = 0 To dtObjekty.Rows.Count - 1
                cbObj2Del.Items.Add(dtObjekty.Rows(l).Item("Short_name").ToString)
            Next
        End If
        dgvData2Del.DataSource = Nothing

        ' The image lists are empty. The list view is rebuilt from scratch with a single column
        ' and checkboxes for choosing several objects.
        Dim imgSmall As New ImageList()
        Dim imgLarge As New ImageList()

        lvObjekty.Clear()
        lvObjekty.View = View.Details
        lvObjekty.LabelEdit = False
        lvObjekty.AllowColumnReorder = True
        lvObjekty.CheckBoxes = True
        lvObjekty.FullRowSelect = True
        lvObjekty.GridLines = True
        lvObjekty.SmallImageList = imgSmall
        lvObjekty.LargeImageList = imgLarge
        lvObjekty.MultiSelect = True
        lvObjekty.Columns.Add(LocRM.GetString("myObject"), -1)
        If dtObjekty.Rows.Count > 0 Then
            For l = 0 To dtObjekty.Rows.Count - 1
                Dim itm As New ListViewItem(dtObjekty.Rows(l).Item("Short_name").ToString)
                lvObjekty.Items.AddRange(New ListViewItem() {itm})
            Next
        End If
        ' Sizes the single column to the longest object name.
        lvObjekty.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub

End Class
