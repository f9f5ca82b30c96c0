' Handles the buttons and tab events that write monitoring points, their display order, reference
' levels and limit values to MySQL through the shared connection conn. A batch import reads
' dgvBatchBHs, whose row 0 names each column's role, and inserts one point per data row. Each
' point gets its own transaction, and the new OID is then used for its dependent rows. Selecting
' an object transposes its records into dgvObject, whose row 0 then supplies the ids for deletion.
' Limit edits are written to a temporary script that bWorkerLimits runs. Each database step opens
' and closes conn itself, so conn must be closed when any of these handlers starts.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class fExtenzoEdit
    Inherits System.Windows.Forms.Form

#Region "ParkingPlacesButtons"

    ''' <summary>
    ''' Imports the pasted batch grid as new points. Rows 0 and 1 are not data: row 0 holds the
    ''' column roles read below, and the insert loop starts at 2. So a grid with fewer than 3 rows
    ''' has nothing to import.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click
        If dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If
        VycistitDGV(dgvBatchBHs)
        ' A False result stops the import before any database write.
        If CheckInputBatch() = False Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
        Else
            ' Dep, Staa, sDesc and sVary start at -1. The others stay 0 when no header matches, so
            ' a missing name, coordinate or date column reads column 0. Those four are tested
            ' with >= 0, so one placed in column 0 is used.
            Dim Vys, Zem_X, Zem_Y, Dep, RLev, Day, Staa, sDesc, sVary As Integer
            Staa = -1
            Dep = -1
            sDesc = -1
            sVary = -1

            ' Without a 'displacement' row in dtParameters there is no limit column.
            Dim drs() As DataRow = dtParameters.Select("Uni_name = 'displacement'")

            ' A column's role is taken from the value of its row-0 cell. A later match overwrites
            ' an earlier one, so if two columns carry the same role, the rightmost one wins.
            For q As Integer = 0 To dgvBatchBHs.Columns.Count - 1
                Dim cmb As New DataGridViewComboBoxCell()
                ' The new cell made on the line above is discarded. This assignment needs row-0
                ' cells to be combo cells, or the cast fails.
                cmb = dgvBatchBHs.Rows(0).Cells(q)
                If LocRM.GetString("myName") = cmb.Value Then Vys = q
                If cmb.Value = "Longitude_X" Then Zem_X = q
                If cmb.Value = "Latitude_Y" Then Zem_Y = q
                If cmb.Value = LocRM.GetString("sLbl6_fAdd_Object") Then RLev = q
                If cmb.Value = LocRM.GetString("myDate") Then Day = q
                If cmb.Value = LocRM.GetString("Depth") Then Dep = q
                If cmb.Value = LocRM.GetString("Stationing") Then Staa = q
                If LocRM.GetString("Description") = cmb.Value Then sDesc = q
                ' The limit column is recognised by the localized "LimitValue" text, a " - "
                ' separator and the displacement parameter's Param_name. The drs.Count test keeps
                ' drs(0) from being read when that parameter is absent.
                If drs.Count > 0 AndAlso LocRM.GetString("LimitValue") & " - " & drs(0)("Param_name").ToString = cmb.Value Then sVary = q
            Next

            Dim insertQuery, sLimitSQL, sArea, sMonit As String
            Dim iLastRow As Integer
            Dim dt As DataTable
            ' The highest Ord is read once, before the loop, and every row's Ord is offset from
            ' it.
            insertQuery = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
            dt = New DataTable
            Dim sda As New MySqlDataAdapter(insertQuery, conn)
            dt.Clear()
            sda.Fill(dt)
            ' MAX over an empty OrderObjects yields NULL, which counts as 0 here. Example:
            ' Max(Ord) 10 gives iLastRow 11, and data rows 2, 3, 4 get Ord 13, 14,
            ' 15, since j starts at 2.
            If IsDBNull(dt.Rows(0).Item(0)) Then
                iLastRow = 1
            Else
                iLastRow = dt.Rows(0).Item(0) + 1
            End If

            ' Both are Nothing when no item is selected. That Nothing is passed on as the
            ' parameter value.
            sArea = cbArea.SelectedItem
            sMonit = cbMonit.SelectedItem

            ' Each row's point commits separately. If a later row throws, the earlier rows stay in
            ' the database, and the Finally below only makes sure conn is closed before the
            ' exception leaves the handler.
            Try
            For j As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                ' The name cell of every data row must hold a value, because ToString on an empty
                ' (Nothing) cell throws here and ends the import.
                myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(j).Cells(Vys).Value.ToString
                Me.Refresh()
                Dim BH, Zem_x_s, Zem_y_s, Lev_s, Staa_s, Desc_s As String
                BH = dgvBatchBHs.Rows(j).Cells(Vys).Value.ToString
                ' Commas become dots, so coordinates typed with a decimal comma reach the database
                ' with a dot separator.
                Zem_x_s = dgvBatchBHs.Rows(j).Cells(Zem_X).Value.ToString().Replace(",", ".")
                Zem_y_s = dgvBatchBHs.Rows(j).Cells(Zem_Y).Value.ToString().Replace(",", ".")
                Lev_s = Nothing
                Staa_s = Nothing
                Desc_s = Nothing
                ' Depth, stationing and description are optional. Each is kept only when its
                ' column was found and the cell is neither DBNull nor empty. Otherwise it stays
                ' Nothing and is sent as DBNull below.
                If Dep >= 0 AndAlso IsDBNull(dgvBatchBHs.Rows(j).Cells(Dep).Value) = False AndAlso Not dgvBatchBHs.Rows(j).Cells(Dep).Value = "" Then
                    Lev_s = dgvBatchBHs.Rows(j).Cells(Dep).Value.ToString().Replace(",", ".")
                End If

                If Staa >= 0 AndAlso IsDBNull(dgvBatchBHs.Rows(j).Cells(Staa).Value) = False AndAlso Not dgvBatchBHs.Rows(j).Cells(Staa).Value = "" Then
                    Staa_s = dgvBatchBHs.Rows(j).Cells(Staa).Value.ToString().Replace(",", ".")
                End If

                If sDesc >= 0 AndAlso IsDBNull(dgvBatchBHs.Rows(j).Cells(sDesc).Value) = False AndAlso Not dgvBatchBHs.Rows(j).Cells(sDesc).Value = "" Then
                    Desc_s = dgvBatchBHs.Rows(j).Cells(sDesc).Value.ToString()
                End If

                ' The insert and LAST_INSERT_ID must run in the same open session, because MySQL
                ' returns the last generated id per connection. That is why they share conn
                ' between START TRANSACTION and COMMIT.
                Dim MyConnection2 As New MySql.Data.MySqlClient.MySqlCommand("START TRANSACTION;", conn)
                Dim iOID As Integer
                Try
                    conn.Open()
                    MyConnection2.ExecuteNonQuery()
                    ' OID is sent as null, so the server assigns the key that LAST_INSERT_ID then
                    ' returns.
                    insertQuery = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area," _
                                 & " Type, Lat_dec, Lon_dec," _
                                 & " MetricPoint, Depth, Description ) VALUES (" _
                                 & " null, null, @Short_name, @Area," _
                                 & " @Type, @Lat_dec," _
                                 & " @Lon_dec, @MetricPoint," _
                                 & " @Depth, @Description );"

                    MyConnection2 = New MySql.Data.MySqlClient.MySqlCommand(insertQuery, conn)
                    MyConnection2.Parameters.AddWithValue("@Short_name", BH)
                    MyConnection2.Parameters.AddWithValue("@Area", sArea)
                    MyConnection2.Parameters.AddWithValue("@Type", sMonit)
                    ' Latitude comes from the Y column and longitude from the X column.
                    MyConnection2.Parameters.AddWithValue("@Lat_dec", Zem_y_s)
                    MyConnection2.Parameters.AddWithValue("@Lon_dec", Zem_x_s)
                    MyConnection2.Parameters.AddWithValue("@MetricPoint", If(Staa_s Is Nothing, DBNull.Value, CObj(Staa_s)))
                    MyConnection2.Parameters.AddWithValue("@Depth", If(Lev_s Is Nothing, DBNull.Value, CObj(Lev_s)))
                    MyConnection2.Parameters.AddWithValue("@Description", If(Desc_s Is Nothing, DBNull.Value, CObj(Desc_s)))
                    MyConnection2.ExecuteNonQuery()

                    sda = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                    dt = New DataTable
                    dt.Clear()
                    sda.Fill(dt)
                    iOID = dt.Rows(0)("OID")

                    MyConnection2 = New MySql.Data.MySqlClient.MySqlCommand("COMMIT;", conn)
                    MyConnection2.ExecuteNonQuery()
                Catch
                    If conn.State <> ConnectionState.Closed Then
                        Try
                            Dim cmdRollback As New MySql.Data.MySqlClient.MySqlCommand("ROLLBACK;", conn)
                            cmdRollback.ExecuteNonQuery()
                        Catch
                        Finally
                            conn.Close()
                        End Try
                    End If
                    Throw
                End Try
                ' From here on, each insert opens conn on its own outside the transaction. If one
                ' of them fails, the committed Objects_pnts row stays without its order, level or
                ' limit rows.
                conn.Close()

                ' Only integers are concatenated into the text, and names go through parameters.
                insertQuery = "INSERT INTO OrderObjects ( OID, Ord, Short_name," _
                                & " Area ) VALUES ( " & iOID & ", " & (iLastRow + j) & ", @Short_name," _
                                & " @Area );"

                MyConnection2 = New MySql.Data.MySqlClient.MySqlCommand(insertQuery, conn)
                MyConnection2.Parameters.AddWithValue("@Short_name", BH)
                MyConnection2.Parameters.AddWithValue("@Area", sArea)
                conn.Open()
                MyConnection2.ExecuteNonQuery()
                conn.Close()

                ' Unlike the other optional columns, RLev is tested with > 0. Because RLev stays 0
                ' when no level column matched, no level is written in that case, and a level
                ' column placed in column 0 is ignored.
                If (RLev > 0 AndAlso IsDBNull(dgvBatchBHs.Rows(j).Cells(RLev).Value) = False AndAlso Not dgvBatchBHs.Rows(j).Cells(RLev).Value = "") Then

                    Dim ActDepth As String = dgvBatchBHs.Rows(j).Cells(RLev).Value.ToString().Replace(",", ".")

                    ' CDate parses the date cell with the current culture, and the result is
                    ' written as a quoted yyyy-MM-dd literal. Day stays 0 without a date column,
                    ' so column 0 is parsed then, and a non-date value there throws.
                    Dim SText As String = Format(CDate(dgvBatchBHs.Rows(j).Cells(Day).Value.ToString()), "yyyy-MM-dd")

                    insertQuery = "INSERT INTO ObjectsRL ( OID, Short_name, myDate," _
                                    & " RL ) VALUES ( " & iOID & ", @Short_name" _
                                    & ", '" & SText & "', @RL );"

                    MyConnection2 = New MySql.Data.MySqlClient.MySqlCommand(insertQuery, conn)
                    MyConnection2.Parameters.AddWithValue("@Short_name", BH)
                    MyConnection2.Parameters.AddWithValue("@RL", ActDepth)
                    conn.Open()
                    MyConnection2.ExecuteNonQuery()
                    conn.Close()
                End If

                If (sVary >= 0 AndAlso IsDBNull(dgvBatchBHs.Rows(j).Cells(sVary).Value) = False AndAlso Not dgvBatchBHs.Rows(j).Cells(sVary).Value = "") Then

                    ' sVary is only set when the displacement row exists, so element 0 is present
                    ' here.
                    Dim PID As Integer = dtParameters.Select("Uni_name = 'displacement'")(0).Item("PID")
                    Dim Param_name As String = dtParameters.Select("Uni_name = 'displacement'")(0).Item("Param_name")

                    sLimitSQL = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES" _
                             & " (" & PID & ", @Param_name, " & iOID & ", @Short_name, @Area, @Limit_type, @Max);"

                    MyConnection2 = New MySql.Data.MySqlClient.MySqlCommand(sLimitSQL, conn)
                    MyConnection2.Parameters.AddWithValue("@Param_name", Param_name)
                    MyConnection2.Parameters.AddWithValue("@Short_name", BH)
                    MyConnection2.Parameters.AddWithValue("@Area", sArea)
                    ' Limit_type receives the monitoring type chosen in cbMonit.
                    MyConnection2.Parameters.AddWithValue("@Limit_type", sMonit)
                    MyConnection2.Parameters.AddWithValue("@Max", dgvBatchBHs.Rows(j).Cells(sVary).Value.ToString.Replace(",", "."))
                    conn.Open()
                    MyConnection2.ExecuteNonQuery()
                    conn.Close()
                End If
            Next
            Finally
                If conn.State <> ConnectionState.Closed Then conn.Close()
            End Try
            ' Each import appends one [area, monitoring type] pair to sAreasEdited. A pair that is
            ' already in the list is added again.
            Dim areaAdded As New List(Of String)
            areaAdded.Add(sArea)
            areaAdded.Add(sMonit)
            sAreasEdited.Add(areaAdded)

            If IsNothing(cbArea.SelectedItem) = False Then ReadObject(cbArea.SelectedItem.ToString(), cbMonit.SelectedItem)

            myStatusLabel.Text = LocRM.GetString("sLbl1_fMap")
            Me.Refresh()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

