' Adds, shows and deletes monitoring points in a MySQL database from the deformation editing form,
' and loads a point's stored depth values. A single point comes from text boxes and a batch comes
' from a pasted grid whose first row chooses what each column holds. Each point is written in its
' own transaction on the shared connection conn: a row in Objects_pnts, its generated OID read
' back with LAST_INSERT_ID, then rows in OrderObjects and ObjectsRL that reuse that OID. After an
' insert, the area and monitoring type pair is appended to sAreasEdited and ReadObject is called
' with them. Choosing a point shows its columns turned into rows, and that grid feeds the delete
' button.
Imports MySql.Data.MySqlClient
Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form

#Region "Declaration of variables"

#End Region

#Region "Create table and insert data into DB"

    ''' <summary>
    ''' Creates one point from the text boxes; the order is validate, reject a duplicate, insert
    ''' three linked rows in one transaction, then refresh the list and record the edited area and
    ''' type.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click

        If Not CheckInput() Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") ' Ready
            Me.Refresh()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim sq As String
        Dim cmd As MySqlCommand

        Dim sBH As String = tbName.Text
        ' Replacing commas lets a decimal comma be stored with a dot, so "12,5" is sent as "12.5";
        ' X is later bound to Lon_dec and Y to Lat_dec.
        Dim sX As String = tbX.Text.Replace(",", ".")
        Dim sY As String = tbY.Text.Replace(",", ".")

        Dim sArea As String = cbArea.SelectedItem.ToString
        Dim sMonit As String = cbMonit.SelectedItem.ToString

        ' Optional fields start as DBNull.Value, so an empty text box is stored as SQL NULL rather
        ' than as an empty string.
        Dim sDesc As Object = DBNull.Value
        If tbDesc.Text <> "" Then sDesc = tbDesc.Text

        Dim sStat As Object = DBNull.Value
        If tbStationing.Text <> "" Then sStat = tbStationing.Text.Replace(",", ".")

        Dim sDepth As Object = DBNull.Value
        If tbDepth.Text <> "" Then sDepth = tbDepth.Text.Replace(",", ".")

        ' Check, whether Point doesn't exist already:
        Dim dts As New DataTable
        ' The duplicate test matches Area and Short_name only, so the same name is refused in one
        ' area even for a different monitoring type, but is accepted in another area.
        sq = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
        Dim adp As New MySqlDataAdapter(sq, conn)
        adp.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adp.SelectCommand.Parameters.AddWithValue("@Name", sBH)
        dts.Clear()
        ' The connection is not opened here; Fill opens a closed connection itself and closes it
        ' again afterwards.
        adp.Fill(dts)

        If dts.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") & " '" & sBH & "' " & LocRM.GetString("sMsg3_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") ' Ready
            Me.Refresh()
            Exit Sub
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
        Me.Refresh()

        Dim utx As MySqlCommand

        utx = New MySqlCommand("START TRANSACTION;", conn)
        ' The connection is opened explicitly so that START TRANSACTION, the inserts,
        ' LAST_INSERT_ID and COMMIT all run in the same session; LAST_INSERT_ID and the
        ' transaction belong to that session only.
        conn.Open()
        Try
            utx.ExecuteNonQuery()

            ' 1) Table: Objects
            sq = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description ) VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @Stat, @Depth, @Desc );"
            ' OID is passed as null, so the database assigns it; OrigID is also left null.
            cmd = New MySqlCommand(sq, conn)
            cmd.Parameters.AddWithValue("@Name", sBH)
            cmd.Parameters.AddWithValue("@Area", sArea)
            cmd.Parameters.AddWithValue("@Type", sMonit)
            cmd.Parameters.AddWithValue("@Lat", sY)
            cmd.Parameters.AddWithValue("@Lon", sX)
            cmd.Parameters.AddWithValue("@Stat", sStat)
            cmd.Parameters.AddWithValue("@Depth", sDepth)
            cmd.Parameters.AddWithValue("@Desc", sDesc)
            cmd.ExecuteNonQuery()

            ' Read OID:
            adp = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
            dts = New DataTable
            dts.Clear()
            adp.Fill(dts)
            ' LAST_INSERT_ID returns the OID generated by the insert just above on this session,
            ' and this value links the OrderObjects and ObjectsRL rows to the new point.
            Dim iObjID As Integer = dts.Rows(0)("OID")

            ' 2) Table: OrderObjects
            sq = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
            dts = New DataTable
            adp = New MySqlDataAdapter(sq, conn)
            dts.Clear()
            adp.Fill(dts)
            ' The new point goes after the highest existing order; with a maximum of 41 it gets
            ' 42, and an empty table gives NULL, which becomes 0 and so 1.
            Dim iOrd As Integer = If(IsDBNull(dts.Rows(0)(0)), 0, CInt(dts.Rows(0)(0))) + 1

            sq = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & iObjID & ", " & iOrd & ", @Name, @Area );"
            cmd = New MySqlCommand(sq, conn)
            cmd.Parameters.AddWithValue("@Name", sBH)
            cmd.Parameters.AddWithValue("@Area", sArea)
            cmd.ExecuteNonQuery()

            ' 3) Table: ObjectRL
            Dim sRLDateStr As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")

            ' The RL date was parsed with CDate using the current culture and then rewritten as
            ' yyyy-MM-dd, which is the form MySQL reads as a date.
            Dim sRL As String = tbRL.Text.Replace(",", ".")
            sq = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & iObjID & ", @Name, @Date, @RL );"
            cmd = New MySqlCommand(sq, conn)
            cmd.Parameters.AddWithValue("@Name", sBH)
            cmd.Parameters.AddWithValue("@Date", sRLDateStr)
            cmd.Parameters.AddWithValue("@RL", sRL)
            cmd.ExecuteNonQuery()

            utx = New MySqlCommand("COMMIT;", conn)
            utx.ExecuteNonQuery()
        Catch
            utx = New MySqlCommand("ROLLBACK;", conn)
            utx.ExecuteNonQuery()
            Throw
        Finally
            conn.Close()
        End Try

        ' Only runs after a successful commit. The pair is added without checking for an existing
        ' entry, so repeated inserts append the same area and type again.
        ReadObject(sArea, sMonit)

        Dim sArea_Monit As New Generic.List(Of String)
        sArea_Monit.Add(sArea)
        sArea_Monit.Add(sMonit)
        sAreasEdited.Add(sArea_Monit)

        myStatusLabel.Text = LocRM.GetString("Ready")
        Me.Refresh()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Pasting replaces the batch grid with clipboard data; when PasteClipboard returns Nothing the
    ''' grid is left unchanged.
    ''' </summary>
    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click

        Dim dt As DataTable = PasteClipboard()

        If IsNothing(dt) Then Exit Sub

        FillDGVBatchBHs(dt)

        Me.Refresh()

    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click

        ' The data source is removed first because Rows.Clear is not allowed on a bound grid;
        ' clearing the columns as well removes the heading row, so the next paste builds it again.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()

    End Sub

    ''' <summary>
    ''' Inserts every pasted row as a point. Row 0 holds the combo cells naming each column and data
    ''' starts at row 2, so fewer than three rows means there is nothing to insert.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click

        If dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit")) ' No data found!
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") ' Ready
            Me.Refresh()
            Exit Sub
        End If

        VycistitDGV(dgvBatchBHs)

        If Not CheckInputBatch() Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit")) ' Input data incorrect.
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") ' Ready
            Me.Refresh()
            Exit Sub
        End If

        Dim iNameCol As Integer
        Dim iXCol As Integer
        Dim iYCol As Integer
        Dim iDateCol As Integer
        Dim iRLCol As Integer
        ' The optional columns start at -1 to mark "not chosen", and every later read checks for
        ' that before touching a cell.
        Dim iDepthCol As Integer = -1
        Dim iStatCol As Integer = -1
        Dim iDescCol As Integer = -1

        Dim dCmb As DataGridViewComboBoxCell
        ' Each heading in row 0 is matched against localized texts, except the coordinate
        ' headings, which are fixed strings; if two columns carry the same heading, the later one
        ' wins.
        For c = 0 To dgvBatchBHs.Columns.Count - 1
            dCmb = New DataGridViewComboBoxCell
            dCmb = dgvBatchBHs.Rows(0).Cells(c)

            If LocRM.GetString("myName") = dCmb.Value Then iNameCol = c
            If dCmb.Value = "Longitude_X" Then iXCol = c
            If dCmb.Value = "Latitude_Y" Then iYCol = c
            If dCmb.Value = LocRM.GetString("sLbl6_fAdd_Object") Then iRLCol = c
            If dCmb.Value = LocRM.GetString("myDate") Then iDateCol = c
            If dCmb.Value = LocRM.GetString("Depth") Then iDepthCol = c
            If dCmb.Value = LocRM.GetString("Stationing") Then iStatCol = c
            If LocRM.GetString("Description") = dCmb.Value Then iDescCol = c
        Next

        Dim sq As String
        Dim cmd As MySqlCommand

        ' The maximum order is read once before the loop, and each row gets iOrd + r; with a
        ' maximum of 10, iOrd is 11 and rows 2 and 3 get orders 13 and 14.
        sq = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        Dim dts As New DataTable
        Dim adp As New MySqlDataAdapter(sq, conn)
        dts.Clear()
        adp.Fill(dts)
        Dim iOrd As Integer = If(IsDBNull(dts.Rows(0)(0)), 0, CInt(dts.Rows(0)(0))) + 1

        Dim sArea As String = cbArea.SelectedItem
        Dim sMonit As String = cbMonit.SelectedItem

        ' Each row has its own transaction. If a row fails, only that row is rolled back and the
        ' exception is raised again; earlier rows stay committed and later rows are not attempted.
        For r As Integer = 2 To dgvBatchBHs.Rows.Count - 1

            myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(r).Cells(iNameCol).Value.ToString
            Me.Refresh()

            ' Inserted table row:
            Dim sBH As String = dgvBatchBHs.Rows(r).Cells(iNameCol).Value.ToString()
            Dim sX As String = dgvBatchBHs.Rows(r).Cells(iXCol).Value.ToString.Replace(",", ".")
            Dim sY As String = dgvBatchBHs.Rows(r).Cells(iYCol).Value.ToString.Replace(",", ".")

            Dim sRL As String = dgvBatchBHs.Rows(r).Cells(iRLCol).Value.ToString.Replace(",", ".")
            ' The date cell is parsed with the current culture and later written as yyyy-MM-dd for
            ' MySQL.
            Dim dDat As Date = CDate(dgvBatchBHs.Rows(r).Cells(iDateCol).Value.ToString)

            Dim sDepth As Object = DBNull.Value
            Dim sStat As Object = DBNull.Value
            Dim sDesc As Object = DBNull.Value

            ' AndAlso stops at the first false test, so a missing column or a DBNull cell is never
            ' compared with an empty string; any of these cases leaves the value as NULL.
            If iDepthCol >= 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iDepthCol).Value) AndAlso Not dgvBatchBHs.Rows(r).Cells(iDepthCol).Value = "" Then sDepth = dgvBatchBHs.Rows(r).Cells(iDepthCol).Value.ToString.Replace(",", ".")
            If iStatCol >= 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iStatCol).Value) AndAlso Not dgvBatchBHs.Rows(r).Cells(iStatCol).Value = "" Then sStat = dgvBatchBHs.Rows(r).Cells(iStatCol).Value.ToString.Replace(",", ".")
            If iDescCol >= 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iDescCol).Value) AndAlso Not dgvBatchBHs.Rows(r).Cells(iDescCol).Value = "" Then sDesc = dgvBatchBHs.Rows(r).Cells(iDescCol).Value.ToString

            Dim utx As MySqlCommand

            utx = New MySqlCommand("START TRANSACTION;", conn)
            conn.Open()
            Try
                utx.ExecuteNonQuery()

                ' 1) Table: Objects
                sq = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description ) VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @Stat, @Depth, @Desc );"
                cmd = New MySqlCommand(sq, conn)
                cmd.Parameters.AddWithValue("@Name", sBH)
                cmd.Parameters.AddWithValue("@Area", sArea)
                cmd.Parameters.AddWithValue("@Type", sMonit)
                cmd.Parameters.AddWithValue("@Lat", sY)
                cmd.Parameters.AddWithValue("@Lon", sX)
                cmd.Parameters.AddWithValue("@Stat", sStat)
                cmd.Parameters.AddWithValue("@Depth", sDepth)
                cmd.Parameters.AddWithValue("@Desc", sDesc)
                cmd.ExecuteNonQuery()

                ' Read OID:
                adp = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                dts = New DataTable
                dts.Clear()
                adp.Fill(dts)
                Dim iObjID As Integer = dts.Rows(0)("OID")

                ' 2) Table: OrderObjects
                sq = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & iObjID & ", " & iOrd + r & ", @Name, @Area );"
                cmd = New MySqlCommand(sq, conn)
                cmd.Parameters.AddWithValue("@Name", sBH)
                cmd.Parameters.AddWithValue("@Area", sArea)
                cmd.ExecuteNonQuery()

                ' 3) Table: ObjectRL
                Dim sRLDateStr As String = Format(dDat, "yyyy-MM-dd") ' in SQL Date must by in format yyyy-mm-dd
                sq = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & iObjID & ", @Name, @Date, @RL );"
                cmd = New MySqlCommand(sq, conn)
                cmd.Parameters.AddWithValue("@Name", sBH)
                cmd.Parameters.AddWithValue("@Date", sRLDateStr)
                cmd.Parameters.AddWithValue("@RL", sRL)
                cmd.ExecuteNonQuery()

                utx = New MySqlCommand("COMMIT;", conn)
                utx.ExecuteNonQuery()
            Catch
                utx = New MySqlCommand("ROLLBACK;", conn)
                utx.ExecuteNonQuery()
                Throw
            Finally
                conn.Close()
            End Try

        Next

        ' The area and type pair is recorded once for the whole batch, not once per row.
        Dim sArea_Monit As New Generic.List(Of String)
        sArea_Monit.Add(sArea)
        sArea_Monit.Add(sMonit)
        sAreasEdited.Add(sArea_Monit)

        ' Find if new BH belongs to current area: --> YES - add it to the Objects list
        If Not IsNothing(cbArea.SelectedItem) Then
            ' Reloads using the area and type still selected in the combo boxes, and only when an
            ' area is selected.
            ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
        End If

        myStatusLabel.Text = LocRM.GetString("sLbl1_fMap") ' Ready
        Me.Refresh()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Read object (tab Edit data)"

    ''' <summary>
    ''' Shows the chosen point with each database column as a row: Item holds the column name and
    ''' Value_n holds the value from the n-th matching record. Two records with ten columns give ten
    ''' rows and the columns Item, Value_1 and Value_2.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged

        If IsNothing(cbObject.SelectedItem) Then Exit Sub

        Dim sArea As String = cbArea.SelectedItem.ToString
        Dim sbh As String = cbObject.SelectedItem.ToString

        Dim sq As String = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
        Dim adp As New MySqlDataAdapter(sq, conn)
        adp.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adp.SelectCommand.Parameters.AddWithValue("@Name", sbh)
        Dim dt As New DataTable
        dt.Clear()
        adp.Fill(dt)

        Dim dtClone As New DataTable

        Dim column As New DataColumn()
        column.ColumnName = "Item"
        column.DataType = System.Type.GetType("System.String")
        dtClone.Columns.Add(column)

        Dim r As Integer = 0
        For Each row As DataRow In dt.Rows
            r += 1
            column = New DataColumn()
            column.ColumnName = "Value_" & r
            column.DataType = System.Type.GetType("System.String")
            dtClone.Columns.Add(column)
        Next

        For f As Integer = 0 To dt.Columns.Count - 1
            Dim krow As DataRow = dtClone.NewRow
            krow("Item") = dt.Columns(f).ColumnName
            For ff As Integer = 0 To dt.Rows.Count - 1
                ' Value_ & ff + 1 adds first and then joins, so record 0 fills Value_1.
                krow("Value_" & ff + 1) = dt.Rows(ff).Item(f)
            Next
            dtClone.Rows.Add(krow)
        Next

        ' Row-header selection is set before binding because ColumnHeaderSelect does not accept
        ' columns whose SortMode is Automatic. The new columns are made NotSortable before
        ' switching, so whole points can be selected by their column headers.
        dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

        dgvObject.DataSource = dtClone

        For Each col As DataGridViewColumn In dgvObject.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        For Each row As DataGridViewRow In dgvObject.Rows
            ' The row headers show the database column names, so the Item column can be hidden
            ' without losing the labels.
            row.HeaderCell.Value = row.Cells(0).Value
        Next

        dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

        dgvObject.Columns(0).Visible = False

        dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect


    End Sub

    ''' <summary>
    ''' A right click on any column header except index 0, which is the hidden Item column, attaches
    ''' ContextMenuStrip1 to the grid; nothing in this handler detaches it again.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown

        If Not e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub

        'the user clicked the right mouse button, 
        'which means a context sensitive menu may show
        'but firstly we need to find out 
        'if the user clicked the mouse on a row
        Dim CurrentHitTestInfoObject As DataGridView.HitTestInfo = dgvObject.HitTest(e.X, e.Y)

        If CurrentHitTestInfoObject.Type = Windows.Forms.DataGridViewHitTestType.ColumnHeader Then
            If Not CurrentHitTestInfoObject.ColumnIndex > 0 Then Exit Sub

            'show the context sensitive menu
            dgvObject.ContextMenuStrip = ContextMenuStrip1

        End If

    End Sub

    ''' <summary>
    ''' Deletes the points shown in dgvObject after area, type and point are all chosen and the user
    ''' confirms; the list of OIDs is passed to DeleteObj.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click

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

        ' If no cell is selected, prompt a message and exit
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then

            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub

        End If

        Dim iOIDList As New Generic.List(Of Integer)

        ' If only one column exists in the dgvObject:
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then

            iOIDList.Add(dgvObject.Rows(0).Cells(1).Value)

        Else

            ' For each selected object:
            For Each selCol As DataGridViewColumn In dgvObject.SelectedColumns

                ' Row 0 holds the first column returned by SELECT *, and its value is used as the
                ' OID; selected columns whose value is not numeric, such as the Item column, are
                ' skipped.
                If Not IsNumeric(dgvObject.Rows(0).Cells(selCol.Index).Value) Then Continue For
                iOIDList.Add(dgvObject.Rows(0).Cells(selCol.Index).Value)

            Next

        End If

        Dim sOIDList As String = String.Join(", ", iOIDList.ToArray())

        Dim iRet As Integer = MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sOIDList & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDeformoEdit"))

        ' Only Yes goes on; both No and Cancel leave the data unchanged.
        If Not iRet = vbYes Then Exit Sub

        DeleteObj(iOIDList)

    End Sub

#End Region

    ''' <summary>
    ''' Loads the stored deformo_depth values of the chosen point into dgvObjectDatalog, but only
    ''' when area, type and point all have a non-empty selection.
    ''' </summary>
    Private Sub cbObjectDatalog_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectDatalog.SelectedIndexChanged

        If Not IsNothing(cbArea.SelectedItem) AndAlso Not cbArea.SelectedItem = "" AndAlso Not IsNothing(cbMonit.SelectedItem) AndAlso Not cbMonit.SelectedItem = "" AndAlso Not IsNothing(cbObjectDatalog.SelectedItem) AndAlso Not cbObjectDatalog.SelectedItem = "" Then

            ' bUpload stays True while the grid is reloaded and goes back to False on both exit
            ' paths. bReplaceDatalogger becomes True only when stored values are found.
            bUpload = True
            bReplaceDatalogger = False

            Cursor.Current = Cursors.WaitCursor

            Dim sq As String = "SELECT OID FROM Objects_pnts WHERE Area = @Area AND Type = @Type AND Short_name = @Name;"
            Dim mda As New MySqlDataAdapter(sq, conn)
            mda.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
            mda.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
            mda.SelectCommand.Parameters.AddWithValue("@Name", CStr(cbObjectDatalog.SelectedItem))
            Dim dts As New DataTable
            dts.Clear()
            mda.Fill(dts)
            ' Exactly one matching point is required; with zero or several matches the grid is
            ' left unchanged and the selection is cleared, so that saving asks for a point.
            If Not dts.Rows.Count = 1 Then

                Cursor.Current = Cursors.Default

                bUpload = False
                cbObjectDatalog.SelectedIndex = -1
                Exit Sub

            End If

            dgvObjectDatalog.DataSource = Nothing
            ' The OID is kept in iOIDDatalogger for later use. It is built into the next query as
            ' a number taken from the database.
            iOIDDatalogger = dts.Rows(0)("OID")

            ' Rows are sorted by Depth, so the grid lists the values from the shallowest depth
            ' downward.
            sq = "SELECT OID, Short_name, Area, Parameter, ValPar, Depth FROM Objects_data WHERE Area = @Area AND OID = " & iOIDDatalogger & " AND Parameter = 'deformo_depth' ORDER BY Depth ASC;"
            mda = New MySqlDataAdapter(sq, conn)
            mda.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
            dts = New DataTable
            dts.Clear()
            mda.Fill(dts)

            Dim dtData As New DataTable

            Dim column As New DataColumn("Value", GetType(String))

            dtData.Columns.AddRange(New DataColumn() {column})

            If dts.Rows.Count > 0 Then
                bReplaceDatalogger = True
                For r As Integer = 0 To dts.Rows.Count - 1
                    Dim rowNew As DataRow = dtData.NewRow()
                    ' Each stored ValPar is converted by GetNumberFromString_NoTry; a value
                    ' without a number becomes an empty cell rather than being dropped, so the
                    ' grid keeps one row per stored depth.
                    Dim valDepth As Double? = GetNumberFromString_NoTry(dts.Rows(r)("ValPar"))
                    If valDepth.HasValue Then
                        rowNew(0) = valDepth

                    Else
                        rowNew(0) = ""

                    End If
                    dtData.Rows.Add(rowNew)
                Next
            End If

            ' When no stored values exist, the grid is still bound to the empty one-column table,
            ' so new values can be entered under the same heading.
            dgvObjectDatalog.DataSource = dtData
            dgvObjectDatalog.Columns(0).HeaderText = LocRM.GetString("myValues")
            dgvObjectDatalog.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

            Cursor.Current = Cursors.Default
            bUpload = False

        End If

    End Sub

End Class
