' Handles the extensometric data form's buttons and combo boxes and fills its lists from MySQL.
' The new-data buttons share one path: a status message, a check that the grid has rows,
' VycistitDGV, CheckNewData, and for saving also UlozDataIntoDB, with the status label reporting
' each outcome. Deletion is chained through the combo boxes: ReadObject fills the object lists,
' picking an object calls ReadDates2Del, picking a date loads the matching rows into dgvData2Del,
' and the delete button removes those samples and reloads the dates. Queries use the shared
' connection conn and per-user views whose names end in UserName; ReadValueTypes reads the
' dtAreaEPSG table that ReadArea fills, so ReadArea has to run first.
Imports MySql.Data.MySqlClient
Imports VB = Microsoft.VisualBasic
Partial Public Class fExtenzoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the new-data grid. The data source is unbound before rows and columns are cleared,
    ''' because a DataGridView refuses to clear its rows while it is data-bound.
    ''' </summary>
    Private Sub btClearNewData_Click(sender As Object, e As EventArgs) Handles btClearNewData.Click
        VycistitDGV(dgvNewData)
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        dgvNewData.Refresh()

        ' Puts the status bar back to its idle text once the grid is empty.
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Validates the new data without writing anything. The status label shows one message when
    ''' CheckNewData fails and another when it succeeds.
    ''' </summary>
    Private Sub btCheckNewData_Click(sender As Object, e As EventArgs) Handles btCheckNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        ' Rows.Count includes the blank new row if the grid allows adding rows, so this test only
        ' catches a grid that has no rows at all.
        If (dgvNewData.Rows.Count = 0) Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        ' VycistitDGV is applied to the grid before CheckNewData reads it, in the same order as in
        ' btSaveNewData_Click.
        VycistitDGV(dgvNewData)
        If CheckNewData() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence")
            StatusStrip1.Refresh()
        End If
        ' Restores the normal cursor whichever way the check ended.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the same checks as btCheckNewData_Click and calls UlozDataIntoDB only after
    ''' CheckNewData returns True. The Boolean result of the save chooses the final status message.
    ''' </summary>
    Private Sub btSaveNewData_Click(sender As Object, e As EventArgs) Handles btSaveNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        If (dgvNewData.Rows.Count = 0) Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        VycistitDGV(dgvNewData)
        If CheckNewData() = False Then    'for lOIDs necessary to update list of OIDs
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
            StatusStrip1.Refresh()
            ' A False result leaves the status on the failure text. The grid is not cleared in
            ' either case.
            If UlozDataIntoDB() = False Then
                myStatusLabel.Text = LocRM.GetString("sMsg4_fExtenzoEdit")
            Else
                myStatusLabel.Text = LocRM.GetString("sMsg5_fExtenzoEdit")
            End If
            StatusStrip1.Refresh()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refills the date list for the newly chosen object. ReadObject sets this combo's selection to
    ''' Nothing, which can raise this event, and the guard then exits before any query runs.
    ''' </summary>
    Private Sub cbObj2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObj2Del.SelectedIndexChanged

        ' All three of area, monitoring type and object must be selected and non-empty.
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then Exit Sub

        ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)

    End Sub

    Private Sub cbDate2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate2Del.SelectedIndexChanged

        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then Exit Sub

        ' Parses the text that ReadDates2Del put in the list back into a DateTime and binds the
        ' rows returned for that exact timestamp to the grid.
        dgvData2Del.DataSource = ReadData2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem, DateTime.Parse(cbDate2Del.SelectedItem))

    End Sub

    ''' <summary>
    ''' Deletes every sample of the chosen object at the chosen timestamp, logs the deletion, and
    ''' then refreshes the date list.
    ''' </summary>
    Private Sub btDeleteData_Click(sender As Object, e As EventArgs) Handles btDeleteData.Click

        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then Exit Sub

        ' Only Yes goes ahead. No and Cancel both leave the data untouched.
        If MsgBox(LocRM.GetString("sLbl6_fInklinoEdit") & ": " & cbObj2Del.SelectedItem & " " & LocRM.GetString("sLbl7_fInklinoEdit") & ": " & cbDate2Del.SelectedItem & "?", MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fExtenzoEdit")) = MsgBoxResult.Yes Then
            ' Collects the sample IDs for this area, type, object and timestamp. GROUP BY gives
            ' each SID once, even when the view repeats it for several values.
            Dim sSQL As String = "SELECT SID FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @Type AND Object = @Object AND myDate = @Date GROUP BY SID;"
            Dim MyAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Object", CStr(cbObj2Del.SelectedItem))
            ' The date is turned back into the same text pattern that DATE_FORMAT produced in
            ' ReadDates2Del, so the comparison matches down to the second.
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Date", DateTime.Parse(cbDate2Del.SelectedItem).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim dtData As DataTable = New DataTable
            dtData.Clear()
            MyAdapter.Fill(dtData)
            ' When no SID is found, nothing is deleted or logged, but the date list is still
            ' reloaded below.
            If dtData.Rows.Count > 0 Then
                Dim strIN = "In ("
                For iRow As Integer = 0 To dtData.Rows.Count - 1
                    strIN += dtData.Rows(iRow)!SID & ", "
                Next
                ' Cuts off the trailing ", " and closes the list. For example, SIDs 5 and 8 give
                ' "In (5, 8)".
                strIN = VB.Left(strIN, Len(strIN) - 2) & ")"
                ' SampleTab rows are removed first and ValueTab rows second, both with the same
                ' SID list.
                sSQL = "DELETE FROM SampleTab WHERE SID " & strIN & ";"
                Dim myCommand As MySqlCommand = New MySqlCommand(sSQL, conn)
                ' The two deletes and the log insert run in one transaction. If one throws, the
                ' connection is closed without the commit and none of them is kept.
                Try
                ' The connection is opened by hand because the transaction needs it open. The
                ' adapter Fill calls elsewhere open and close a closed connection on their own.
                conn.Open()
                Dim myTrans As MySqlTransaction = conn.BeginTransaction()
                myCommand.Transaction = myTrans
                myCommand.ExecuteNonQuery()
                sSQL = "DELETE FROM ValueTab WHERE SID " & strIN & ";"
                myCommand = New MySqlCommand(sSQL, conn, myTrans)
                myCommand.ExecuteNonQuery()

                ' The log row records the user, the area, both affected tables and an "object,
                ' date" text that identifies the removed record.
                sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) " &
                            "VALUES ( @User, @Area, 'SampleTab,ValueTab', 'Extensometric data', @Record, @Date );"
                myCommand = New MySqlCommand(sSQL, conn, myTrans)
                myCommand.Parameters.AddWithValue("@User", UserName)
                myCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                myCommand.Parameters.AddWithValue("@Record", CStr(cbObj2Del.SelectedItem & ", " & cbDate2Del.SelectedItem))
                ' The log time comes from the local clock in the same text format as the other
                ' dates.
                myCommand.Parameters.AddWithValue("@Date", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                myCommand.ExecuteNonQuery()
                myTrans.Commit()
                Finally
                    If conn.State <> ConnectionState.Closed Then conn.Close()
                End Try
            End If

            ' Reloading the dates drops the deleted timestamp from the list and unbinds
            ' dgvData2Del.
            Call ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)
        End If

    End Sub

    ''' <summary>
    ''' Opens the warning form as a modal dialog. It is limited to the objects in lOIDs only when
    ''' chbWarnEditObjs is checked and lOIDs holds at least one ID. Otherwise it covers the whole
    ''' area and type.
    ''' </summary>
    Private Sub btViewWarn_Click(sender As Object, e As EventArgs) Handles btViewWarn.Click
        Dim WarnForm As fWarningExtenzo
        If chbWarnEditObjs.Checked = False Then
            WarnForm = New fWarningExtenzo(cbArea.SelectedItem, cbMonit.SelectedItem)
        Else
            'list can for unknown reason contain identical elements. We have to remove duplicities.
            If lOIDs Is Nothing OrElse lOIDs.Count = 0 Then
                WarnForm = New fWarningExtenzo(cbArea.SelectedItem, cbMonit.SelectedItem)
            Else
                WarnForm = New fWarningExtenzo(cbArea.SelectedItem, cbMonit.SelectedItem, lOIDs.Distinct.ToList)
            End If
        End If
        WarnForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checks the selections step by step and stops at the first one missing, then builds a list of
    ''' object IDs from the first row of dgvObject, asks for confirmation and hands the list to
    ''' DeleteObj.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        ElseIf IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        ElseIf dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        Dim ListaOID As New List(Of Integer)
        ' With exactly two columns there is one object, and its ID is taken from cell 1 of the
        ' first row without needing a selection.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            ListaOID.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each myCol As DataGridViewColumn In dgvObject.SelectedColumns
                ' Only numeric first-row values are kept, so a selected column whose first cell
                ' holds text is skipped.
                If IsNumeric(dgvObject.Rows(0).Cells(myCol.Index).Value) Then ListaOID.Add(dgvObject.Rows(0).Cells(myCol.Index).Value)
            Next
        End If
        ' For example, IDs 12 and 15 appear as "12, 15" in the confirmation message.
        Dim objs As String = String.Join(", ", ListaOID.ToArray)
        ' Any answer other than Yes cancels, including No and Cancel.
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & objs & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fExtenzoEdit")) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        DeleteObj(ListaOID)
    End Sub

    ''' <summary>
    ''' Loads each area together with its EPSG and ESRI projection details and its language into
    ''' dtAreaEPSG, and adds the area names to cbArea. The left joins keep areas that have no
    ''' matching projection row.
    ''' </summary>
    Private Sub ReadArea()

        If (Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "") Then

            Dim sSQL As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"
            Dim myAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)

            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            myAdapter.Fill(dtAreaEPSG)

            For iRow As Integer = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(iRow)!Area.ToString)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Lists only the monitoring types whose FormWrite is 'fExtenzoEdit' for the given area. The
    ''' selection is cleared before the items so no stale type stays selected.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)

        Dim sSQL As String
        Dim dtTypeMonit As DataTable = New DataTable
        sSQL = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fExtenzoEdit';"
        dtTypeMonit = New DataTable

        Dim MyAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        MyAdapter.Fill(dtTypeMonit)
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        ' When the area has no type, the status turns red. Otherwise it goes back to the black
        ' idle text.
        If dtTypeMonit.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fExtenzoEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For iRow As Integer = 0 To dtTypeMonit.Rows.Count - 1
                cbMonit.Items.Add(dtTypeMonit.Rows(iRow)!myType)
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        ' When there is exactly one type, it is selected automatically and the combo is locked.
        ' Any other count leaves the choice to the user.
        If dtTypeMonit.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the author list with the authors stored for the selected area.
    ''' </summary>
    Private Sub ReadAuthor()

        If (Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem <> "") Then
            Dim sSelArea As String = cbArea.SelectedItem.ToString

            Dim sSQL As String = "Select Author FROM Authors WHERE Area = @Area;"

            Dim MyAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Area", sSelArea)
            Dim dtAuthors As DataTable = New DataTable
            dtAuthors.Clear()
            MyAdapter.Fill(dtAuthors)
            cbAuthor.Items.Clear()
            cbAuthor.SelectedItem = Nothing
            If (dtAuthors.Rows.Count > 0) Then
                For iRow As Integer = 0 To dtAuthors.Rows.Count - 1
                    cbAuthor.Items.Add(dtAuthors.Rows(iRow)!Author)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the objects of an area and type, ordered by OrderObjects.Ord. The inner join leaves
    ''' out objects that have no order row. The same names fill both cbObject and cbObj2Del, and
    ''' both object grids are unbound.
    ''' </summary>
    Private Sub ReadObject(ByVal sArea As String, ByVal sType As String)

        Dim sSQL As String = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"

        Dim MyAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dtData As DataTable = New DataTable
        dtData.Clear()
        MyAdapter.Fill(dtData)

        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()

        If (dtData.Rows.Count > 0) Then
            For iRow As Integer = 0 To dtData.Rows.Count - 1
                cbObject.Items.Add(dtData.Rows(iRow)!Short_name.ToString)
            Next
        End If

        dgvObject.DataSource = Nothing

        ' Clearing this selection can raise cbObj2Del_SelectedIndexChanged, which exits because
        ' nothing is selected.
        cbObj2Del.SelectedItem = Nothing
        cbObj2Del.Items.Clear()
        If (dtData.Rows.Count > 0) Then
            For iRow As Integer = 0 To dtData.Rows.Count - 1
                cbObj2Del.Items.Add(dtData.Rows(iRow)!Short_name.ToString)
            Next
        End If

        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Lists the distinct timestamps stored for one object, oldest first, as text to the second.
    ''' btDeleteData_Click and cbDate2Del_SelectedIndexChanged parse this text back.
    ''' </summary>
    Private Sub ReadDates2Del(ByVal sArea As String, ByVal sType As String, ByVal sObject As String)

        Dim sSQL As String = "SELECT DATE_FORMAT(myDate,'%Y-%m-%d %H:%i:%s') AS myDate_str, myDate FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @Type AND Object = @Object GROUP BY myDate_str, myDate ORDER BY myDate ASC;"

        Dim MyAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Type", sType)
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        Dim dtData As DataTable = New DataTable
        dtData.Clear()
        MyAdapter.Fill(dtData)

        cbDate2Del.SelectedItem = Nothing
        ' DataSource must be Nothing before Items.Clear, because a ComboBox does not allow its
        ' Items to change while it is bound.
        cbDate2Del.DataSource = Nothing
        cbDate2Del.Items.Clear()
        If (dtData.Rows.Count > 0) Then
            For iRow As Integer = 0 To dtData.Rows.Count - 1
                cbDate2Del.Items.Add(dtData.Rows(iRow)!myDate_str.ToString)
            Next
        End If

        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Loads the displacement and Zero_flag parameters from the parameter table for LangName into
    ''' dtParameters.
    ''' </summary>
    Private Sub ReadParameters()

        Dim sSQL As String = "SELECT PID, Param_orig, Param_name, Uni_name, Unit_soil, Negative FROM Parameter_" & LangName & " WHERE Uni_name In('displacement', 'Zero_flag');"

        Dim MyAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        dtParameters = New DataTable
        dtParameters.Clear()
        MyAdapter.Fill(dtParameters)

        If dtParameters.Rows.Count < 1 Then
            MsgBox(LocRM.GetString("sMsg2_fExtenzoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            ' The form closes when no parameter row is found. Close does not stop this method,
            ' which still returns normally.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Finds the language of the selected area in dtAreaEPSG, loads the value types and
    ''' descriptions for that language into dgvValueTypes, and labels and styles both columns.
    ''' </summary>
    Private Sub ReadValueTypes()
        If (Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem <> "") Then
            ' Apostrophes are doubled so the area name stays one literal in the filter expression.
            ' For example, A'B becomes 'A''B'.
            Dim rowsACode As DataRow() = dtAreaEPSG.Select("Area = '" & CStr(cbArea.SelectedItem).Replace("'", "''") & "'")
            ' Takes the language from the first row that matches the area.
            Dim sLang As String = rowsACode(0)!Lang


            Dim sSQL As String = "SELECT ValueType, Description FROM ValueType WHERE LangName = @Lang ORDER BY ValueType ASC;"

            Dim MyAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Lang", sLang)
            dtValueType = New DataTable
            dtValueType.Clear()
            MyAdapter.Fill(dtValueType)
            dgvValueTypes.DataSource = dtValueType

            ' Column 0 is ValueType and column 1 is Description, in the order of the SELECT list.
            dgvValueTypes.Columns(0).HeaderText = LocRM.GetString("ValueType")
            dgvValueTypes.Columns(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
            dgvValueTypes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvValueTypes.Columns(1).HeaderText = LocRM.GetString("Description")
            dgvValueTypes.Columns(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Italic)
        End If
    End Sub

End Class
