' The partial form checks and saves survey rows typed into dgvNewData, deletes stored survey
' samples for a chosen area, monitoring type, object and date, shows an object's stored point
' parameters turned sideways, and deletes selected points. The check and save buttons run the same
' chain of Boolean checks, and the first False stops it with status sMsg39. The first-date check
' leaves its outcome in bFixPocatecniDatum and bKontrolaPocatecniDatumProbehla, which the save
' button reads. Every successful save or delete finishes by calling ReadLimits with bUploadLimits
' set to True.
Imports MySql.Data.MySqlClient

Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the full check chain without writing anything. Each step returns a Boolean, and the
    ''' nested Else blocks make sure a later step runs only after every earlier one passed. Any
    ''' failure restores the cursor and sets status sMsg39, and full success sets sMsg44.
    ''' </summary>
    Private Sub btCheckNewData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCheckNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        Dim bCheckOK As Boolean
        ' EndEdit commits the cell still being edited, so the checks see the value the user typed
        ' last.
        dgvNewData.EndEdit()

        ''kontrola zda jsou vyplneny vsechny potrebne udaje
        bCheckOK = KontrolaNewPointData()

        ''kontrola data NULL = "" takze tam porovnavam ""
        If bCheckOK = False Then
        Else
            ' With an empty grid only a warning is shown; the wait cursor has not been set yet, so
            ' there is nothing to restore.
            If dgvNewData.Rows.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg17_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Else
                Cursor.Current = Cursors.WaitCursor
                ' VycistitDGV runs before any check reads the grid, so every later check sees the
                ' grid as VycistitDGV left it.
                VycistitDGV(dgvNewData)

                bCheckOK = KontrolaDGV(dgvNewData)

                If bCheckOK = False Then
                    Cursor.Current = Cursors.Default
                    myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                Else
                    bCheckOK = KontrolaObjektDatumuCas(dgvNewData)
                    If bCheckOK = False Then
                        Cursor.Current = Cursors.Default
                        myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                    Else


                        ''kotrola zda casy a objekty nejsou v duplikatni kombinaci
                        bCheckOK = KontrolaMultiObjektDateTime(dgvNewData)
                        If bCheckOK = False Then
                            Cursor.Current = Cursors.Default
                            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")

                        Else
                            ''Oznacuji default hodnotu promenne urcujici zda ma nebo nema probihat kontrola poradove cistoty datumu (pouziva o pri kontrola new point data)
                            bFixPocatecniDatum = False
                            ' Both first-date flags are reset on every check run, so a later save
                            ' uses only the answer given in this run.
                            bKontrolaPocatecniDatumProbehla = False

                            ''-----Provadi sa kontrola poradove cistoty-----------------------------------------------------
                            If chbFirstDate.Checked = True Then
                                Dim dtCheck As DataTable
                                ' The returned table's TableName picks the branch, "Can_FIX" or
                                ' "NO_FIX". With zero rows, or with any other name, neither branch
                                ' runs and checking goes on. The first argument is True here and
                                ' False in the check made after saving.
                                dtCheck = KontrolaPocatecnihoData(True, dgvNewData)
                                bKontrolaPocatecniDatumProbehla = True

                                ' For "Can_FIX", Yes changes the grid through FixPocatecniData
                                ' straight away. No or Cancel aborts the rest of the check.
                                If dtCheck.Rows.Count > 0 And dtCheck.TableName = "Can_FIX" Then
                                    If MsgBox(LocRM.GetString("sMsg48_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then
                                        FixPocatecniData(dtCheck, dgvNewData)

                                    Else
                                        Cursor.Current = Cursors.Default
                                        myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                                        Exit Sub
                                    End If


                                ElseIf dtCheck.Rows.Count > 0 And dtCheck.TableName = "NO_FIX" Then
                                    ' For "NO_FIX", Yes only sets bFixPocatecniDatum so the date
                                    ' check runs again after a save. No and Cancel both let
                                    ' checking continue without it.
                                    If MsgBox(LocRM.GetString("sMsg51_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then
                                        bFixPocatecniDatum = True
                                    End If
                                End If


                            End If
                            '------------------------------------------------------------------------------------------------

                            bCheckOK = KontrolaObjektVsDB(dgvNewData)


                            ' This branch leaves with Exit Sub instead of a nested Else, but the
                            ' effect is the same: no further checks run.
                            If bCheckOK = False Then
                                Cursor.Current = Cursors.Default
                                myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                                Exit Sub
                            Else
                                Dim idxMaxPos As Integer
                                idxMaxPos = KontrolaObjektDatumParamVsDB(dgvNewData)
                                If idxMaxPos = -1 Then
                                ElseIf idxMaxPos = 0 Then
                                ElseIf idxMaxPos > 0 Then
                                End If


                                ''kontroluji nove data
                                bCheckOK = KontrolaHodnot("kontrola", dgvNewData)
                                ' The first argument is "kontrola" here and "import" in the save
                                ' handler, so KontrolaHodnot is told which of the two handlers
                                ' called it.
                                If bCheckOK = False Then
                                    Cursor.Current = Cursors.Default
                                    myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                                Else
                                    Cursor.Current = Cursors.Default
                                    myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence")
                                End If


                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the check chain of btCheckNewData_Click and, if it passes, writes the grid with
    ''' UlozDataIntoDB, records the edited area and monitoring type, optionally repeats the
    ''' first-date check, and reloads limits.
    ''' </summary>
    Private Sub btSaveNewData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSaveNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        Dim bCheckOK As Boolean
        dgvNewData.EndEdit()

        ''kontrola zda jsou vyplneny vsechny potrebne udaje
        bCheckOK = KontrolaNewPointData()

        If bCheckOK = False Then
        Else

            ' An empty grid only gives a warning, and nothing is saved.
            If dgvNewData.Rows.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg17_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Else
                Cursor.Current = Cursors.WaitCursor


                ''Kontrola data NULL = ""
                VycistitDGV(dgvNewData)

                ''kontroluji pouze zda datagridview NENI PRAZDNY ! - zda se proleze dál do další procedury
                bCheckOK = KontrolaDGV(dgvNewData)
                If bCheckOK = False Then
                    Cursor.Current = Cursors.Default
                    myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                Else
                    bCheckOK = KontrolaObjektDatumuCas(dgvNewData)
                    If bCheckOK = False Then
                        Cursor.Current = Cursors.Default
                        myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                    Else

                        ''kotrola zda casy a objekty nejsou v duplikatni kombinaci
                        bCheckOK = KontrolaMultiObjektDateTime(dgvNewData)
                        If bCheckOK = False Then
                            Cursor.Current = Cursors.Default
                            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                        Else

                            '-----Provadi sa kontrola pokud checbox je zakliknuty---------------------------------------------
                            If chbFirstDate.Checked = True AndAlso bKontrolaPocatecniDatumProbehla = False Then
                                Dim dtCheck As DataTable
                                dtCheck = KontrolaPocatecnihoData(True, dgvNewData)
                                bKontrolaPocatecniDatumProbehla = True
                                ' The check is made fresh here, so the earlier fix decision is
                                ' cleared before this run's answer can set it.
                                bFixPocatecniDatum = False

                                If dtCheck.Rows.Count > 0 And dtCheck.TableName = "Can_FIX" Then
                                    If MsgBox(LocRM.GetString("sMsg48_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then
                                        FixPocatecniData(dtCheck, dgvNewData)
                                    Else
                                        Cursor.Current = Cursors.Default
                                        myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                                        Exit Sub
                                    End If


                                ElseIf dtCheck.Rows.Count > 0 And dtCheck.TableName = "NO_FIX" Then
                                    If MsgBox(LocRM.GetString("sMsg51_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then
                                        bFixPocatecniDatum = True
                                    End If
                                End If


                            End If
                            ''-----------------------------------------------------------------------------------------------

                            bCheckOK = KontrolaObjektVsDB(dgvNewData)
                            ' A failure here leaves the save without writing anything; status and
                            ' cursor are reset in the same way as at the other failure points.
                            If bCheckOK = False Then
                                myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                                Cursor.Current = Cursors.Default
                            Else
                                Dim idxMaxPos As Integer
                                idxMaxPos = KontrolaObjektDatumParamVsDB(dgvNewData)

                                If idxMaxPos = -1 Then
                                ElseIf idxMaxPos = 0 Then
                                ElseIf idxMaxPos > 0 Then
                                End If

                                ' "import" tells KontrolaHodnot that this is the saving path, as
                                ' opposed to "kontrola" in the check handler.
                                bCheckOK = KontrolaHodnot("import", dgvNewData)
                                If bCheckOK = False Then
                                    Cursor.Current = Cursors.Default
                                    myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                                Else
                                    ' The status text is refreshed before the database write so it
                                    ' is visible while UlozDataIntoDB runs.
                                    myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
                                    StatusStrip1.Refresh()


                                    ' If UlozDataIntoDB returns False, the rest is skipped:
                                    ' nothing is added to sAreasEdited and limits are not
                                    ' reloaded.
                                    bCheckOK = UlozDataIntoDB(dgvNewData)
                                    If bCheckOK = False Then
                                        Cursor.Current = Cursors.Default
                                        myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                                    Else
                                        ''zapamatovat oblast a monitoring ktery se zmenil - kvuli zobrazeni v grafu
                                        Dim sNacteno As New List(Of String)
                                        ' The selected area and monitoring type go in as a
                                        ' two-item list appended to sAreasEdited. A pair is added
                                        ' on every successful save, so the same pair can appear
                                        ' more than once.
                                        sNacteno.Add(cbArea.SelectedItem)
                                        sNacteno.Add(cbMonit.SelectedItem)
                                        sAreasEdited.Add(sNacteno)

                                        ''provadi se kontrola poradove cistoty datumu podle parameteru bFixPocatecniDatum
                                        If bFixPocatecniDatum = True Then
                                            Dim dtCheck As DataTable
                                            dtCheck = KontrolaPocatecnihoData(False, dgvNewData)

                                            If dtCheck.Rows.Count > 0 And dtCheck.TableName = "Can_FIX" Then
                                                FixPocatecniData(dtCheck, dgvNewData)
                                                myStatusLabel.Text = LocRM.GetString("sMsg52_fConvergence")
                                                StatusStrip1.Refresh()

                                            ElseIf dtCheck.Rows.Count > 0 And dtCheck.TableName = "NO_FIX" Then
                                                MsgBox(LocRM.GetString("sMsg53_fConvergence"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fSurveyEdit"))
                                            End If
                                        End If


                                        ' ReadLimits runs while bUploadLimits is True, and the
                                        ' flag is cleared right after it. The two delete handlers
                                        ' below use the same pattern.
                                        bUploadLimits = True

                                        ReadLimits()

                                        bUploadLimits = False

                                        ' On the success path the cursor is restored here, and the
                                        ' status keeps the sMsg40 text set before the write.
                                        Cursor.Current = Cursors.Default
                                    End If
                                End If
                            End If


                        End If

                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Refills the date list for deletion only when area, monitoring type and object are all chosen
    ''' and not empty. Any other case leaves the list as it is.
    ''' </summary>
    Private Sub cbObj2Del_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbObj2Del.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Or cbArea.SelectedItem = "" Then
        ElseIf IsNothing(cbMonit.SelectedItem) = True Or cbMonit.SelectedItem = "" Then
        ElseIf IsNothing(cbObj2Del.SelectedItem) Then
        ElseIf cbObj2Del.SelectedItem = "" Then
        Else
            ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)
        End If

    End Sub

    ''' <summary>
    ''' Binds dgvData2Del to the rows for the chosen object and date. The date text is read with
    ''' DateTime.Parse under the current culture, so text that cannot be parsed throws here.
    ''' </summary>
    Private Sub cbDate2Del_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDate2Del.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Or cbArea.SelectedItem = "" Then
        ElseIf IsNothing(cbMonit.SelectedItem) = True Or cbMonit.SelectedItem = "" Then
        ElseIf IsNothing(cbDate2Del.SelectedItem) = True Or cbDate2Del.SelectedItem = "" Then
        ElseIf IsNothing(cbObj2Del.SelectedItem) Then
        ElseIf cbObj2Del.SelectedItem = "" Then
        Else
            dgvData2Del.DataSource = ReadData2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem, DateTime.Parse(cbDate2Del.SelectedItem))
        End If

    End Sub

    ''' <summary>
    ''' Deletes every stored sample of one object at one date, together with their values, after a
    ''' Yes confirmation. It then refreshes the date list and limits. Any missing or empty selection
    ''' makes it do nothing.
    ''' </summary>
    Private Sub btDeleteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDeleteData.Click


        If IsNothing(cbArea.SelectedItem) Then
        ElseIf cbArea.SelectedItem = "" Then
        ElseIf IsNothing(cbMonit.SelectedItem) = True Then
        ElseIf cbMonit.SelectedItem = "" Then
        ElseIf IsNothing(cbDate2Del.SelectedItem) = True Then
        ElseIf cbDate2Del.SelectedItem = "" Then
        ElseIf IsNothing(cbObj2Del.SelectedItem) Then
        ElseIf cbObj2Del.SelectedItem = "" Then
        Else

            ' Only Yes continues; No and Cancel both leave the data untouched.
            If MsgBox(LocRM.GetString("sLbl6_fInklinoEdit") & ": " & cbObj2Del.SelectedItem & " " & LocRM.GetString("sLbl7_fInklinoEdit") & ": " & cbDate2Del.SelectedItem & "?", MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then

                ''nahrada za SID ziskam vsechny stejne zaznamy vcetne posledniho vzorku
                ''pote s pouzitim v IN() tabulky ValueTab a posledni bez GROUP BY vsechny hodnoty
                Dim sSQLcommand As String = "SELECT SID FROM vSampleValue_" & UserName &
                                            " WHERE Area = @Area AND " &
                                            "myType = @myType AND " &
                                            "Object = @Object AND " &
                                            "myDate = @myDate GROUP BY SID;"
                ' The view name is built from UserName, while area, type, object and date are
                ' passed as parameters. GROUP BY SID returns each sample id once, even when the
                ' view has several value rows per sample.
                Dim mySampleDataAdapter As New MySqlDataAdapter(sSQLcommand, conn)
                mySampleDataAdapter.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                mySampleDataAdapter.SelectCommand.Parameters.AddWithValue("@myType", CStr(cbMonit.SelectedItem))
                mySampleDataAdapter.SelectCommand.Parameters.AddWithValue("@Object", CStr(cbObj2Del.SelectedItem))
                ' The date is sent as yyyy-MM-dd HH:mm:ss text, so the value matched in the view
                ' does not depend on the culture used to show the combo item.
                mySampleDataAdapter.SelectCommand.Parameters.AddWithValue("@myDate", DateTime.Parse(cbDate2Del.SelectedItem).ToString("yyyy-MM-dd HH:mm:ss"))
                Dim myDataTable As New DataTable
                myDataTable.Clear()
                mySampleDataAdapter.Fill(myDataTable)

                ' When no SID matches, nothing is deleted, but the date list and limits below are
                ' still refreshed.
                If myDataTable.Rows.Count > 0 Then
                    Dim strSQLCheck As String = "In ("
                    ' Builds the IN list by concatenating the ids directly. For SIDs 12 and 15
                    ' this gives "In (12, 15, ", Left removes the last ", ", and the final ")"
                    ' gives "In (12, 15)". There is always at least one id here because of the row
                    ' count check above.
                    For i = 0 To myDataTable.Rows.Count - 1
                        strSQLCheck = strSQLCheck + (myDataTable.Rows(i)("SID") & ", ")
                    Next
                    strSQLCheck = Microsoft.VisualBasic.Left(strSQLCheck, Len(strSQLCheck) - 2)
                    strSQLCheck = strSQLCheck + ")"

                    ' The connection is opened once, and the two deletes and the log insert run
                    ' in one transaction, in this order, and are committed together.
                    sSQLcommand = "DELETE FROM SampleTab WHERE SID " + strSQLCheck + ";"
                    Dim myCmd As MySqlCommand = New MySqlCommand(sSQLcommand, conn)
                    conn.Open()
                    Dim myTrans As MySqlTransaction = Nothing
                    Try
                        myTrans = conn.BeginTransaction()
                        myCmd.Transaction = myTrans
                        ' Rows are removed from SampleTab first and from ValueTab second, both
                        ' through the same SID list.
                        myCmd.ExecuteNonQuery()

                        sSQLcommand = "DELETE FROM ValueTab WHERE SID " + strSQLCheck + ";"
                        myCmd = New MySqlCommand(sSQLcommand, conn, myTrans)
                        myCmd.ExecuteNonQuery()

                        ' The log row stores fixed text for the table and column fields. Record
                        ' joins the object and the date text shown in the combo, separated by a
                        ' comma.
                        sSQLcommand = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate " &
                                    " ) VALUES ( " &
                                    "@myUser, " &
                                    "@Area, " &
                                    "'" & "SampleTab,ValueTab" & "', " &
                                    "'" & "Survey data" & "', " &
                                    "@Record, " &
                                    "@myDate" &
                                    " );"
                        myCmd = New MySqlCommand(sSQLcommand, conn, myTrans)
                        myCmd.Parameters.AddWithValue("@myUser", UserName)
                        myCmd.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                        myCmd.Parameters.AddWithValue("@Record", CStr(cbObj2Del.SelectedItem & ", " & cbDate2Del.SelectedItem))
                        ' The log time is the local clock, formatted in the same text form as the
                        ' sample date.
                        myCmd.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                        myCmd.ExecuteNonQuery()
                        myTrans.Commit()
                    Catch
                        ' Rollback is attempted only if BeginTransaction had returned a
                        ' transaction. The exception is rethrown, so the refresh below does not
                        ' run after a failure, and Finally closes the connection in both cases.
                        If myTrans IsNot Nothing Then myTrans.Rollback()
                        Throw
                    Finally
                        conn.Close()
                    End Try
                End If

                ' Reloading the dates for the same object removes the date that was just deleted
                ' from the list.
                ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)

                bUploadLimits = True

                ReadLimits()

                bUploadLimits = False


            End If
        End If


    End Sub

    ''' <summary>
    ''' Turns the Objects_pnts rows of the chosen object sideways: each database column becomes a
    ''' grid row, and each database row becomes a column named Value_1 to Value_n. For example, two
    ''' stored points with five columns give a table with columns Item, Value_1 and Value_2, and
    ''' five rows.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbObject.SelectedIndexChanged
        If IsNothing(cbObject.SelectedItem) Then Return

        Dim sArea, sObject As String
        sArea = cbArea.SelectedItem.ToString
        sObject = cbObject.SelectedItem.ToString

        ''transpoze kvuli kontrole nesouladu delek parametru v DB a DGV
        Dim sSQL = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@Short_name;"
        Dim myDataAdapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Short_name", sObject)
        Dim myDataTable As DataTable
        myDataTable = New DataTable
        myDataTable.Clear()
        myDataAdapter.Fill(myDataTable)
        Dim newColumn As DataColumn
        Dim newRow As DataRow

        Dim dtTable As DataTable = New DataTable
        newColumn = New DataColumn()
        newColumn.ColumnName = "Item"
        newColumn.DataType = Type.GetType("System.String")
        dtTable.Columns.Add(newColumn)

        Dim i As Integer = 0

        ' This loop uses the rows only to count them, adding one string column per stored point.
        For Each row As DataRow In myDataTable.Rows
            i += 1
            newColumn = New DataColumn()
            newColumn.ColumnName = "Value_" & i
            newColumn.DataType = Type.GetType("System.String")
            dtTable.Columns.Add(newColumn)
        Next

        For l = 0 To myDataTable.Columns.Count - 1
            newRow = dtTable.NewRow()
            newRow("Item") = myDataTable.Columns(l).ColumnName
            For k = 0 To myDataTable.Rows.Count - 1
                ' In VB, & binds more loosely than +, so the name is "Value_" followed by k+1. Row
                ' k therefore fills column Value_(k+1) with that row's value in database column l.
                newRow("Value_" & k + 1) = myDataTable.Rows(k).Item(l)
            Next
            dtTable.Rows.Add(newRow)
        Next

        ' ColumnHeaderSelect cannot be set while any column keeps automatic sorting. For that
        ' reason the grid is first bound in RowHeaderSelect mode, every column is made
        ' NotSortable, and only then is the mode switched.
        dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        dgvObject.DataSource = dtTable
        For Each col As DataGridViewColumn In dgvObject.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ''Pridam headercell tohoto DGV, do kterého naplním názvy parametrů
        '' hlavička radku
        For Each dgvRow As DataGridViewRow In dgvObject.Rows
            ' Each row header takes the database column name from the Item cell. That lets column
            ' 0 be hidden below while the grid still shows which parameter each row holds.
            dgvRow.HeaderCell.Value = dgvRow.Cells(0).Value
        Next

        '' sirka radku hlavicek
        dgvObject.RowHeadersWidthSizeMode = _
            DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

        dgvObject.Columns.Item(0).Visible = False
        dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
    End Sub

    ''event popisuje prave tlacitko mysi v DGV
    Private Sub dgvObject_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvObject.MouseDown
        ' A right click on any column header except the first assigns ContextMenuStrip1 to the
        ' grid. This handler never removes it once it has been assigned.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim dgvhti As DataGridView.HitTestInfo = dgvObject.HitTest(e.X, e.Y)
            If dgvhti.Type = DataGridViewHitTestType.ColumnHeader Then
                ''Nedovolim vymazat prvni sloupec
                If dgvhti.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = ContextMenuStrip1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the button and the context menu item. It collects the ids of the chosen points
    ''' from the first grid row, asks for confirmation, and passes them to DeleteObj before
    ''' reloading limits.
    ''' </summary>
    Private Sub btDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelete.Click, tsmiDelete.Click

        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
        Else
            If IsNothing(cbMonit.SelectedItem) = True Then
                MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Else
                If IsNothing(cbObject.SelectedItem) Then
                    MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
                    myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                    Me.Refresh()
                Else
                    ' GetColumnCount with None counts every column, the hidden Item column
                    ' included. So 2 means exactly one point column, and with more than 2 columns
                    ' at least one column must be selected.
                    If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                        MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
                        myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                        Me.Refresh()
                    Else

                        ''Kontroluji jestli je to datagrid s jednim punktem
                        Dim ObjAfterChange As List(Of Integer)

                        ObjAfterChange = New List(Of Integer)

                        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
                            ' With a single point, its id is taken from row 0, which holds the
                            ' first database column, without checking whether it is numeric; the
                            ' value is converted to Integer when added to the list.
                            ObjAfterChange.Add(dgvObject.Rows(0).Cells(1).Value)
                        Else

                            For Each col As DataGridViewColumn In dgvObject.SelectedColumns
                                ' With several points, only selected columns whose row-0 value is
                                ' numeric are kept, so a selected column without a numeric id is
                                ' skipped silently.
                                If IsNumeric(dgvObject.Rows(0).Cells(col.Index).Value) Then
                                    ObjAfterChange.Add(dgvObject.Rows(0).Cells(col.Index).Value)
                                End If
                            Next
                        End If

                        Dim sMyObjAfterChange As String
                        ' For example, ids 7 and 9 become "7, 9" in the confirmation text.
                        sMyObjAfterChange = String.Join(", ", ObjAfterChange.ToArray())

                        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sMyObjAfterChange & "." & vbNewLine & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then
                            ' DeleteObj gets the integer ids, and limits are reloaded afterwards
                            ' using the same bUploadLimits pattern as the save and data delete
                            ' handlers.
                            DeleteObj(ObjAfterChange)

                            bUploadLimits = True

                            ReadLimits()
                            bUploadLimits = False

                        End If
                    End If

                End If
            End If
        End If

    End Sub

End Class
