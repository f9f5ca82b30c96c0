' Handlers on the object-editing part of the form create monitoring objects, either one at a time
' or in batches from a pasted grid. They also show a selected object's database records transposed
' into rows and delete chosen records. Creation writes an Objects_pnts row inside an explicit
' transaction and reads the new key with LAST_INSERT_ID on the same open connection. It then adds
' an OrderObjects row with the next Ord value and an ObjectsRL row with the date and RL value. All
' queries share the form's conn field, which each step opens and closes itself, and after
' inserting, the area and monitoring pair is appended to sAreasEdited.
Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the form through CheckInput and refuses a name already present in the selected
    ''' area. It then inserts the object with its order and RL rows. Comma decimal separators in
    ''' coordinates and numeric boxes are turned into dots, so 12,5 is sent as 12.5.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        If CheckInput() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'variables
        Dim myName As String
        myName = tbName.Text
        Dim myX As String
        myX = tbX.Text.Replace(",", ".")
        Dim myY As String
        myY = tbY.Text.Replace(",", ".")
        Dim myArea As String
        myArea = cbArea.SelectedItem.ToString
        Dim myMonit As String
        myMonit = cbMonit.SelectedItem.ToString
        ' These three strings are pasted literally into the INSERT text below rather than bound as
        ' parameters, so Tube, Mouth and Stope are written as SQL NULL.
        Dim myObjDepth As String = "null"
        Dim myObjStat As String = "null"
        Dim myObjDesc As String = "null"

        ' A name only has to be unique within its area, so the same Short_name in another area
        ' does not block the insert.
        Dim sInsert As String = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
        Dim da As New MySqlDataAdapter(sInsert, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        da.SelectCommand.Parameters.AddWithValue("@Name", myName)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        '' insert new object
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") & " '" & myName & "' " & LocRM.GetString("sMsg3_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
            StatusStrip1.Refresh()

            ''myObjDepth, myObjStat, myObjDesc
            Dim myObjDepth1 As Object = DBNull.Value
            Dim myObjStat1 As Object = DBNull.Value
            Dim myObjDesc1 As Object = DBNull.Value
            If Not tbStationing.Text = "" Then
                myObjDepth1 = tbStationing.Text.Replace(",", ".")
            End If
            If Not tbDepth.Text = "" Then
                myObjStat1 = tbDepth.Text.Replace(",", ".")
            End If
            If Not tbDesc.Text = "" Then
                myObjDesc1 = tbDesc.Text
            End If

            ' The connection stays open for the whole transaction because LAST_INSERT_ID returns
            ' the key generated on the current session only. Closing between the INSERT and that
            ' query would lose it.
            Dim cmd As New MySqlCommand("START TRANSACTION;", conn)
            conn.Open()
            Dim intOID As Integer
            Try
                cmd.ExecuteNonQuery()
                sInsert = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Depth, Description ) VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, " & myObjDepth & ", " & myObjStat & ", " & myObjDesc & ", @MetricPoint, @Depth, @Description );"
                cmd = New MySqlCommand(sInsert, conn)
                cmd.Parameters.AddWithValue("@Name", myName)
                cmd.Parameters.AddWithValue("@Area", myArea)
                cmd.Parameters.AddWithValue("@Type", myMonit)
                cmd.Parameters.AddWithValue("@Lat", myY)
                cmd.Parameters.AddWithValue("@Lon", myX)
                cmd.Parameters.AddWithValue("@MetricPoint", myObjDepth1)
                cmd.Parameters.AddWithValue("@Depth", myObjStat1)
                cmd.Parameters.AddWithValue("@Description", myObjDesc1)
                cmd.ExecuteNonQuery()
                da = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                intOID = dt.Rows(0).Item("OID")
                cmd = New MySqlCommand("COMMIT;", conn)
                cmd.ExecuteNonQuery()
            Catch
                Try
                    cmd = New MySqlCommand("ROLLBACK;", conn)
                    cmd.ExecuteNonQuery()
                Finally
                    conn.Close()
                End Try
                Throw
            End Try
            ' The object row is committed at this point. The OrderObjects and ObjectsRL inserts
            ' below run outside that transaction on freshly opened connections, so a failure there
            ' does not remove the object row.
            conn.Close()

            Dim myOrd As Integer
            sInsert = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
            dt = New DataTable
            da = New MySqlDataAdapter(sInsert, conn)
            dt.Clear()
            da.Fill(dt)
            ' The next order number is one past the current maximum, so a maximum of 41 gives 42.
            ' On an empty table Max returns DBNull, which is treated as 0, so the first object
            ' gets 1.
            myOrd = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1

            sInsert = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & intOID & ", " & myOrd & ", @Name, @Area );"
            cmd = New MySqlCommand(sInsert, conn)
            cmd.Parameters.AddWithValue("@Name", myName)
            cmd.Parameters.AddWithValue("@Area", myArea)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            Dim sDate As String
            ' CDate parses the text by the current culture, and Format rewrites it as yyyy-MM-dd
            ' for the SQL date literal. Text CDate cannot read raises an exception after the
            ' object and order rows already exist.
            sDate = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
            Dim myRL As String
            myRL = tbRL.Text.Replace(",", ".")
            sInsert = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & intOID & ", @Name, '" & sDate & "', @RL );"
            cmd = New MySqlCommand(sInsert, conn)
            cmd.Parameters.AddWithValue("@Name", myName)
            cmd.Parameters.AddWithValue("@RL", myRL)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' aktualizovat cbObject list
            ReadObject(myArea, myMonit)
            '' add edited area to list
            Dim myList As New List(Of String)
            ' Records the area and monitoring pair just changed; the same pair is appended again
            ' on every creation, so duplicates can accumulate.
            myList.Add(myArea)
            myList.Add(myMonit)
            sAreasEdited.Add(myList)

            myStatusLabel.Text = LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' A click on empty grid space clears the selection. A click on a cell or row header selects
    ''' that whole row, while a column header click (row index -1) only clears.
    ''' </summary>
    Private Sub dgvValueTypes_MouseClick(sender As Object, e As MouseEventArgs) Handles dgvValueTypes.MouseClick
        Dim hti As DataGridView.HitTestInfo = dgvValueTypes.HitTest(e.X, e.Y)

        If hti.Type = DataGridViewHitTestType.None Then
            dgvValueTypes.ClearSelection()
        Else
            dgvValueTypes.ClearSelection()
            If hti.RowIndex >= 0 Then
                dgvValueTypes.Rows(hti.RowIndex).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' PasteClipboard returning Nothing leaves the batch grid unchanged.
    ''' </summary>
    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        Dim dt As DataTable
        dt = PasteClipboard()
        If Not IsNothing(dt) = True Then
            FillDGVBatchBHs(dt)
            Me.Refresh()
        End If
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ' DataSource is cleared first because a bound DataGridView rejects Rows.Clear. Once
        ' unbound, rows and columns added directly to the grid can be removed.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Bulk insert from dgvBatchBHs: row 0 holds combo-box cells naming each column's role, and
    ''' data begins at row 2. Each data row goes through the same transaction, order and RL steps as
    ''' btCreate_Click.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click

        ' check
        If dgvBatchBHs.Rows.Count < 3 Then
            ' Fewer than three rows means there is no data row after the two leading rows.
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        VycistitDGV(dgvBatchBHs)
        If CheckInputBatch() = False Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        '' get columns
        Dim iName As Integer
        Dim iLongitude_X As Integer
        Dim iLatitude_Y As Integer
        Dim iAltitude_Z_m As Integer
        Dim iDate As Integer
        ' Optional columns start at -1 so that an unmapped one is skipped. The required indexes
        ' default to 0, which points at the first column when no label matches.
        Dim iDepth As Integer = -1
        Dim iStationing As Integer = -1
        Dim iDescription As Integer = -1

        For jj As Integer = 0 To dgvBatchBHs.Columns.Count - 1
            Dim cb As New DataGridViewComboBoxCell
            ' Each row 0 cell is cast to a combo-box cell, so every cell in that row must be one.
            ' When two columns carry the same label, the later column wins because the loop
            ' overwrites the index.
            cb = dgvBatchBHs.Rows(0).Cells(jj)

            ' Name, altitude, date and the optional labels are compared with localized resource
            ' strings, while Longitude_X and Latitude_Y are matched as fixed text.
            If LocRM.GetString("myName") = cb.Value Then
                iName = jj
            End If

            If cb.Value = "Longitude_X" Then
                iLongitude_X = jj
            End If

            If cb.Value = "Latitude_Y" Then
                iLatitude_Y = jj
            End If

            If cb.Value = LocRM.GetString("sLbl6_fAdd_Object") Then
                iAltitude_Z_m = jj
            End If

            If cb.Value = LocRM.GetString("myDate") Then
                iDate = jj
            End If

            If cb.Value = LocRM.GetString("Depth") Then
                iDepth = jj
            End If

            If cb.Value = LocRM.GetString("Stationing") Then
                iStationing = jj
            End If

            If LocRM.GetString("Description") = cb.Value Then
                iDescription = jj
            End If

        Next jj

        Dim myOrd As Integer
        Dim sInsert As String = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter(sInsert, conn)
        dt.Clear()
        da.Fill(dt)
        ' Ord is read once before the loop, and each row gets myOrd + ii. With a stored maximum of
        ' 10, myOrd is 11, so the first data row (ii = 2) gets 13 and the next gets 14.
        myOrd = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1

        Dim oblast As String
        oblast = cbArea.SelectedItem
        Dim monitoring As String
        monitoring = cbMonit.SelectedItem

        For ii As Integer = 2 To dgvBatchBHs.Rows.Count - 1

            '' insert new bh
            myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(ii).Cells(iName).Value.ToString
            StatusStrip1.Refresh()

            Dim myName As String
            myName = dgvBatchBHs.Rows(ii).Cells(iName).Value.ToString
            Dim myX As String
            myX = dgvBatchBHs.Rows(ii).Cells(iLongitude_X).Value.ToString.Replace(",", ".")
            Dim myY As String
            myY = dgvBatchBHs.Rows(ii).Cells(iLatitude_Y).Value.ToString.Replace(",", ".")
            Dim myRL As String
            myRL = dgvBatchBHs.Rows(ii).Cells(iAltitude_Z_m).Value.ToString.Replace(",", ".")
            ' The date is parsed per row with the current culture. An unreadable date throws
            ' partway through the batch, and rows already processed stay saved.
            Dim myDate As Date = CDate(dgvBatchBHs.Rows(ii).Cells(iDate).Value.ToString)
            Dim myObjDepth As Object = DBNull.Value
            If iDepth >= 0 Then
                ' A value is taken only when the cell is not Nothing, not DBNull and not empty
                ' text; otherwise DBNull is bound and NULL stored. The same test is applied to
                ' stationing and description.
                If Not IsNothing(dgvBatchBHs.Rows(ii).Cells(iDepth).Value) = True AndAlso Not IsDBNull(dgvBatchBHs.Rows(ii).Cells(iDepth).Value) = True AndAlso dgvBatchBHs.Rows(ii).Cells(iDepth).Value.ToString <> "" Then
                    myObjDepth = dgvBatchBHs.Rows(ii).Cells(iDepth).Value.ToString.Replace(",", ".")
                End If
            End If
            Dim myObjStat As Object = DBNull.Value
            If iStationing >= 0 Then
                If Not IsNothing(dgvBatchBHs.Rows(ii).Cells(iStationing).Value) = True AndAlso Not IsDBNull(dgvBatchBHs.Rows(ii).Cells(iStationing).Value) = True AndAlso dgvBatchBHs.Rows(ii).Cells(iStationing).Value.ToString <> "" Then
                    myObjStat = dgvBatchBHs.Rows(ii).Cells(iStationing).Value.ToString.Replace(",", ".")
                End If
            End If
            Dim myObjDesc As Object = DBNull.Value
            If iDescription >= 0 Then
                If Not IsNothing(dgvBatchBHs.Rows(ii).Cells(iDescription).Value) = True AndAlso Not IsDBNull(dgvBatchBHs.Rows(ii).Cells(iDescription).Value) = True AndAlso dgvBatchBHs.Rows(ii).Cells(iDescription).Value.ToString <> "" Then
                    myObjDesc = dgvBatchBHs.Rows(ii).Cells(iDescription).Value.ToString
                End If
            End If

            ' Each row has its own transaction, so a failure rolls back only the current row's
            ' object insert and rethrows, ending the loop.
            Dim cmd As New MySqlCommand("START TRANSACTION;", conn)
            conn.Open()
            Dim intOID As Integer
            Try
                cmd.ExecuteNonQuery()

                '' insert SQL
                sInsert = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description ) VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @MetricPoint, @Depth, @Description );"
                cmd = New MySqlCommand(sInsert, conn)
                cmd.Parameters.AddWithValue("@Name", myName)
                cmd.Parameters.AddWithValue("@Area", oblast)
                cmd.Parameters.AddWithValue("@Type", monitoring)
                cmd.Parameters.AddWithValue("@Lat", myY)
                cmd.Parameters.AddWithValue("@Lon", myX)
                ' Stationing goes to MetricPoint and depth goes to Depth, matching the
                ' single-object insert.
                cmd.Parameters.AddWithValue("@MetricPoint", myObjStat)
                cmd.Parameters.AddWithValue("@Depth", myObjDepth)
                cmd.Parameters.AddWithValue("@Description", myObjDesc)
                cmd.ExecuteNonQuery()

                '' get last inserted lid
                da = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                intOID = dt.Rows(0).Item("OID")

                cmd = New MySqlCommand("COMMIT;", conn)
                cmd.ExecuteNonQuery()
            Catch
                Try
                    cmd = New MySqlCommand("ROLLBACK;", conn)
                    cmd.ExecuteNonQuery()
                Finally
                    conn.Close()
                End Try
                Throw
            End Try
            conn.Close()

            '' insert into order table
            sInsert = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & intOID & ", " & myOrd + ii & ", @Name, @Area );"
            cmd = New MySqlCommand(sInsert, conn)
            cmd.Parameters.AddWithValue("@Name", myName)
            cmd.Parameters.AddWithValue("@Area", oblast)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            '' insert value into table
            Dim sDate As String
            sDate = Format(myDate, "yyyy-MM-dd")
            sInsert = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & intOID & ", @Name, '" & sDate & "', @RL );"
            cmd = New MySqlCommand(sInsert, conn)
            cmd.Parameters.AddWithValue("@Name", myName)
            cmd.Parameters.AddWithValue("@RL", myRL)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

        Next

        '' add edited area to list
        Dim myList As New List(Of String)
        ' One pair is recorded for the whole batch, after all rows have been inserted.
        myList.Add(oblast)
        myList.Add(monitoring)
        sAreasEdited.Add(myList)

        ' ReadObject runs only when both combo boxes still have a selection; the empty Then branch
        ' skips the refresh otherwise.
        If IsNothing(cbArea.SelectedItem) = True Or IsNothing(cbMonit.SelectedItem) = True Then
        Else
            '' actualize cbObject list
            ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
        End If

        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows every Objects_pnts record with the selected area and name, transposed. Each database
    ''' column becomes a row whose Item cell holds the column name, and each record becomes a
    ''' Value_n column. Two matching records in a 13-column table give 13 rows and the columns Item,
    ''' Value_1 and Value_2.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If IsNothing(cbObject.SelectedItem) = False Then
            Dim myArea As String
            myArea = cbArea.SelectedItem.ToString
            Dim myObject As String
            myObject = cbObject.SelectedItem.ToString
            Dim sInsert = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
            Dim da As New MySqlDataAdapter(sInsert, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", myArea)
            da.SelectCommand.Parameters.AddWithValue("@Name", myObject)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)

            ' table
            Dim myTabulka As New DataTable
            Dim column As DataColumn

            column = New DataColumn
            column.ColumnName = "Item"
            column.DataType = Type.GetType("System.String")
            myTabulka.Columns.Add(column)

            Dim iI As Integer = 0
            For Each oRow As DataRow In dt.Rows
                iI = iI + 1
                column = New DataColumn
                column.ColumnName = "Value_" & iI
                column.DataType = Type.GetType("System.String")
                myTabulka.Columns.Add(column)
            Next

            For jj As Integer = 0 To dt.Columns.Count - 1

                Dim myColumnValues = dt.Columns(jj).ColumnName
                Dim oRow = myTabulka.NewRow()
                oRow("Item") = myColumnValues
                For iii As Integer = 0 To dt.Rows.Count - 1
                    ' Value_ columns are numbered from 1 while record indexes start at 0, hence
                    ' iii + 1.
                    oRow("Value_" & iii + 1) = dt.Rows(iii)(jj)
                Next
                myTabulka.Rows.Add(oRow)

            Next

            ' Row-header selection is set before binding because ColumnHeaderSelect is rejected
            ' while any column is automatically sortable. The columns are made NotSortable below,
            ' and only then is ColumnHeaderSelect applied.
            dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            dgvObject.DataSource = myTabulka

            For Each oCol As DataGridViewColumn In dgvObject.Columns
                oCol.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            For Each oRow As DataGridViewRow In dgvObject.Rows
                ' The Item text is copied into each row header, so the field names stay visible
                ' after the first column is hidden.
                oRow.HeaderCell.Value = oRow.Cells(0).Value
            Next

            dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

            dgvObject.Columns(0).Visible = False

            dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
        End If
    End Sub

    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        ' A right click on a record column header (index above 0) attaches ContextMenuStrip1 to
        ' the grid. Nothing in this handler removes it again.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = dgvObject.HitTest(e.X, e.Y)

            If hti.Type = DataGridViewHitTestType.ColumnHeader Then
                If hti.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = ContextMenuStrip1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects the first-row value of the chosen record columns and passes them to DeleteObj after
    ''' a Yes confirmation. No and Cancel both leave the data untouched, and the status label keeps
    ''' its working text.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click

        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()

        ' check monitoring and area
        If IsNothing(cbArea.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(cbMonit.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(cbObject.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        ' GetColumnCount with DataGridViewElementStates.None counts all columns, including the
        ' hidden Item column. More than 2 means several records are shown, so at least one column
        ' must be selected.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        '' result string
        Dim myResult As String

        '' add list and creta result string
        Dim myList As New List(Of Integer)

        ' With exactly two columns (Item plus Value_1) only one record is shown, and column 1 is
        ' used without needing a selection.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            ' Row 0 holds the first field returned by SELECT *, and its value is converted to
            ' Integer when added to the list.
            myList.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each oCol As DataGridViewColumn In dgvObject.SelectedColumns
                ' In multi-record mode, selected columns whose first-row value is not numeric are
                ' skipped, so the list may end up empty.
                If IsNumeric(dgvObject.Rows(0).Cells(oCol.Index).Value) = True Then
                    myList.Add(dgvObject.Rows(0).Cells(oCol.Index).Value)
                End If
            Next
        End If

        '' result string
        myResult = String.Join(", ", myList.ToArray())

        ' The confirmation lists the collected values joined with commas, so 17 and 23 appear as
        ' 17, 23.
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & myResult & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fHGEdit")) = MsgBoxResult.Yes Then
            DeleteObj(myList)
        End If

    End Sub

End Class