#End Region

#Region "ObjectButtons"
    ''' <summary>
    ''' Loads every Objects_pnts record with the selected area and short name and transposes it.
    ''' Each table column becomes a grid row, and each record becomes a Value_n column. For example,
    ''' two records of a 10-column table give 10 rows and the columns Item, Value_1 and Value_2.
    ''' btDelete_Click takes row 0, the first table column, as the object ids.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If IsNothing(cbObject.SelectedItem) Then Exit Sub
        ' An area must be selected, because ToString on a Nothing item throws.
        Dim sArea As String = cbArea.SelectedItem.ToString()
        Dim sObject As String = cbObject.SelectedItem.ToString()

        Dim insertQuery As String = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@Short_name;"
        Dim sda As New MySqlDataAdapter(insertQuery, conn)
        sda.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        sda.SelectCommand.Parameters.AddWithValue("@Short_name", sObject)
        Dim dt As New DataTable
        dt.Clear()
        sda.Fill(dt)

        Dim Novy As New DataTable
        Dim atpl As New DataColumn
        atpl.ColumnName = "Item"
        atpl.DataType = System.Type.GetType("System.String")
        Novy.Columns.Add(atpl)

        Dim I As Integer = 0
        For Each row As DataRow In dt.Rows
            I = I + 1
            atpl = New DataColumn
            atpl.ColumnName = "Value_" & I
            atpl.DataType = System.Type.GetType("System.String")
            Novy.Columns.Add(atpl)
        Next

        For c As Integer = 0 To dt.Columns.Count - 1
            Dim NovyRow As DataRow = Novy.NewRow
            NovyRow("Item") = dt.Columns(c).ColumnName

            ' Fill table with columns
            For r As Integer = 0 To dt.Rows.Count - 1
                ' Record r fills column Value_(r+1). A DBNull field stays DBNull in the string
                ' column.
                NovyRow("Value_" & (r + 1)) = dt.Rows(r).Item(c)
            Next
            ' Add row
            Novy.Rows.Add(NovyRow)
        Next

        ' ColumnHeaderSelect is only allowed once no column sorts automatically. Binding therefore
        ' happens in RowHeaderSelect, and the mode is switched only after every column has been
        ' made NotSortable below.
        dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        dgvObject.DataSource = Novy

        For Each Col As DataGridViewColumn In dgvObject.Columns
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Add row headerstext
        For Each Row As DataGridViewRow In dgvObject.Rows
            ' The Item text becomes the row header, and column 0 is hidden. After that, only the
            ' Value_n columns are visible and selectable.
            Row.HeaderCell.Value = Row.Cells(0).Value
        Next
        dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        dgvObject.Columns(0).Visible = False

        ' Selection per column works better
        dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect

    End Sub

    ''' <summary>
    ''' A right-click on the header of a value column (index &gt; 0) attaches ContextMenuStrip1 to
    ''' the grid. Nothing in this handler detaches it again.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim hit As DataGridView.HitTestInfo = dgvObject.HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.ColumnHeader Then
                If hit.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = ContextMenuStrip1
                End If
            End If
        End If
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        End If
        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If
        ' GetColumnCount(None) counts all columns, including the hidden Item column. More than 2
        ' means several records are shown, so at least one column must be selected. With exactly
        ' 2, the single record is used without any selection.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        Dim ListObjects As New List(Of Integer)
        Dim sOIDs As String

        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            ListObjects.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each col As DataGridViewColumn In dgvObject.SelectedColumns
                ' Only selected columns whose row-0 value is numeric contribute an id. The string
                ' is converted to Integer as it is added to the list.
                If IsNumeric(dgvObject.Rows(0).Cells(col.Index).Value) = True Then
                    ListObjects.Add(dgvObject.Rows(0).Cells(col.Index).Value)
                End If
            Next
        End If

        sOIDs = String.Join(", ", ListObjects.ToArray())

        ' The confirmation lists the ids to be deleted. Only Yes calls DeleteObj, and both No and
        ' Cancel leave the data unchanged.
        Dim result = MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sOIDs & "." & vbCrLf & LocRM.GetString("GoOn"), vbYesNoCancel, LocRM.GetString("sLbl1_fExtenzoEdit"))
        If result = MsgBoxResult.Yes Then DeleteObj(ListObjects)
    End Sub

