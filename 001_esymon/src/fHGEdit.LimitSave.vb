' Validates and saves the limits of one parameter under a limit type, and fills the form's lists
' from MySQL. The save handler checks the inputs in a fixed order and stops at the first problem.
' It then writes a transaction of statements, one per line and each ending in "$$", to Limits.sql
' in sAppLocalTemp. For an edit, this is one DELETE followed by INSERTs; for a new type, only
' INSERTs. It starts bWorker3 with the statement count and pumps the UI until the worker is idle,
' then deletes the file. The remaining methods run parameterised or per-user queries and put the
' resulting names into combo boxes.
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.IO
Imports System.Threading.Thread
Imports System.Text.RegularExpressions
Imports ZedGraph
Imports System.Text

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "Limity"

    ''' <summary>
    ''' Every check returns before the file is opened, so a rejected save writes nothing. The order
    ''' matters: later steps index SelectedItems(0) and strip a trailing ", " from lists, which
    ''' relies on the count checks made here.
    ''' </summary>
    Private Sub btSaveLimits_Click(sender As Object, e As EventArgs) Handles btSaveLimits.Click
        ' Returns silently while an earlier save is still running, so two runs never write the
        ' same temp file at once.
        If bWorker3.IsBusy Then Exit Sub
        If rbCreateNewLimitType.Checked = True Then
            If tbNewLimitType.Text = "" Then
                MsgBox(LocRM.GetString("sMsg95_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Exit Sub
            Else
                ' Doubling single quotes keeps a name with an apostrophe valid inside the
                ' DataTable.Select literal. Any match among the loaded rows rejects the name, so a
                ' new type cannot merge into an existing one.
                Dim nts() As DataRow = dtLimitTypes.Select("Limit_type = '" & tbNewLimitType.Text.Replace("'", "''") & "'")
                If nts.Count > 0 Then
                    MsgBox(LocRM.GetString("sMsg97_fHGEdit") & vbCrLf & LocRM.GetString("sMsg106_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Exit Sub
                End If
            End If
        End If
        If rbEditExistingLimitType.Checked = True Then
            If IsNothing(cbLimitType.SelectedItem) = True Then
                MsgBox(LocRM.GetString("sMsg96_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Exit Sub
            End If
        End If
        If lvObjectsLimitType.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg28_fInklinoEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If

        If lvParamsLimitType.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg10_fBHinfo"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If

        ' For an edit, the save is refused if the loaded rows already hold this type for any
        ' checked object together with any selected parameter. Example: objects 5 and 7 with
        ' parameter 12 give the filter "... AND OID In (5, 7) AND PID In (12)".
        If rbEditExistingLimitType.Checked = True Then
            'zkontrolovat pro editaci zda zmíněné hodnoty neexistují
            Dim sObjList As String = "In ("
            For Each lvi As ListViewItem In lvObjectsLimitType.CheckedItems
                sObjList &= lvi.SubItems(0).Text & ", "
            Next
            ' Removes the trailing ", " left by the loop. The list is never empty here because the
            ' checked-object count was tested above.
            sObjList = Microsoft.VisualBasic.Left(sObjList, Len(sObjList) - 2) & ")"

            Dim sParamList As String = "In ("
            For Each lvi As ListViewItem In lvParamsLimitType.SelectedItems
                sParamList &= lvi.SubItems(0).Text & ", "
            Next
            ' Removes the trailing ", "; at least one parameter is selected, as tested above.
            sParamList = Microsoft.VisualBasic.Left(sParamList, Len(sParamList) - 2) & ")"

            Dim nts() As DataRow = dtLimitTypes.Select("Limit_type = '" & CStr(cbLimitType.SelectedItem).Replace("'", "''") & "' AND OID " & sObjList & " AND PID " & sParamList)
            If nts.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg100_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Exit Sub
            End If
        End If

        'Ověřit zda nejsou zadáná nečíselná data do mezí

        If tbMinimumLimit.Text <> "" Then
            ' Empty boxes are allowed and become SQL null later; only non-empty text that
            ' IsNumeric rejects stops the save. IsNumeric follows the current culture, so "1,5"
            ' can pass and has its comma converted when the statement is built.
            If IsNumeric(tbMinimumLimit.Text) = False Then
                MsgBox(LocRM.GetString("sMsg93_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Exit Sub
            End If
        End If

        If tbMaximumLimit.Text <> "" Then
            If IsNumeric(tbMaximumLimit.Text) = False Then
                MsgBox(LocRM.GetString("sMsg94_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Exit Sub
            End If
        End If

        ' Set only when the user confirms that an edited type should carry no limits. The DELETE
        ' then drops the type for the parameter on every object, and no INSERT follows.
        Dim bNullStaticLimit As Boolean = False
        If rbEditExistingLimitType.Checked = True Then
            ' With no bound limits table, the two text boxes give one min/max pair shared by all
            ' checked objects.
            If IsNothing(dgvLimits.DataSource) Then
                If tbMinimumLimit.Text = "" And tbMaximumLimit.Text = "" Then
                    If MsgBox(LocRM.GetString("sMsg98_fHGEdit"), vbYesNoCancel, LocRM.GetString("sLbl1_fHGEdit")) = vbYes Then
                        bNullStaticLimit = True
                    Else
                        Exit Sub
                    End If
                End If
            Else
                ' Counts empty min cells and empty max cells separately, and rejects any non-empty
                ' cell that is not numeric.
                Dim iCountNull3 As Integer = 0
                Dim iCountNull4 As Integer = 0
                For i = 0 To dgvLimits.Rows.Count - 1
                    If IsDBNull(dgvLimits.Rows(i).Cells(3).Value) = True OrElse IsNothing(dgvLimits.Rows(i).Cells(3).Value) = True Then
                        iCountNull3 += 1
                    Else
                        If IsNumeric(dgvLimits.Rows(i).Cells(3).Value) = False Then
                            MsgBox(LocRM.GetString("sMsg93_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Exit Sub
                        End If
                    End If
                    If IsDBNull(dgvLimits.Rows(i).Cells(4).Value) = True OrElse IsNothing(dgvLimits.Rows(i).Cells(4).Value) = True Then
                        iCountNull4 += 1
                    Else
                        If IsNumeric(dgvLimits.Rows(i).Cells(4).Value) = False Then
                            MsgBox(LocRM.GetString("sMsg94_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Exit Sub
                        End If
                    End If
                Next
                ' True only when the empty-min count, the empty-max count and the row count are
                ' all equal, that is, every row lacks both limits. Example: 3 rows with counts 3
                ' and 3 ask the question; counts 3 and 2 skip it. An empty grid gives 0, 0, 0 and
                ' also asks.
                If Array.TrueForAll(New Integer() {iCountNull3, iCountNull4, dgvLimits.Rows.Count}, Function(n) n = iCountNull3) = True Then
                    ' Only Yes continues; No and Cancel both abandon the save.
                    If MsgBox(LocRM.GetString("sMsg98_fHGEdit"), vbYesNoCancel, LocRM.GetString("sLbl1_fHGEdit")) = vbYes Then
                        bNullStaticLimit = True
                    Else
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' A new type must carry limits. The save stops if both boxes are empty, or if any row
            ' of the table has neither a min nor a max.
            If IsNothing(dgvLimits.DataSource) Then
                If tbMinimumLimit.Text = "" And tbMaximumLimit.Text = "" Then
                    MsgBox(LocRM.GetString("sMsg99_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Exit Sub
                End If
            Else
                For i = 0 To dgvLimits.Rows.Count - 1
                    Dim bMin As Boolean = False
                    Dim bMax As Boolean = False
                    If IsDBNull(dgvLimits.Rows(i).Cells(3).Value) = True OrElse IsNothing(dgvLimits.Rows(i).Cells(3).Value) = True Then
                        bMin = True
                    Else
                        If IsNumeric(dgvLimits.Rows(i).Cells(3).Value) = False Then
                            MsgBox(LocRM.GetString("sMsg93_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Exit Sub
                        End If
                    End If
                    If IsDBNull(dgvLimits.Rows(i).Cells(4).Value) = True OrElse IsNothing(dgvLimits.Rows(i).Cells(4).Value) = True Then
                        bMax = True
                    Else
                        If IsNumeric(dgvLimits.Rows(i).Cells(4).Value) = False Then
                            MsgBox(LocRM.GetString("sMsg94_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Exit Sub
                        End If
                    End If
                    If bMin = True And bMax = True Then
                        ' The button pressed is not read, so the save stops whichever answer is
                        ' given.
                        MsgBox(LocRM.GetString("sMsg99_fHGEdit"), vbYesNoCancel, LocRM.GetString("sLbl1_fHGEdit"))
                        Exit Sub
                    End If
                Next
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ' The append argument is False, so any earlier Limits.sql is overwritten rather than
        ' extended.
        Dim sw As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(sAppLocalTemp & "\Limits.sql", False)
        sw.WriteLine("START TRANSACTION$$")
        ' Starts at 1 for START TRANSACTION and grows by one per statement written. It becomes the
        ' progress bar maximum and the argument passed to bWorker3.
        Dim iInsertedBatch As Integer = 1
        ' Only the first selected parameter receives limits, even though the duplicate check above
        ' covered every selected parameter.
        Dim iPID As Integer = CInt(lvParamsLimitType.SelectedItems(0).SubItems(0).Text)
        Dim sBatchSql As Object
        Dim sLimitType As String
        If rbEditExistingLimitType.Checked = True Then
            sLimitType = cbLimitType.SelectedItem
            ' Column 0 of every loaded row with this type forms the LID list for the DELETE.
            ' Example: rows with 40 and 41 give "In (40, 41)".
            Dim nts() As DataRow = dtLimitTypes.Select("Limit_type = '" & sLimitType.Replace("'", "''") & "'")
            Dim sQueryList As String = "In ("
            For i = 0 To nts.Count - 1
                sQueryList &= nts(i).Item(0) & ", "
            Next
            sQueryList = Microsoft.VisualBasic.Left(sQueryList, Len(sQueryList) - 2) & ")"
            Dim sOidList As String = "In ("
            For Each lvi As ListViewItem In lvObjectsLimitType.CheckedItems
                sOidList &= lvi.SubItems(0).Text & ", "
            Next
            ' The objects of the limits table are rewritten from it, so their rows are deleted too.
            For i = 0 To dgvLimits.Rows.Count - 1
                sOidList &= CInt(dgvLimits.Rows(i).Cells(0).Value) & ", "
            Next
            ' Not empty, since at least one object is checked; table rows only add to it.
            sOidList = Microsoft.VisualBasic.Left(sOidList, Len(sOidList) - 2) & ")"
            ' Editing replaces limits rather than updating them. The rows of this limit type for
            ' the parameter and the checked objects or the objects of the limits table (all of
            ' them when the limit is deleted) go first, and then the new rows are inserted inside
            ' the same transaction.
            sBatchSql = "DELETE FROM ParamObjectLimit WHERE LID " & sQueryList & " AND PID = " & iPID & If(bNullStaticLimit, "", " AND OID " & sOidList) & "$$"
            iInsertedBatch += 1
            sw.WriteLine(sBatchSql)
        Else
            ' A new type has nothing to replace, so only INSERTs follow START TRANSACTION.
            sLimitType = tbNewLimitType.Text
        End If
        If bNullStaticLimit = False Then
            'Obje
            Dim sParamShortName As String = lvParamsLimitType.SelectedItems(0).SubItems(2).Text
            ' Writes one INSERT per checked object, all with the same min and max. Depth comes
            ' from the object's third list column and is null unless it is numeric.
            If IsNothing(dgvLimits.DataSource) Then
                For Each lvi As ListViewItem In lvObjectsLimitType.CheckedItems
                    Dim iOID As Integer = CInt(lvi.SubItems(0).Text)
                    Dim sObjectShortName As String = lvi.SubItems(1).Text
                    Dim dblParamDepth As String = "null"
                    If IsNumeric(lvi.SubItems(2).Text) = True Then
                        ' Commas become dots so the value reads as a number in SQL. "null" stays
                        ' unquoted so the column gets SQL NULL. Example: "2,5" is written as 2.5.
                        dblParamDepth = lvi.SubItems(2).Text.Replace(",", ".")
                    End If
                    Dim dblParamMin As String = "null"
                    If IsNumeric(tbMinimumLimit.Text) = True Then
                        dblParamMin = tbMinimumLimit.Text.Replace(",", ".")
                    End If
                    Dim dblParamMax As String = "null"
                    If IsNumeric(tbMaximumLimit.Text) = True Then
                        dblParamMax = tbMaximumLimit.Text.Replace(",", ".")
                    End If

                    ' Text values are escaped with MySqlHelper.EscapeString and quoted, while the
                    ' numbers go in as literals already checked above. Appending "" turns Nothing
                    ' into an empty string before escaping.
                    sBatchSql = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max) VALUES (" & iPID & ", '" & MySqlHelper.EscapeString(sParamShortName) & "', " & iOID & ", '" & MySqlHelper.EscapeString(sObjectShortName & "") & "', " & dblParamDepth & ", '" &
        MySqlHelper.EscapeString(CStr(cbArea.SelectedItem) & "") & "', '" & MySqlHelper.EscapeString(sLimitType & "") & "', " & dblParamMin & ", " & dblParamMax & ")$$"
                    iInsertedBatch += 1
                    sw.WriteLine(sBatchSql)
                Next
            Else
                'Obje s jednotlivými mezemi
                For i = 0 To dgvLimits.Rows.Count - 1
                    ' Rows with neither limit are skipped. In an edit, their objects were still in
                    ' the DELETE list, so their old limits of this type are removed without
                    ' replacement.
                    If IsNumeric(dgvLimits.Rows(i).Cells(3).Value) = True Or IsNumeric(dgvLimits.Rows(i).Cells(4).Value) = True Then
                        Dim iOID As Integer = CInt(dgvLimits.Rows(i).Cells(0).Value)
                        Dim sObjectShortName As String = dgvLimits.Rows(i).Cells(1).Value
                        Dim dblParamDepth As String = "null"
                        If IsNumeric(dgvLimits.Rows(i).Cells(2).Value) = True Then
                            dblParamDepth = dgvLimits.Rows(i).Cells(2).Value.ToString.Replace(",", ".")
                        End If
                        Dim dblParamMin As String = "null"
                        If IsNumeric(dgvLimits.Rows(i).Cells(3).Value) = True Then
                            dblParamMin = dgvLimits.Rows(i).Cells(3).Value.ToString.Replace(",", ".")
                        End If
                        Dim dblParamMax As String = "null"
                        If IsNumeric(dgvLimits.Rows(i).Cells(4).Value) = True Then
                            dblParamMax = dgvLimits.Rows(i).Cells(4).Value.ToString.Replace(",", ".")
                        End If

                        sBatchSql = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max) VALUES (" & iPID & ", '" & MySqlHelper.EscapeString(sParamShortName) & "', " & iOID & ", '" & MySqlHelper.EscapeString(sObjectShortName & "") & "', " & dblParamDepth & ", '" &
        MySqlHelper.EscapeString(CStr(cbArea.SelectedItem) & "") & "', '" & MySqlHelper.EscapeString(sLimitType & "") & "', " & dblParamMin & ", " & dblParamMax & ")$$"
                        iInsertedBatch += 1
                        sw.WriteLine(sBatchSql)
                    End If
                Next
            End If
        End If
        ' Closes the transaction opened at the top, so the DELETE and INSERTs form one unit; it is
        ' counted like the other statements.
        sw.WriteLine("COMMIT$$")
        iInsertedBatch += 1
        sw.Close()

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = iInsertedBatch
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        bWorker3.WorkerReportsProgress = True
        ' Passes the statement count to the worker. The loop then moves the bar one step per
        ' iSleepTime interval while the worker is busy, independent of real progress; Increment
        ' stops at the maximum. DoEvents keeps the form responsive, and the IsBusy test at the top
        ' of this handler ignores repeated clicks in the meantime.
        bWorker3.RunWorkerAsync(iInsertedBatch)
        While bWorker3.IsBusy
            ProgressBar1.Increment(1)
            Sleep(iSleepTime)
            Application.DoEvents()
        End While

        ' The file is removed only after the worker is no longer busy. ReadLimitTypes is then
        ' called with the current area.
        System.IO.File.Delete(sAppLocalTemp & "\Limits.sql")
        ReadLimitTypes(cbArea.SelectedItem)
    End Sub
#End Region


#Region "Čtení polí z tabulek"
    ''' <summary>
    ''' Loads the areas from the view named after UserName, joined to epsg and esri on the
    ''' projection code, into the form field dtAreaEPSG, and appends each area name to cbArea. With
    ''' no selection, the second test compares Nothing with "", which Visual Basic treats as equal,
    ''' so the query runs in that case as well.
    ''' </summary>
    Private Sub ReadArea()
        If IsNothing(cbArea.SelectedItem) = False OrElse cbArea.SelectedItem = "" Then
            ' UserName is concatenated into the view name because identifiers cannot be bound as
            ' parameters. GROUP BY collapses repeated combinations of area and projection.
            Dim sSql As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"
            Dim da As New MySqlDataAdapter(sSql, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)
            For i = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lists monitoring types for the area from the per-user view, limited to rows whose FormWrite
    ''' is 'fHGEdit'. The area is passed as a bound parameter.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)
        Dim sSql As String

        sSql = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @area AND FormWrite = 'fHGEdit';"

        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter(sSql, conn)
        da.SelectCommand.Parameters.AddWithValue("@area", sArea)
        da.Fill(dt)


        ' The selection is cleared before the items, so no earlier choice survives the reload.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()

        ' An empty result leaves the box empty and shows a red status message; otherwise the
        ' status returns to the ready text in black.
        If dt.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fHGEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i = 0 To dt.Rows.Count - 1
                cbMonit.Items.Add(dt.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If
        ' With exactly one type, it is selected and the box is locked; with zero or several types,
        ' the user must choose.
        If dt.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub

    Private Sub ReadAuthor()
        ' Runs only when an area is selected. With no selection, Nothing = "" is True in Visual
        ' Basic, so both tests fail.
        If IsNothing(cbArea.SelectedItem) = False OrElse Not cbArea.SelectedItem = "" Then
            Dim sAreaItem As String = cbArea.SelectedItem.ToString
            Dim sSql As String = ("Select Author FROM Authors WHERE Area = @area;")
            Dim da As New MySqlDataAdapter(sSql, conn)
            da.SelectCommand.Parameters.AddWithValue("@area", sAreaItem)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)
            ' Authors are replaced rather than appended, so switching areas leaves only the new
            ' area's names.
            cbAuthor.Items.Clear()
            cbAuthor.SelectedItem = Nothing
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    cbAuthor.Items.Add(dt.Rows(i).Item("Author"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the objects of one area and type, ordered by Ord. The inner join leaves out any object
    ''' without an OrderObjects row. The same short names fill seven selection lists, each cleared
    ''' first, so every tab offers the same objects in the same order.
    ''' </summary>
    Private Sub ReadObject(ByVal sArea As String, ByVal sType As String)
        Dim sSql As String = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @area AND Objects_pnts.Type = @type ORDER BY Ord;"
        Dim da As New MySqlDataAdapter(sSql, conn)
        da.SelectCommand.Parameters.AddWithValue("@area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@type", sType)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObject.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If
        cbObjectNewData.SelectedItem = Nothing
        cbObjectNewData.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObjectNewData.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If
        ' Unbinding the grid stops it from showing data of an object from the earlier area or
        ' type.
        dgvObject.DataSource = Nothing

        cbObj2EditDel.SelectedItem = Nothing
        cbObj2EditDel.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObj2EditDel.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If
        ' Unbound for the same reason, so the edit and delete grid starts empty until an object is
        ' chosen again.
        dgvData2EditDel.DataSource = Nothing

        cbObjectDatalogger.SelectedItem = Nothing
        cbObjectDatalogger.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObjectDatalogger.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If

        cbObjectFiedler.SelectedItem = Nothing
        cbObjectFiedler.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObjectFiedler.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If

        cbObjectSommer.SelectedItem = Nothing
        cbObjectSommer.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObjectSommer.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If

        cbObjectDataloggerData.SelectedItem = Nothing
        cbObjectDataloggerData.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObjectDataloggerData.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If

        chlbObjektyOffline.SelectedItem = Nothing
        chlbObjektyOffline.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                chlbObjektyOffline.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If
    End Sub
#End Region


End Class
