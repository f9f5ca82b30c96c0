' Adds monitoring points to a MySQL database, either one at a time from the form's text boxes or
' in bulk from a pasted grid, and shows one stored point. Each new point goes into Objects_pnts
' inside a transaction, and its generated OID is read back with LAST_INSERT_ID on the same open
' connection. That OID then keys the follow-up rows in OrderObjects, ObjectsRL and Objects_data.
' The shared connection conn is opened and closed around each statement, so the handlers leave it
' closed. After inserting, the area and type pair is appended to sAreasEdited and ReadObject
' reloads the area.
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Resources
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Net.Mail

Partial Public Class fTiltEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates one object from the single-entry fields. It first checks that the area has no object
    ''' of that name, then inserts the point and reads back its OID. That OID keys the order row, an
    ''' optional reference level row and optional tilt and subsidence limit rows.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        Dim mySQL As String
        ' CheckInput gates everything; on failure only the status label changes and nothing is
        ' written.
        If Not CheckInput() Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()

            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim nameString As String = tbName.Text
        ' Decimal commas become points so the database gets a dot-decimal number, e.g. "14,25"
        ' becomes "14.25"; the same replacement is applied to every numeric field below.
        Dim xString As String = tbX.Text.Replace(",", ".")
        Dim yString As String = tbY.Text.Replace(",", ".")
        ' SelectedItem is dereferenced directly, so an area and a monitoring type must be selected
        ' before this runs.
        Dim areaString As String = cbArea.SelectedItem.ToString
        Dim monitorString As String = cbMonit.SelectedItem.ToString
        ' Optional fields default to DBNull.Value so an empty text box is stored as SQL NULL
        ' rather than an empty string; Object is needed to hold either DBNull or a String.
        Dim descString As Object = DBNull.Value
        If tbDesc.Text <> "" Then descString = tbDesc.Text
        Dim positionString As Object = DBNull.Value
        If tbStationing.Text <> "" Then positionString = tbStationing.Text.Replace(",", ".")
        Dim depthString As Object = DBNull.Value
        If tbDepth.Text <> "" Then depthString = tbDepth.Text.Replace(",", ".")

        Dim sSQL As String
        Dim mDataAdapter As MySqlDataAdapter
        Dim dtw As DataTable
        Dim adptr As MySqlDataAdapter
        Dim cmd As MySqlCommand
        Dim Max As Integer

        ' Short_name must be unique only within an Area; the same name in another area passes this
        ' check.
        sSQL = "SELECT Short_name FROM Objects_pnts WHERE Area=@area AND Short_name=@name;"
        mDataAdapter = New MySqlDataAdapter(sSQL, conn)
        mDataAdapter.SelectCommand.Parameters.AddWithValue("@area", areaString)
        mDataAdapter.SelectCommand.Parameters.AddWithValue("@name", nameString)

        dtw = New DataTable
        dtw.Clear()
        mDataAdapter.Fill(dtw)

        ' Any match aborts creation with a warning, so re-clicking Create never produces a
        ' duplicate within the area.
        If dtw.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") & " '" & nameString & "' " & LocRM.GetString("sMsg3_fAdd_Object"),
                   MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
            Me.Refresh()

            ' The transaction wraps only the Objects_pnts insert and the OID read; the later
            ' inserts run as separate statements outside it.
            cmd = New MySqlCommand("START TRANSACTION;", conn)
            Dim IdObject As Integer
            Try
            ' If any step in this Try throws, the Finally closes the connection and the exception
            ' leaves the method, so none of the dependent rows below are written.
            conn.Open()
            cmd.ExecuteNonQuery()
            mySQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description )" &
                    " VALUES ( null, null, @name, @area, @type, @lat, @lon, @position, @depth, @desc );"

            cmd = New MySqlCommand(mySQL, conn)
            cmd.Parameters.AddWithValue("@name", nameString)
            cmd.Parameters.AddWithValue("@area", areaString)
            cmd.Parameters.AddWithValue("@type", monitorString)
            ' Y is bound to latitude and X to longitude.
            cmd.Parameters.AddWithValue("@lat", yString)
            cmd.Parameters.AddWithValue("@lon", xString)
            cmd.Parameters.AddWithValue("@position", positionString)
            cmd.Parameters.AddWithValue("@depth", depthString)
            cmd.Parameters.AddWithValue("@desc", descString)
            cmd.ExecuteNonQuery()

            ' LAST_INSERT_ID is per connection in MySQL, so it must be read here before conn is
            ' closed; after a reopen it would not refer to this insert.
            adptr = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
            dtw = New DataTable

            dtw.Clear()
            adptr.Fill(dtw)

            IdObject = dtw.Rows(0)("OID")

            cmd = New MySqlCommand("COMMIT;", conn)
            cmd.ExecuteNonQuery()

            conn.Close()
            Finally
                If conn.State = ConnectionState.Open Then conn.Close()
            End Try

            sSQL = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
            dtw = New DataTable
            mDataAdapter = New MySqlDataAdapter(sSQL, conn)
            dtw.Clear()
            mDataAdapter.Fill(dtw)

            ' MAX over an empty table yields NULL, which is treated as 0: with no rows the new Ord
            ' is 1, with a current maximum of 7 it is 8.
            Max = If(IsDBNull(dtw.Rows(0).Item(0)), 0, dtw.Rows(0).Item(0)) + 1

            ' IdObject and Max are Integers from this code, so concatenating them into the SQL is
            ' limited to numbers; the text fields stay parameterised.
            mySQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & IdObject & ", " & Max & ", @name, @area );"

            cmd = New MySqlCommand(mySQL, conn)
            cmd.Parameters.AddWithValue("@name", nameString)
            cmd.Parameters.AddWithValue("@area", areaString)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' A reference level is stored only when tbRL is filled; tbDatRL must then hold text
            ' that CDate can parse under the current culture, or CDate throws.
            If tbRL.Text <> "" Then
                ' The date is reformatted to ISO year-month-day so MySQL reads it regardless of
                ' the user's locale.
                Dim myDateString As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
                Dim myRLString As String = tbRL.Text.Replace(",", ".")
                mySQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & IdObject & ", @name, @date, @rl );"

                cmd = New MySqlCommand(mySQL, conn)
                cmd.Parameters.AddWithValue("@name", nameString)
                cmd.Parameters.AddWithValue("@date", myDateString)
                cmd.Parameters.AddWithValue("@rl", myRLString)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End If

            ' -------- add default limit values -------------
            If tbLimitValueTilt.Text <> "" Then
                sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES " &
                    "(" & IdObject & ", @name, @area, 'limit_tilt', null, @value);"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@name", nameString)
                cmd.Parameters.AddWithValue("@area", areaString)
                cmd.Parameters.AddWithValue("@value", tbLimitValueTilt.Text.Replace(",", "."))
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End If
            If tbLimitValueSubs.Text <> "" Then
                sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES " &
                    "(" & IdObject & ", @name, @area, 'limit_subs', null, @value);"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@name", nameString)
                cmd.Parameters.AddWithValue("@area", areaString)
                cmd.Parameters.AddWithValue("@value", tbLimitValueSubs.Text.Replace(",", "."))
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End If

            ' Reloads the objects of the current area and type so the new object shows up in the
            ' form.
            Call ReadObject(areaString, monitorString)

            Dim myList As New List(Of String)
            myList.Add(areaString)
            myList.Add(monitorString)
            ' Records the area and type pair as edited; the same pair can be appended more than
            ' once.
            sAreasEdited.Add(myList)
        End If

        myStatusLabel.Text = LocRM.GetString("Ready")
        Me.Refresh()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' PasteClipboard returns Nothing when it produces no table, in which case the grid is left
    ''' untouched.
    ''' </summary>
    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        Dim dt As DataTable
        dt = PasteClipboard()
        If Not IsNothing(dt) Then
            Call FillDGVBatchBHs(dt)
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The data source is detached first because DataGridView.Rows.Clear throws while the grid is
    ''' data-bound.
    ''' </summary>
    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Bulk import from dgvBatchBHs. Row 0 holds combo-box cells whose chosen captions say which
    ''' field each column carries, and object data starts at row 2. Each data row then goes through
    ''' the same insert sequence as btCreate_Click.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click
        ' Fewer than three rows means there is no data row past the first two, so nothing would be
        ' imported.
        If dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        Call VycistitDGV(dgvBatchBHs)

        If Not CheckInputBatch() Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        ' Columns for name, X and Y fall back to index 0 when no header matches; optional columns
        ' start at -1, which later means absent and is skipped.
        Dim iColName, iColX, iColY, iColDepth, iColStationing As Integer
        iColDepth = -1
        iColStationing = -1
        Dim iColRL As Integer
        Dim iColDaRL As Integer
        Dim iColDescription As Integer = -1
        Dim iColLimitTilt As Integer = -1
        Dim iColLimitSubs As Integer = -1
        For iId = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvcomboRow0cell As New DataGridViewComboBoxCell
            ' Headers are matched against localized resource strings, except the coordinate
            ' columns, whose captions are fixed literals; if two columns carry the same caption,
            ' the rightmost one wins.
            dgvcomboRow0cell = dgvBatchBHs.Rows(0).Cells(iId)
            If LocRM.GetString("myName") = dgvcomboRow0cell.Value Then
                iColName = iId
            End If
            If dgvcomboRow0cell.Value = "Longitude_X" Then
                iColX = iId
            End If
            If dgvcomboRow0cell.Value = "Latitude_Y" Then
                iColY = iId
            End If
            If dgvcomboRow0cell.Value = LocRM.GetString("sLbl6_fAdd_Object") Then
                iColRL = iId
            End If
            If dgvcomboRow0cell.Value = LocRM.GetString("myDate") Then
                iColDaRL = iId
            End If
            If dgvcomboRow0cell.Value = LocRM.GetString("Depth") Then
                iColDepth = iId
            End If
            If dgvcomboRow0cell.Value = LocRM.GetString("Stationing") Then
                iColStationing = iId
            End If
            If LocRM.GetString("Description") = dgvcomboRow0cell.Value Then
                iColDescription = iId
            End If
            ' Limit columns are recognised by a composite caption, the localized limit word, a
            ' spaced hyphen, then the localized tilt or subsidence word.
            If dgvcomboRow0cell.Value = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("Tilt") Then
                iColLimitTilt = iId
            End If
            If dgvcomboRow0cell.Value = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("Subsidence") Then
                iColLimitSubs = iId
            End If
        Next

        ' select max ord in OrderObjects
        Dim sSQL As String = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        Dim dtw = New DataTable
        Dim mDataAdapter = New MySqlDataAdapter(sSQL, conn)
        dtw.Clear()
        mDataAdapter.Fill(dtw)

        ' The order base is read once for the whole batch, so every row's Ord is derived from this
        ' same starting value.
        Dim Max As Integer = If(IsDBNull(dtw.Rows(0).Item(0)), 0, dtw.Rows(0).Item(0)) + 1

        ' Assigning SelectedItem to a String relies on the combo items being strings.
        Dim areaString As String = cbArea.SelectedItem
        Dim monitorString As String = cbMonit.SelectedItem

        ' Indexes 0 and 1 are skipped, so rows 2 to Count - 1 are the objects inserted.
        For i = 2 To dgvBatchBHs.Rows.Count - 1

            myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(i).Cells(iColName).Value.ToString
            Me.Refresh()

            Dim nameString As String = dgvBatchBHs.Rows(i).Cells(iColName).Value.ToString
            Dim xString As String = dgvBatchBHs.Rows(i).Cells(iColX).Value.ToString.Replace(",", ".")
            Dim yString As String = dgvBatchBHs.Rows(i).Cells(iColY).Value.ToString.Replace(",", ".")
            Dim depthString As Object = DBNull.Value
            Dim positionString As Object = DBNull.Value
            Dim descString As Object = DBNull.Value
            If iColDepth >= 0 Then
                ' Each optional cell is tested for DBNull before the empty-string comparison, so a
                ' null cell is never compared with text; only a non-empty value replaces the
                ' DBNull default.
                If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iColDepth).Value) Then
                    If Not dgvBatchBHs.Rows(i).Cells(iColDepth).Value = "" Then
                        depthString = dgvBatchBHs.Rows(i).Cells(iColDepth).Value.ToString.Replace(",", ".")
                    End If
                End If
            End If
            If iColStationing >= 0 Then
                If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iColStationing).Value) Then
                    If Not dgvBatchBHs.Rows(i).Cells(iColStationing).Value = "" Then
                        positionString = dgvBatchBHs.Rows(i).Cells(iColStationing).Value.ToString.Replace(",", ".")
                    End If
                End If
            End If
            If iColDescription >= 0 Then
                If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iColDescription).Value) Then
                    If Not dgvBatchBHs.Rows(i).Cells(iColDescription).Value = "" Then
                        descString = dgvBatchBHs.Rows(i).Cells(iColDescription).Value.ToString
                    End If
                End If
            End If

            Dim mySQL As String
            Dim cmd = New MySqlCommand("START TRANSACTION;", conn)
            Dim IdObject As Integer
            ' If a row fails here, the exception leaves the loop, so rows already inserted stay in
            ' the database and later rows are not processed.
            Try
            conn.Open()
            cmd.ExecuteNonQuery()

            mySQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description )" &
                    " VALUES ( null, null, @name, @area, @type, @lat, @lon, @position, @depth, @desc );"

            cmd = New MySqlCommand(mySQL, conn)
            cmd.Parameters.AddWithValue("@name", nameString)
            cmd.Parameters.AddWithValue("@area", areaString)
            cmd.Parameters.AddWithValue("@type", monitorString)
            cmd.Parameters.AddWithValue("@lat", yString)
            cmd.Parameters.AddWithValue("@lon", xString)
            cmd.Parameters.AddWithValue("@position", positionString)
            cmd.Parameters.AddWithValue("@depth", depthString)
            cmd.Parameters.AddWithValue("@desc", descString)
            cmd.ExecuteNonQuery()

            ' OID is read on the still-open connection for the same per-connection reason as in
            ' btCreate_Click.
            Dim adptr = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
            dtw = New DataTable
            dtw.Clear()
            adptr.Fill(dtw)

            IdObject = dtw.Rows(0)("OID")
            cmd = New MySqlCommand("COMMIT;", conn)
            cmd.ExecuteNonQuery()
            conn.Close()
            Finally
                If conn.State = ConnectionState.Open Then conn.Close()
            End Try

            ' Ord adds the row index to the base, e.g. with a stored maximum of 9 the base is 10
            ' and the first data row (i = 2) gets Ord 12, the next 13.
            mySQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & IdObject & ", " & Max + i & ", @name, @area );"

            cmd = New MySqlCommand(mySQL, conn)
            cmd.Parameters.AddWithValue("@name", nameString)
            cmd.Parameters.AddWithValue("@area", areaString)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' insert RL 
            If iColRL > 0 Then
                ' A reference level is written only when its cell is non-empty; the date is then
                ' taken from the column mapped as date and must be parseable by CDate.
                If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iColRL).Value) Then
                    If Not dgvBatchBHs.Rows(i).Cells(iColRL).Value = "" Then
                        Dim myRLString As String = dgvBatchBHs.Rows(i).Cells(iColRL).Value.ToString.Replace(",", ".")
                        Dim myDateString As String = Format(CDate(dgvBatchBHs.Rows(i).Cells(iColDaRL).Value.ToString), "yyyy-MM-dd")
                        mySQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & IdObject & ", @name, @date, @rl );"

                        cmd = New MySqlCommand(mySQL, conn)
                        cmd.Parameters.AddWithValue("@name", nameString)
                        cmd.Parameters.AddWithValue("@date", myDateString)
                        cmd.Parameters.AddWithValue("@rl", myRLString)
                        conn.Open()
                        cmd.ExecuteNonQuery()
                        conn.Close()
                    End If
                End If
            End If
            'insert limit values
            If iColLimitTilt >= 0 Then
                If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iColLimitTilt).Value) Then
                    If Not dgvBatchBHs.Rows(i).Cells(iColLimitTilt).Value = "" Then
                        sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES " &
                            "(" & IdObject & ", @name, @area, 'limit_tilt', null, @value);"
                        cmd = New MySqlCommand(sSQL, conn)
                        cmd.Parameters.AddWithValue("@name", nameString)
                        cmd.Parameters.AddWithValue("@area", areaString)
                        cmd.Parameters.AddWithValue("@value", dgvBatchBHs.Rows(i).Cells(iColLimitTilt).Value.ToString.Replace(",", "."))
                        conn.Open()
                        cmd.ExecuteNonQuery()
                        conn.Close()
                    End If
                End If
            End If
            If iColLimitSubs >= 0 Then
                If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iColLimitSubs).Value) Then
                    If Not dgvBatchBHs.Rows(i).Cells(iColLimitSubs).Value = "" Then
                        sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES " &
                            "(" & IdObject & ", @name, @area, 'limit_subs', null, @value);"
                        cmd = New MySqlCommand(sSQL, conn)
                        cmd.Parameters.AddWithValue("@name", nameString)
                        cmd.Parameters.AddWithValue("@area", areaString)
                        cmd.Parameters.AddWithValue("@value", dgvBatchBHs.Rows(i).Cells(iColLimitSubs).Value.ToString.Replace(",", "."))
                        conn.Open()
                        cmd.ExecuteNonQuery()
                        conn.Close()
                    End If
                End If
            End If

        Next

        Dim myList As New List(Of String)
        myList.Add(areaString)
        myList.Add(monitorString)
        sAreasEdited.Add(myList)

        ' The area and type are read back from the combo boxes for the reload, guarded only on the
        ' area selection.
        If Not IsNothing(cbArea.SelectedItem) Then Call ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)

        myStatusLabel.Text = LocRM.GetString("sLbl1_fMap")
        Me.Refresh()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the selected object's stored record transposed: each database column becomes a grid
    ''' row, with its name in Item and one Value_n column per matching record. One match with ten
    ''' columns gives ten rows of Item plus Value_1.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If Not IsNothing(cbObject.SelectedItem) Then
            Dim areaString As String = cbArea.SelectedItem.ToString
            Dim objectString As String = cbObject.SelectedItem.ToString

            Dim sSQL As String = "SELECT * FROM Objects_pnts WHERE Area=@area AND Short_name=@name;"
            Dim mDataAdapter As New MySqlDataAdapter(sSQL, conn)
            mDataAdapter.SelectCommand.Parameters.AddWithValue("@area", areaString)
            mDataAdapter.SelectCommand.Parameters.AddWithValue("@name", objectString)
            Dim dtw As New DataTable
            dtw.Clear()
            mDataAdapter.Fill(dtw)
            Dim dtNew = New DataTable
            Dim dc As New DataColumn
            dc.ColumnName = "Item"
            dc.DataType = System.Type.GetType("System.String")
            dtNew.Columns.Add(dc)
            Dim i = 0
            ' One Value column is added per returned row; the loop variable is only counted.
            For Each rowTemp In dtw.Rows
                i += 1
                dc = New DataColumn
                dc.ColumnName = "Value_" & i
                dc.DataType = System.Type.GetType("System.String")
                dtNew.Columns.Add(dc)
            Next
            For c = 0 To dtw.Columns.Count - 1
                Dim drNew = dtNew.NewRow
                drNew("Item") = dtw.Columns(c).ColumnName
                For r = 0 To dtw.Rows.Count - 1
                    ' Values are stored in String columns, so each field is converted to text when
                    ' assigned.
                    drNew("Value_" & r + 1) = dtw.Rows(r)(c)
                Next
                dtNew.Rows.Add(drNew)
            Next

            ' Selection mode is set to row-header selection before binding and switched back to
            ' column-header selection only after sorting is disabled. DataGridView refuses
            ' ColumnHeaderSelect while any column is still sortable.
            dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

            dgvObject.DataSource = dtNew

            For Each dr As DataGridViewColumn In dgvObject.Columns
                dr.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            For Each dr As DataGridViewRow In dgvObject.Rows
                ' Each row header shows the field name, so the Item column is then hidden as
                ' redundant.
                dr.HeaderCell.Value = dr.Cells(0).Value
            Next

            dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            dgvObject.Columns(0).Visible = False

            dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
        End If
    End Sub

    ''' <summary>
    ''' On a right click over a column header, except the hidden Item column at index 0, the grid's
    ''' context menu is set to ContextMenuStrip1.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim mHitTest As DataGridView.HitTestInfo
            mHitTest = dgvObject.HitTest(e.X, e.Y)
            If mHitTest.Type = DataGridViewHitTestType.ColumnHeader Then
                If mHitTest.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = ContextMenuStrip1
                End If
            End If
        End If
    End Sub

End Class