#End Region

#Region "LimitsButtons"

    Private Sub tpLimits_Enter(sender As Object, e As EventArgs) Handles tpLimits.Enter
        ' Limits are reloaded only when both the area and the monitoring type are selected and
        ' neither is empty.
        If IsNothing(cbArea.SelectedItem) = False AndAlso Not cbArea.SelectedItem = "" AndAlso IsNothing(cbMonit.SelectedItem) = False AndAlso Not cbMonit.SelectedItem = "" Then ReadLimits()
    End Sub

    ''' <summary>
    ''' Compares the edited limit grid with a fresh database read and writes the differences to a
    ''' script. A row without an LID is inserted if its last column has a value. A row with an LID
    ''' is deleted if cell 7 is empty, or updated if cell 7 is numeric and differs from the stored
    ''' Max. A non-numeric value in cell 7 produces no statement.
    ''' </summary>
    Private Sub btSaveDatalog_Click(sender As Object, e As EventArgs) Handles btSaveDatalog.Click
        If IsNothing(dgvLimits.DataSource) = True Then Exit Sub
        Dim MyAdapter As MySqlDataAdapter
        Dim CommString As String
        Dim dt As DataTable

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        CommString = "SELECT ParamObjectLimit.LID, Objects_pnts.OID, Objects_pnts.Short_name, Objects_pnts.Area, Objects_pnts.Type, ParamObjectLimit.PID, ParamObjectLimit.Param_name, " _
            & "ParamObjectLimit.Max FROM Objects_pnts INNER JOIN ParamObjectLimit ON Objects_pnts.OID = ParamObjectLimit.OID WHERE Objects_pnts.Area = @Area" _
            & " AND Objects_pnts.Type = @Type;"

        MyAdapter = New MySqlDataAdapter(CommString, conn)
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        MyAdapter.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        dt = New DataTable
        dt.Clear()
        MyAdapter.Fill(dt)

        ' iStep counts the lines written, including START TRANSACTION and COMMIT, and sets the
        ' progress maximum. For example, two updates give 1 + 2 + 1 = 4. bExtend records whether
        ' any change statement was written.
        Dim bExtend As Boolean = False
        Dim iStep As Integer = 0

        Dim MyFile2 As System.IO.StreamWriter
        ' The script is overwritten on every save. Each statement ends with "$$" instead of a
        ' semicolon.
        MyFile2 = My.Computer.FileSystem.OpenTextFileWriter(sAppLocalTemp & "\SurveyLimits.sql", False)

        MyFile2.WriteLine("START TRANSACTION$$")
        iStep += 1
        For i As Integer = 0 To dgvLimits.Rows.Count - 1
            If IsDBNull(dgvLimits.Rows(i).Cells(0).Value) = True Then
                If IsDBNull(dgvLimits.Rows(i).Cells(dgvLimits.Columns.Count - 1).Value) OrElse dgvLimits.Rows(i).Cells(dgvLimits.Columns.Count - 1).Value = "" Then
                    ' If value for "New Max. Val: is not written and previous value is empty as well, then do not insert new row
                Else
                    ' Insert a New Maximum
                    MyFile2.WriteLine("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (" _
                                     & dgvLimits.Rows(i).Cells(5).Value & ", '" & MySqlHelper.EscapeString(Convert.ToString(dgvLimits.Rows(i).Cells(6).Value)) & "', " _
                                     & dgvLimits.Rows(i).Cells(1).Value & ", '" & MySqlHelper.EscapeString(Convert.ToString(dgvLimits.Rows(i).Cells(2).Value)) & "', '" _
                                     & MySqlHelper.EscapeString(Convert.ToString(dgvLimits.Rows(i).Cells(3).Value)) & "', '" _
                                     & MySqlHelper.EscapeString(Convert.ToString(dgvLimits.Rows(i).Cells(4).Value)) & "', '" _
                                     & MySqlHelper.EscapeString(Convert.ToString(dgvLimits.Rows(i).Cells(7).Value)) & "')$$")
                    bExtend = True
                    iStep += 1
                End If
            Else

                If IsDBNull(dgvLimits.Rows(i).Cells(7).Value) OrElse dgvLimits.Rows(i).Cells(7).Value = "" Then

                    ' Delete maximum
                    MyFile2.WriteLine("DELETE FROM ParamObjectLimit WHERE LID = " & dgvLimits.Rows(i).Cells(0).Value & "$$")
                    bExtend = True
                    iStep += 1

                Else

                    Dim MyDataRowLim() As DataRow
                    ' The LID must still appear in the fresh read, because element 0 of the match
                    ' is compared with the grid value below.
                    MyDataRowLim = dt.Select("LID = " & dgvLimits.Rows(i).Cells(0).Value)

                    If IsNumeric(dgvLimits.Rows(i).Cells(7).Value) = True Then
                        If dgvLimits.Rows(i).Cells(7).Value <> MyDataRowLim(0)("Max") Then
                            MyFile2.WriteLine("UPDATE ParamObjectLimit SET Max = " & dgvLimits.Rows(i).Cells(7).Value & " WHERE LID = " &
                                              dgvLimits.Rows(i).Cells(0).Value & "$$")
                            bExtend = True
                            iStep += 1
                        End If
                    End If
                End If
            End If
        Next
        MyFile2.WriteLine("COMMIT$$")
        iStep += 1
        MyFile2.Close()

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = iStep
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        ' The worker runs only if there is at least one change. A script holding only START
        ' TRANSACTION and COMMIT is never executed; it is just deleted.
        If bExtend = True Then
            bWorkerLimits.WorkerReportsProgress = True
            bWorkerLimits.RunWorkerAsync(iStep)
        End If
        ' The UI thread waits here and pumps messages with DoEvents. The bar advances once per
        ' iSleepTime tick rather than once per statement, and ProgressBar.Increment stops at
        ' Maximum. The script is deleted only after this loop sees that the worker is idle.
        While bWorkerLimits.IsBusy
            ProgressBar1.Increment(1)
            Threading.Thread.Sleep(iSleepTime)
            Application.DoEvents()
        End While

        System.IO.File.Delete(sAppLocalTemp & "\SurveyLimits.sql")

    End Sub

#End Region

#Region "NewDataButtons"

    ''' <summary>
    ''' Parameters must be loaded before pasting, and a Nothing result from PasteClipboard leaves
    ''' dgvNewData unchanged.
    ''' </summary>
    Private Sub btPasteNewData_Click(sender As Object, e As EventArgs) Handles btPasteNewData.Click
        If IsNothing(dtParameters) Then
            MsgBox(LocRM.GetString("sLbl17_fASCIIDataImportOption"), vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Exit Sub
        End If
        Dim dtPasted = PasteClipboard()
        If IsNothing(dtPasted) = False Then
            FillDgvImportExten(dgvNewData, dtPasted)
            dgvNewData.Refresh()
        End If

    End Sub

#End Region

End Class
