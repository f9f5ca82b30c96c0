' Adds, shows and deletes monitoring points (rows of Objects_pnts) for the area and monitoring
' type chosen in cbArea and cbMonit, using the MySQL connection held by the form in conn. The
' batch handler reads a grid whose row 0 names the columns and whose rows from index 2 on are
' points. It writes each point to Objects_pnts and OrderObjects, and where the cells are filled,
' to ObjectsRL and Objects_data. The one-by-one handlers show a point's Objects_pnts records in
' dgvObject turned on its side, so each record is a column, and deletion takes the OIDs from those
' columns. The datalogger handler looks up one point's OID and its 'limit_anfor' value, while the
' data adapters open a closed connection for their Fill calls.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Linq
Imports System.Drawing.Printing
Imports System.Text
Imports MySql.Data.MySqlClient
Imports MapWinGIS

Partial Public Class fDynamoEdit
    Inherits System.Windows.Forms.Form

#Region "Objects"
#Region "Objects--add batch"
    ''' <summary>
    ''' Imports each grid row from index 2 onward as a new point of the selected area and type. Row
    ''' 0 must hold the header text of each column and row 1 is not read here, so fewer than 3 rows
    ''' means there is no data and the handler stops before touching the database.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click

        If dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        ' The grid goes through VycistitDGV before CheckInputBatch checks it, so validation sees
        ' the grid as that call leaves it.
        VycistitDGV(dgvBatchBHs)

        If Not CheckInputBatch() Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        Dim iColName As Integer
        Dim iColX As Integer
        Dim iColY As Integer    'Latitude_Y
        Dim iColSheetRL As Integer
        Dim iColDate As Integer
        ' Name, X, Y, RL and date default to column 0 when no header matches, while the optional
        ' columns start at -1 so later code can tell an absent column from column 0.
        Dim iColDepth As Integer = -1
        Dim iColStationing As Integer = -1
        Dim iColDescription As Integer = -1
        Dim iColLimitValue As Integer = -1

        ' The first anchor_force parameter row supplies Param_name for the expected limit header
        ' "<LimitValue> - <Param_name>".
        Dim sDataRows() As DataRow = dtParameters.Select("Uni_name = 'anchor_force'")

        Dim i As Integer

        ' Columns are found by matching the localized header text in row 0. The optional ones stay
        ' -1 when no header matches, and later they are read only when found.
        For i = 0 To dgvBatchBHs.Columns.Count - 1 Step 1

            Dim rCell As New DataGridViewComboBoxCell
            rCell = dgvBatchBHs.Rows(0).Cells(i)

            If LocRM.GetString("myName") = rCell.Value Then
                iColName = i
            End If

            If rCell.Value = "Longitude_X" Then
                iColX = i
            End If

            If rCell.Value = "Latitude_Y" Then
                iColY = i
            End If

            If rCell.Value = LocRM.GetString("sLbl6_fAdd_Object") Then
                iColSheetRL = i
            End If

            If rCell.Value = LocRM.GetString("myDate") Then
                iColDate = i
            End If

            If rCell.Value = LocRM.GetString("Depth") Then
                iColDepth = i
            End If

            If rCell.Value = LocRM.GetString("Stationing") Then
                iColStationing = i
            End If

            If LocRM.GetString("Description") = rCell.Value Then
                iColDescription = i
            End If

            If LocRM.GetString("LimitValue") & " - " & sDataRows(0).Item("Param_name").ToString = rCell.Value Then
                iColLimitValue = i
            End If
        Next


        Dim sSqlStr As String

        sSqlStr = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"

        Dim dtOrder As New DataTable

        Dim daOrder As New MySqlDataAdapter(sSqlStr, conn)
        dtOrder.Clear()
        daOrder.Fill(dtOrder)

        ' An empty OrderObjects gives Max NULL, so the value is 0 + 1 = 1; with Max(Ord) = 10 it
        ' is 11. Each row r later gets largestOrdValue + r, so with 11 the first data row (r = 2)
        ' gets Ord 13 and the next gets 14.
        Dim largestOrdValue As Integer = If(IsDBNull(dtOrder.Rows(0)(0)), 0, CInt(dtOrder.Rows(0)(0))) + 1

        ' Area and type are read once before the loop, so every imported row gets the same pair.
        Dim cboArea As String = cbArea.SelectedItem
        Dim cboMonit As String = cbMonit.SelectedItem

        'Увод точек объекта
        Try
        For r As Integer = 2 To dgvBatchBHs.Rows.Count - 1 Step 1

            myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(r).Cells(iColName).Value.ToString

            Refresh()

            Dim sB As String = dgvBatchBHs.Rows(r).Cells(iColName).Value.ToString
            ' Decimal commas become dots, and the coordinates are sent to the database as text.
            Dim X1 As String = dgvBatchBHs.Rows(r).Cells(iColX).Value.ToString.Replace(",", ".")
            Dim Y1 As String = dgvBatchBHs.Rows(r).Cells(iColY).Value.ToString.Replace(",", ".") 'funguje jen na US-kulturu v .config

            ' The text "null" marks an absent optional value and becomes DBNull when the
            ' parameters are added, so a cell that literally reads "null" is stored as NULL too.
            Dim sD As String = "null"
            Dim sStationing As String = "null"
            Dim sDescription As String = Nothing


            ' An optional value is read only when its column was found and the cell is neither
            ' DBNull nor empty text.
            If iColDepth >= 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iColDepth).Value) AndAlso Not (dgvBatchBHs.Rows(r).Cells(iColDepth).Value = "") Then
                sD = dgvBatchBHs.Rows(r).Cells(iColDepth).Value.ToString.Replace(",", ".")
            End If

            If iColStationing >= 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iColStationing).Value) AndAlso Not (dgvBatchBHs.Rows(r).Cells(iColStationing).Value = "") Then
                sStationing = dgvBatchBHs.Rows(r).Cells(iColStationing).Value.ToString.Replace(",", ".")
            End If

            If iColDescription >= 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iColDescription).Value) AndAlso Not (dgvBatchBHs.Rows(r).Cells(iColDescription).Value = "") Then
                sDescription = dgvBatchBHs.Rows(r).Cells(iColDescription).Value.ToString
            End If


            ' The point insert and LAST_INSERT_ID share one transaction on one open connection,
            ' because LAST_INSERT_ID belongs to the session and would not return this insert's OID
            ' after a close and reopen.
            Dim addCMD3 As MySqlCommand = New MySqlCommand("START TRANSACTION;", conn)
            conn.Open()
            addCMD3.ExecuteNonQuery()

            sSqlStr = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description ) VALUES ( null, null, " &
                            "@Short_name, @Area, @Type, @Lat_dec, @Lon_dec, @MetricPoint, @Depth, @Description" &
                        " );"
            'Do úvahy se bere pouze 2D poloha, reálné 3D souřadnice nejsou importem měněny a jsou zastoupeny pouze množstvím vrstevnic (řádků do tabulky ObjectsRL)
            addCMD3 = New MySqlCommand(sSqlStr, conn)
            addCMD3.Parameters.AddWithValue("@Short_name", sB)
            addCMD3.Parameters.AddWithValue("@Area", cboArea)
            addCMD3.Parameters.AddWithValue("@Type", cboMonit)
            addCMD3.Parameters.AddWithValue("@Lat_dec", Y1)
            addCMD3.Parameters.AddWithValue("@Lon_dec", X1)
            addCMD3.Parameters.AddWithValue("@MetricPoint", If(sStationing = "null", CObj(DBNull.Value), sStationing))
            addCMD3.Parameters.AddWithValue("@Depth", If(sD = "null", CObj(DBNull.Value), sD))
            addCMD3.Parameters.AddWithValue("@Description", If(sDescription Is Nothing, CObj(DBNull.Value), sDescription))

            addCMD3.ExecuteNonQuery()

            daOrder = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
            dtOrder = New DataTable
            dtOrder.Clear()
            daOrder.Fill(dtOrder)
            Dim OIDForSecondTable As Integer

            ' This OID links the point to its rows in OrderObjects, ObjectsRL and Objects_data.
            OIDForSecondTable = dtOrder.Rows(0).Item("OID")
            ' The commit ends the transaction, and the follow-up inserts run outside it, each
            ' opening and closing conn on its own.
            addCMD3 = New MySqlCommand("COMMIT;", conn)
            addCMD3.ExecuteNonQuery()
            conn.Close()

            'aktualizuje tabulku OrderObjects
            sSqlStr = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & OIDForSecondTable & ", " & largestOrdValue + r & ", @Short_name, @Area );"
            ' OID and Ord are joined into the SQL as integers, while name and area go in as
            ' parameters.
            addCMD3 = New MySqlCommand(sSqlStr, conn)
            addCMD3.Parameters.AddWithValue("@Short_name", sB)
            addCMD3.Parameters.AddWithValue("@Area", cboArea)
            conn.Open()
            addCMD3.ExecuteNonQuery()
            conn.Close()

            'zapis kota
            If iColSheetRL > 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iColSheetRL).Value) AndAlso Not (dgvBatchBHs.Rows(r).Cells(iColSheetRL).Value = "") Then
                Dim sD2 As String = dgvBatchBHs.Rows(r).Cells(iColSheetRL).Value.ToString.Replace(",", ".")
                Dim sDatCr As String = Format(CType(dgvBatchBHs.Rows(r).Cells(iColDate).Value.ToString, Date), "yyyy-MM-dd")
                sSqlStr = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & OIDForSecondTable & ", @Short_name, '" & sDatCr & "', @RL );"

                addCMD3 = New MySqlCommand(sSqlStr, conn)
                addCMD3.Parameters.AddWithValue("@Short_name", sB)
                addCMD3.Parameters.AddWithValue("@RL", sD2)
                conn.Open()
                addCMD3.ExecuteNonQuery()
                conn.Close()
            End If

            'zapis limitnich hodnot
            If iColLimitValue >= 0 AndAlso Not IsDBNull(dgvBatchBHs.Rows(r).Cells(iColLimitValue).Value) AndAlso Not (dgvBatchBHs.Rows(r).Cells(iColLimitValue).Value = "") Then

                ' The limit is stored as an Objects_data row with Parameter 'limit_anfor' and a
                ' NULL depth, which is the row the datalogger handler reads back.
                sSqlStr = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) " &
                            "VALUES (" & OIDForSecondTable & ", @Short_name, @Area, 'limit_anfor', null" &
                            ", @ValPar);"

                addCMD3 = New MySqlCommand(sSqlStr, conn)
                addCMD3.Parameters.AddWithValue("@Short_name", sB)
                addCMD3.Parameters.AddWithValue("@Area", cboArea)
                addCMD3.Parameters.AddWithValue("@ValPar", dgvBatchBHs.Rows(r).Cells(iColLimitValue).Value.ToString.Replace(",", "."))
                conn.Open()
                addCMD3.ExecuteNonQuery()
                conn.Close()
            End If

        Next
        Catch
            ' Only work still uncommitted on conn is rolled back. Points of earlier rows, and this
            ' row's statements after its COMMIT, stay in the database, and the rethrow skips the
            ' reload below.
            If conn.State <> ConnectionState.Closed Then
                Try
                    Dim rollbackCMD As New MySqlCommand("ROLLBACK;", conn)
                    rollbackCMD.ExecuteNonQuery()
                Finally
                    conn.Close()
                End Try
            End If
            Throw
        End Try

        ' Each finished import adds its area and type pair to sAreasEdited without checking for an
        ' existing entry, and then ReadObject reloads the points.
        Dim lAreaType As New List(Of String)
        lAreaType.Add(cboArea)
        lAreaType.Add(cboMonit)
        sAreasEdited.Add(lAreaType)

        If Not IsNothing(cbArea.SelectedItem) Then ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)

        myStatusLabel.Text = LocRM.GetString("sLbl1_fMap")


        Refresh()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Objects--one by one"

    ''' <summary>
    ''' Shows every Objects_pnts record with the selected area and name, transposed so that each
    ''' table column becomes a grid row and each record becomes a column named Value_1, Value_2, and
    ''' so on. For example, 2 records with 12 table columns give 12 rows and the columns Item,
    ''' Value_1 and Value_2.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If Not IsNothing(cbObject.SelectedItem) Then
            Dim sAr As String = cbArea.SelectedItem.ToString
            Dim sBH As String = cbObject.SelectedItem.ToString

            Dim sSqlStr As String = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@Short_name;"

            Dim da As New MySqlDataAdapter(sSqlStr, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sAr)
            da.SelectCommand.Parameters.AddWithValue("@Short_name", sBH)
            Dim myTable As New DataTable
            Dim myCol As DataColumn
            Dim myRow As DataRow
            Dim iRow As Integer
            Dim iCol As Integer

            myTable.Clear()
            da.Fill(myTable)

            Dim dt As New DataTable
            myCol = New DataColumn()
            myCol.ColumnName = "Item"
            myCol.DataType = Type.GetType("System.String")
            dt.Columns.Add(myCol)

            Dim iRowsCount As Integer = 0

            For Each row As DataRow In myTable.Rows
                iRowsCount += 1
                myCol = New DataColumn()
                myCol.ColumnName = "Value_" & iRowsCount
                myCol.DataType = Type.GetType("System.String")
                dt.Columns.Add(myCol)
            Next

            ' The outer loop runs over the source columns and the inner loop over the records, so
            ' cell (field i, Value_k) holds field i of record k.
            For iRow = 0 To myTable.Columns.Count - 1 Step 1
                myRow = dt.NewRow
                myRow("Item") = myTable.Columns(iRow).ColumnName
                For iCol = 0 To myTable.Rows.Count - 1 Step 1
                    myRow("Value_" & (iCol + 1)) = myTable.Rows(iCol)(iRow)
                Next
                dt.Rows.Add(myRow)
            Next

            ' RowHeaderSelect is set before binding and ColumnHeaderSelect only after every column
            ' is NotSortable, because DataGridView rejects ColumnHeaderSelect while any column can
            ' sort, and newly bound columns start out sortable.
            dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            dgvObject.DataSource = dt

            For Each rwColoumn As DataGridViewColumn In dgvObject.Columns
                rwColoumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Field names move into the row headers and the Item column is hidden, so only record
            ' columns remain to select.
            For Each row As DataGridViewRow In dgvObject.Rows
                row.HeaderCell.Value = row.Cells(0).Value
            Next

            dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            dgvObject.Columns(0).Visible = False
            dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
        End If
    End Sub

    ''' <summary>
    ''' A right click on the header of a record column (index above 0) attaches ContextMenuStrip1 to
    ''' the grid.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo
            hti = dgvObject.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.ColumnHeader Then
                If hti.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = ContextMenuStrip1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the points whose OIDs are in row 0 of the shown record columns, after the user
    ''' confirms.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If
        If IsNothing(cbMonit.SelectedItem) Then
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

        Dim iOIDs As New List(Of Integer)

        ' With exactly one record it is taken without a selection. Row 0 of the transposed grid
        ' holds the first field of Objects_pnts, which is read here as the OID.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            iOIDs.Add(CType(dgvObject.Rows(0).Cells(1).Value, Integer))
        Else
            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                ' Non-numeric values are skipped, so a selection with none of them gives an empty
                ' list and empty OID text in the prompt.
                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then iOIDs.Add(dgvObject.Rows(0).Cells(column.Index).Value)
            Next

        End If

        Dim sOIDs As String = String.Join(", ", (iOIDs.ToArray))

        ' Only Yes calls DeleteObj, while No and Cancel both leave the data as it is.
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sOIDs & "." & vbNewLine & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDynamoEdit")) = vbYes Then DeleteObj(iOIDs)
    End Sub

#Region "Objects Datalogger-upload"
    ''' <summary>
    ''' Loads the chosen datalogger point's OID and anchor-force limit into tbLimitValueAnFor_solo.
    ''' bUpload is True only while this load runs and is reset on both exits after the queries.
    ''' </summary>
    Private Sub cbObjectDatalog_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectDatalog.SelectedIndexChanged


        ' A missing or empty area, type or point selection makes the handler do nothing.
        If (IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" OrElse
        IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" OrElse
        IsNothing(cbObjectDatalog.SelectedItem)) _
            OrElse
            cbObjectDatalog.SelectedItem = "" Then

        Else
            bUpload = True

            Dim sSqlStr As String

            Cursor.Current = Cursors.WaitCursor

            ' A point is matched by area, type and short name together.
            sSqlStr = "SELECT OID FROM Objects_pnts " &
                                "WHERE Area = @Area AND " &
                                "Type = @Type AND " &
                                "Short_name = @Short_name;"

            Dim da As New MySqlDataAdapter(sSqlStr, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
            da.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
            da.SelectCommand.Parameters.AddWithValue("@Short_name", CStr(cbObjectDatalog.SelectedItem))
            Dim dt As New DataTable

            dt.Clear()
            da.Fill(dt)

            ' Anything but exactly one matching point leaves the text box unchanged, because it is
            ' cleared only after this check, and clears the selection, so saving asks for a point.
            If dt.Rows.Count <> 1 Then
                Cursor.Current = Cursors.Default
                bUpload = False
                ' Clearing the selection raises this event again, and with no selected item that
                ' second call ends at once in the first branch.
                cbObjectDatalog.SelectedIndex = -1
                Exit Sub
            End If

            tbLimitValueAnFor_solo.Text = ""

            ' The OID is kept in the form-level iOIDDatalogger, so the chosen point outlives this
            ' handler.
            iOIDDatalogger = CType(dt.Rows(0).Item("OID"), Integer)

            ' Only limit_anfor rows are fetched, lowest depth first, and the first one is used.
            ' MySQL sorts NULL depths first, so a limit written by the batch import, which has no
            ' depth, comes first.
            sSqlStr = "SELECT OID, Short_name, Area, Parameter, ValPar, Depth FROM Objects_data " &
                            "WHERE Area = @Area AND " &
                            "OID = " & iOIDDatalogger & " AND " &
                            "(Parameter = 'limit_anfor') ORDER BY Depth ASC;"

            da = New MySqlDataAdapter(sSqlStr, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            Dim dtFiltered As New DataTable
            dtFiltered.Columns.AddRange(New DataColumn() {New DataColumn("Value", GetType(String))})

            If dt.Rows.Count > 0 Then
                Dim results() As DataRow = dt.Select("Parameter = 'limit_anfor'")
                If results.Count > 0 Then
                    ' When ValPar holds no number, GetNumberFromString_NoTry returns nothing and
                    ' the box stays empty from the clear above.
                    Dim myTest = GetNumberFromString_NoTry(results(0).Item("ValPar"))
                    If myTest IsNot Nothing Then
                        tbLimitValueAnFor_solo.Text = myTest.Value
                    End If
                End If
            End If

            Cursor.Current = Cursors.Default
            bUpload = False
        End If

    End Sub

#End Region

#End Region

#End Region

End Class
