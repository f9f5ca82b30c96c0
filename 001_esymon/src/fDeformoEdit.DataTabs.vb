' Event handlers for a form with several grid tabs: a datalog tab where depth values are cleaned
' and then saved, a tab where new data is pasted, checked and saved, a tab that deletes stored
' samples by area, type, object and date, and menus that delete object columns or grid rows. Each
' database write opens the shared conn, wraps its statements in START TRANSACTION and COMMIT, and
' closes it again, while reads go through data adapters. Messages come from LocRM, and
' iOIDDatalogger and UserName pick out the object and the user. On the new-data tab, saving
' repeats the CheckNewData step before UlozDataIntoDB is called.
Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This runs on every add, but it walks all rows, not just the added range, so each row header
    ''' ends up with ContextMenuStrip2 and its row-delete item.
    ''' </summary>
    Private Sub dgvObjectDatalog_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvObjectDatalog.RowsAdded

        For Each dgvRow As DataGridViewRow In dgvObjectDatalog.Rows
            dgvRow.HeaderCell.ContextMenuStrip = ContextMenuStrip2
        Next

    End Sub

    ''' <summary>
    ''' Flow: validate the selection, collect distinct sorted numeric values, rebuild the grid from
    ''' them, then replace all deformo_depth rows of the object in one transaction and possibly
    ''' raise its stored depth.
    ''' </summary>
    Private Sub btSaveDatalog_Click(sender As Object, e As EventArgs) Handles btSaveDatalog.Click

        If IsNothing(cbObjectDatalog.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg29_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return
        End If

        ' A grid with at most one row whose first cell is not numeric has nothing to save, such as
        ' only the empty new-row placeholder.
        If dgvObjectDatalog.Rows.Count < 2 AndAlso Not IsNumeric(dgvObjectDatalog.Rows(0).Cells(0).Value) Then
            MsgBox(LocRM.GetString("sMsg18_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return
        End If

        ' Non-numeric cells are skipped without notice. Distinct and Sort then turn 2, 1.5, 2 into
        ' 1.5, 2.
        Dim dValues As New List(Of Double)
        For i As Integer = 0 To dgvObjectDatalog.Rows.Count - 1
            If IsNumeric(dgvObjectDatalog.Rows(i).Cells(0).Value) Then
                dValues.Add(CDbl(dgvObjectDatalog.Rows(i).Cells(0).Value))
            End If
        Next
        dValues = dValues.Distinct().ToList
        ' This is reached when every cell was non-numeric, for example all blank.
        If dValues.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg18_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return
        End If
        dValues.Sort()

        'prepeklopit DGV
        dgvObjectDatalog.DataSource = Nothing
        ' The grid is rebound to the cleaned list, so it shows exactly what gets saved. The column
        ' is typed String, so each Double is stored as its text in the current culture.
        Dim myTable As New DataTable
        myTable.Columns.AddRange(New DataColumn() {
                    New DataColumn("Value", GetType(System.String))
                })
        For i As Integer = 0 To dValues.Count - 1
            Dim row As DataRow = myTable.NewRow()
            row(0) = dValues(i)
            myTable.Rows.Add(row)
        Next
        dgvObjectDatalog.DataSource = myTable
        dgvObjectDatalog.Columns(0).HeaderText = LocRM.GetString("myValues")
        ' Turning off sorting keeps the ascending order built above.
        dgvObjectDatalog.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

        'ulozit data
        Dim strQuery As String = ""
        'zjistit, zda uz nejaka data existuji
        strQuery = "SELECT ODID FROM Objects_data WHERE OID = " & iOIDDatalogger & " AND Parameter = 'deformo_depth';"
        ' The adapter's Fill opens conn itself when it is closed and restores that state
        ' afterwards, so no explicit Open is needed for this read.
        Dim MyAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(strQuery, conn)
        Dim dt As New DataTable
        dt.Clear()
        MyAdapter.Fill(dt)

        ' This builds an SQL IN list from the existing ODIDs. For 4 and 9 it gives "In (4, 9, ",
        ' and cutting the last two characters gives "In (4, 9)". With no rows it stays empty, and
        ' the DELETE below is skipped.
        Dim myWhere As String = "In ("
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                myWhere = myWhere + (dt.Rows(i).Item("ODID") & ", ")
            Next
            myWhere = Strings.Left(myWhere, Len(myWhere) - 2) & ")"
        Else
            myWhere = ""
        End If

        'zjistit zda je v DB Deformo nejvetsi udavana hloubka
        strQuery = "SELECT Depth FROM Objects_pnts WHERE OID = " & iOIDDatalogger & ";"
        MyAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(strQuery, conn)
        dt = New DataTable
        dt.Clear()
        MyAdapter.Fill(dt)

        Try
            ' The command is created before Open, but it only runs after. From here, the DELETE,
            ' the INSERTs and the UPDATE on conn form one unit until COMMIT.
            Dim Mycommand = New MySql.Data.MySqlClient.MySqlCommand("START TRANSACTION;", conn)
            conn.Open()
            Mycommand.ExecuteNonQuery()
            If myWhere <> "" Then
                strQuery = "DELETE FROM Objects_data WHERE ODID " & myWhere & ";"
                Mycommand = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conn)
                Mycommand.ExecuteNonQuery()
            End If

            ' One INSERT runs per distinct value. ValPar is sent as text with any comma turned
            ' into a dot, so a comma-decimal culture's "1,5" is stored as "1.5".
            For i As Integer = 0 To (dValues.Count - 1)
                strQuery = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES (" & iOIDDatalogger & ", @ShortName, @Area, 'deformo_depth', null, @ValPar);"
                Mycommand = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conn)
                Mycommand.Parameters.AddWithValue("@ShortName", cbObjectDatalog.SelectedItem)
                Mycommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
                Mycommand.Parameters.AddWithValue("@ValPar", dValues(i).ToString.Replace(",", "."))
                Mycommand.ExecuteNonQuery()
            Next

            ' The depth only grows. With NULL or a stored 10 and a maximum of 12.5, it becomes
            ' 12.5. With a stored 15 it is left as it is.
            If IsDBNull(dt.Rows(0).Item("Depth")) OrElse dt.Rows(0).Item("Depth") < dValues.Max Then
                strQuery = "UPDATE Objects_pnts SET Depth = " & dValues.Max.ToString.Replace(",", ".") & " WHERE OID = " & iOIDDatalogger & ";"
                Mycommand = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conn)
                Mycommand.ExecuteNonQuery()
            End If

            Mycommand = New MySql.Data.MySqlClient.MySqlCommand("COMMIT;", conn)
            Mycommand.ExecuteNonQuery()
            conn.Close()
        Catch ex As Exception
            ' strQuery holds the last statement built, so the message shows which step of the save
            ' failed.
            Dim errMsg As String = "Class: fDeformoEdit; Sub: btSaveDatalog_Click, INSERT INTO Objects_data only, Additional: " & strQuery & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName()
            Using formErrMsg As New fErrorMessage(ex.Message, ex.ToString, errMsg)
                formErrMsg.ShowDialog()
            End Using
            ' Rollback is only tried while the connection is still open. The handler then returns
            ' and leaves the rebuilt grid in place.
            If conn.State = ConnectionState.Open Then
                Dim rbCommand = New MySql.Data.MySqlClient.MySqlCommand("ROLLBACK;", conn)
                rbCommand.ExecuteNonQuery()
                conn.Close()
            End If
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' A selected object reloads the grid through ReadProfile. Clearing the selection empties the
    ''' grid fully: VycistitDGV first, then the data source, rows and columns are removed.
    ''' </summary>
    Private Sub cbObjectNewData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectNewData.SelectedIndexChanged

        If Not IsNothing(cbObjectNewData.SelectedItem) Then
            ReadProfile()
        Else
            VycistitDGV(dgvNewData)
            dgvNewData.DataSource = Nothing
            dgvNewData.Rows.Clear()
            dgvNewData.Columns.Clear()
            dgvNewData.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' PasteClipboard returning Nothing ends the handler quietly. Otherwise the paste must be one
    ''' column with the same row count as the grid. Values go row by row into column 1, and column 0
    ''' is left untouched.
    ''' </summary>
    Private Sub btPasteNewData_Click(sender As Object, e As EventArgs) Handles btPasteNewData.Click

        Dim myTab As DataTable = PasteClipboard()
        If IsNothing(myTab) Then
            Exit Sub
        Else
            If myTab.Columns.Count <> 1 Or myTab.Rows.Count <> dgvNewData.Rows.Count Then
                MsgBox(LocRM.GetString("sMsg32_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
                Exit Sub
            End If
            'vlozit data do DGV
            For i As Integer = 0 To myTab.Rows.Count - 1
                Dim row As DataGridViewRow = dgvNewData.Rows(i)
                row.Cells(1).Value = myTab.Rows(i).Item(0)
            Next
            dgvNewData.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' This uses the same reset as the object selection change. With an object selected, the grid
    ''' is reloaded, which throws away pasted but unsaved values.
    ''' </summary>
    Private Sub btClearNewData_Click(sender As Object, e As EventArgs) Handles btClearNewData.Click

        If Not IsNothing(cbObjectNewData.SelectedItem) Then
            ReadProfile()
        Else
            VycistitDGV(dgvNewData)
            dgvNewData.DataSource = Nothing
            dgvNewData.Rows.Clear()
            dgvNewData.Columns.Clear()
            dgvNewData.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' The status label is set before and after the work. StatusStrip1.Refresh forces a repaint
    ''' because the UI thread stays busy until the handler returns.
    ''' </summary>
    Private Sub btCheckNewData_Click(sender As Object, e As EventArgs) Handles btCheckNewData.Click

        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        If dgvNewData.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        'prepocitat sour. DGV a smazat datagridview s prazdnymi daty
        VycistitDGV(dgvNewData)

        'kontrola
        If CheckNewData() = False Then
            ' This shows the failure from CheckNewData and leaves the grid as VycistitDGV left it,
            ' so the user can correct the cells.
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If
        myStatusLabel.Text = LocRM.GetString("sMsg14_fInklinoEdit")
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Saving repeats the empty-grid test, VycistitDGV and CheckNewData before UlozDataIntoDB, so
    ''' data that fails the check is never passed on for saving.
    ''' </summary>
    Private Sub btSaveNewData_Click(sender As Object, e As EventArgs) Handles btSaveNewData.Click

        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        If dgvNewData.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
        StatusStrip1.Refresh()

        'prepocitat sour. DGV a smazat datagridview s prazdnymi daty
        VycistitDGV(dgvNewData)

        'kontrola
        Cursor.Current = Cursors.WaitCursor
        ' The wait cursor is set just before the check, and the status text stays at sMsg40 until
        ' an outcome is known.
        If CheckNewData() = False Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        ' The Boolean returned by UlozDataIntoDB only picks the status text: sMsg39 when it
        ' returns False, and sMsg2 otherwise.
        If UlozDataIntoDB() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")
        End If

        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Area, type and object must all be non-empty before dates are loaded. The guard also covers
    ''' the event firing while a combo is being cleared or refilled.
    ''' </summary>
    Private Sub cbObj2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObj2Del.SelectedIndexChanged

        'pokud je neco prazdne tak koncim
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then
            Exit Sub
        End If
        ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)

    End Sub

    ''' <summary>
    ''' The date item is parsed with Date.Parse in the current culture, and the table returned by
    ''' ReadData2Del becomes the grid's data source.
    ''' </summary>
    Private Sub cbDate2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate2Del.SelectedIndexChanged

        'pokud je neco prazdne tak koncim
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then
            Exit Sub
        End If
        dgvData2Del.DataSource = ReadData2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem, Date.Parse(cbDate2Del.SelectedItem))

    End Sub

    ''' <summary>
    ''' Only the answer Yes deletes anything, and both No and Cancel leave the data alone. The same
    ''' four combos are checked as in the date handler.
    ''' </summary>
    Private Sub btDeleteData_Click(sender As Object, e As EventArgs) Handles btDeleteData.Click

        'pokud je neco prazdne tak koncim
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" OrElse IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then
            Exit Sub
        End If

        'zeptej se, zda to ma zrusit
        If MsgBox(LocRM.GetString("sLbl6_fInklinoEdit") & ": " & cbObj2Del.SelectedItem & " " & LocRM.GetString("sLbl7_fInklinoEdit") & ": " & cbDate2Del.SelectedItem & "?", MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDeformoEdit")) = MsgBoxResult.Yes Then
            'zrusit

            'ZJISTIT SUBIDs ktere se budou mazat
            Dim strQuery As String
            ' The view name is built from UserName. GROUP BY SID returns each sample id once. The
            ' date is formatted as yyyy-MM-dd HH:mm:ss so it compares as text with the stored
            ' value.
            strQuery = "SELECT SID FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @myType AND Object = @Object AND myDate = @myDate GROUP BY SID;"
            Dim mdt As New DataTable
            Dim MyAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(strQuery, conn)
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
            MyAdapter.SelectCommand.Parameters.AddWithValue("@myType", cbMonit.SelectedItem)
            MyAdapter.SelectCommand.Parameters.AddWithValue("@Object", cbObj2Del.SelectedItem)
            MyAdapter.SelectCommand.Parameters.AddWithValue("@myDate", Date.Parse(cbDate2Del.SelectedItem).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim myWhere As String, MyCommand As MySql.Data.MySqlClient.MySqlCommand
            mdt.Clear()
            MyAdapter.Fill(mdt)
            ' With no matching SIDs nothing is deleted or logged, but the date list is still
            ' reloaded below.
            If mdt.Rows.Count > 0 Then

                ' This is the same IN list building as in btSaveDatalog_Click: the trailing ", "
                ' is cut and ")" is added.
                myWhere = "In ("
                For i As Integer = 0 To mdt.Rows.Count - 1
                    myWhere = myWhere + (mdt.Rows(i).Item("SID") & ", ")
                Next
                myWhere = Strings.Left(myWhere, Len(myWhere) - 2) & ")"

                ' The connection is opened outside Try, so a failure to open skips the rollback.
                ' Finally closes it on success and after a rollback.
                conn.Open()
                Try
                    MyCommand = New MySql.Data.MySqlClient.MySqlCommand("START TRANSACTION;", conn)
                    MyCommand.ExecuteNonQuery()

                    'smazani zaznamu v SampleTab
                    strQuery = "DELETE FROM SampleTab WHERE SID " & myWhere & ";"
                    MyCommand = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conn)
                    MyCommand.ExecuteNonQuery()

                    'Smazani zaznamu v ValueTab
                    strQuery = "DELETE FROM ValueTab WHERE SID " & myWhere & ";"
                    MyCommand = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conn)
                    MyCommand.ExecuteNonQuery()

                    'zapis do Deleted_data
                    strQuery = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'SampleTab,ValueTab', 'Inclino data', @Record, @myDate );"
                    MyCommand = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conn)
                    MyCommand.Parameters.AddWithValue("@myUser", UserName)
                    MyCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
                    MyCommand.Parameters.AddWithValue("@Record", cbObj2Del.SelectedItem & ", " & cbDate2Del.SelectedItem)
                    MyCommand.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    MyCommand.ExecuteNonQuery()

                    MyCommand = New MySql.Data.MySqlClient.MySqlCommand("COMMIT;", conn)
                    MyCommand.ExecuteNonQuery()
                Catch
                    MyCommand = New MySql.Data.MySqlClient.MySqlCommand("ROLLBACK;", conn)
                    MyCommand.ExecuteNonQuery()
                    Throw
                Finally
                    conn.Close()
                End Try

            End If

            'nactu nove datumy k smazani
            ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)

        End If

    End Sub

    ''' <summary>
    ''' Area, type and object are checked in turn, and each failure resets the status text before
    ''' returning.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click

        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        End If
        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If
        ' GetColumnCount(None) counts all columns. With more than two, the user must select at
        ' least one column to say which object ids to delete.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        'posbirat to co ma vymazat
        Dim lAlldel As New List(Of Integer)
        ' With exactly two columns, the row-0 value of column 1 is taken without any selection.
        ' Otherwise only numeric row-0 values of the selected columns are used, so selected values
        ' 12, "x" and 15 give 12 and 15.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            lAlldel.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then
                    lAlldel.Add(dgvObject.Rows(0).Cells(column.Index).Value)
                End If
            Next
        End If

        'ulozit do string
        Dim myDelString As String = String.Join(", ", lAlldel.ToArray())
        ' The joined ids, for example "12, 15", are shown for confirmation, and only Yes passes
        ' the list to DeleteObj.
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & myDelString & "." & vbNewLine & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDeformoEdit")) = MsgBoxResult.Yes Then
            DeleteObj(lAlldel)
        End If
    End Sub

    ''' <summary>
    ''' The delete-row item is enabled only while dgvObjectDatalog has selected rows.
    ''' </summary>
    Private Sub ContextMenuStrip2_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening

        If dgvObjectDatalog.SelectedRows.Count > 0 Then
            tsmiDeleteRow.Enabled = True
        Else
            tsmiDeleteRow.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The grid is found through the menu's owner and SourceControl rather than by name. The
    ''' new-row placeholder is skipped, and each other selected row is removed by its current index.
    ''' </summary>
    Private Sub tsmiDeleteRow_Click(sender As Object, e As EventArgs) Handles tsmiDeleteRow.Click

        Dim menu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(menu.Owner, ContextMenuStrip)
        Dim dgv As DataGridView = CType(cms.SourceControl, DataGridView)

        For Each myRow As DataGridViewRow In dgv.SelectedRows
            If myRow.IsNewRow = False Then
                dgv.Rows.RemoveAt(myRow.Index)
            End If
        Next
    End Sub

End Class
