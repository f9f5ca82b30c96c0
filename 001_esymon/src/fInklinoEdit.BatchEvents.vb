' Event handlers for a form that edits monitored objects and their data, kept in a MySQL database.
' A batch of new objects is read from the grid dgvBatchBHs. Each object gets rows in Objects_pnts,
' OrderObjects and ObjectsRL. Object columns picked in dgvObject are deleted through DeleteObj
' from a button or a header context menu. New data in dgvNewData is pasted, cleaned by
' VycistitDGV, checked by CheckNewData and CheckLimitValues, then stored by UlozDataIntoDB. All
' database work shares the form's conn, which is opened and closed around each step, so conn must
' be closed between handlers.
Imports MySql.Data.MySqlClient

Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns every data row of dgvBatchBHs into a new object. It works through five steps: check
    ''' the row count, clean the grid, validate it, map the columns by what is chosen in the row 0
    ''' combos, then insert row by row. A failure in any row's insert stops the loop by rethrowing.
    ''' Rows already written stay in the database.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click   ' Byla stisknuta "Add batch of new objects". (+Tab "+New")
        ' These column indexes for the required fields default to 0 and stay 0 when no header in
        ' row 0 matches.
        Dim iId As Integer = 0, iLon As Integer = 0, iLat As Integer = 0, iZ As Integer = 0, iDate As Integer = 0

        ' Row 0 holds the column-role combos and row 1 is also skipped. Object rows start at index
        ' 2, so a grid needs at least three rows to hold one object.
        If dgvBatchBHs.Rows.Count < 3 Then              ' V DGV je méně než 2 objektů.
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()

        Else
            VycistitDGV(dgvBatchBHs, 2)                 ' Z DGV se vyčistí odstraní sloupce bez hlavičky nebo s ID=0.

            If Not CheckInputBatch() Then            'Kontrola vstupních dat - DGV musí obsahovat Short_name, Longitude_X, Latitude_Y, Z_coord, myDate a alespoň jednu hodnotu.
                MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                Me.Refresh()

            Else
                Dim iAz As Integer = -1, iD As Integer = -1, iId2 As Integer = -1, iDscrp As Integer = -1

                ' A column's role is the text chosen in its row 0 combo. If two columns pick the
                ' same role, the later one wins, because every column is tested against every
                ' role.
                For i As Integer = 0 To dgvBatchBHs.Columns.Count - 1             ' Definice údajů podle ZŠ.
                    Dim dgvCo As New DataGridViewComboBoxCell                  ' Komba v první řádce DGV.
                    dgvCo = dgvBatchBHs.Rows(0).Cells(i)
                    If LocRM.GetString("myName") = dgvCo.Value Then iId = i              ' Short_name
                    If dgvCo.Value = "Longitude_X" Then iLon = i  ' Longitude_X.
                    If dgvCo.Value = "Latitude_Y" Then iLat = i  ' Latitude_Y.
                    If dgvCo.Value = LocRM.GetString("sLbl6_fAdd_Object") Then iZ = i  ' Z_coord.
                    If dgvCo.Value = LocRM.GetString("myDate") Then iDate = i  ' myDate.
                    ' The optional columns start at -1, which later marks them as absent so their
                    ' value goes to the database as NULL.
                    If dgvCo.Value = LocRM.GetString("Azimuth") Then iAz = i               ' Azimut
                    If dgvCo.Value = LocRM.GetString("Depth") Then iD = i      ' Depth
                    If dgvCo.Value = LocRM.GetString("Stationing") Then iId2 = i  ' Stationing
                    If LocRM.GetString("Description") = dgvCo.Value Then iDscrp = i ' Popis.
                Next

                ' Max(Ord) is read once, before the loop, so the new objects are numbered after
                ' every order value already stored.
                Dim sSql As String = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
                Dim dt As New DataTable
                Dim da As New MySqlDataAdapter(sSql, conn)
                dt.Clear()
                da.Fill(dt)
                ' An empty OrderObjects gives DBNull, which is treated as 0. For example, with
                ' Max(Ord)=10 the value is 11; with an empty table it is 1.
                Dim iNewOrd As Integer = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1
                Dim sArea As String = cbArea.SelectedItem
                Dim sMonit As String = cbMonit.SelectedItem

                ' Indexes 0 and 1 are the definition rows, so only rows from index 2 onward are
                ' stored.
                For i As Integer = 2 To dgvBatchBHs.Rows.Count - 1                  ' Cyklus pro každou buňku v DGV.
                    myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(i).Cells(iId).Value.ToString     ' Short_name.
                    Me.Refresh()

                    Dim sShortName As String, dLongitude As String, dLatitude As String, dZ_Coord As String, dtmyDate As Date
                    sShortName = dgvBatchBHs.Rows(i).Cells(iId).Value.ToString
                    ' Coordinates stay strings. A decimal comma is turned into a dot, so "12,5" is
                    ' sent as "12.5".
                    dLongitude = dgvBatchBHs.Rows(i).Cells(iLon).Value.ToString.Replace(",", ".")
                    dLatitude = dgvBatchBHs.Rows(i).Cells(iLat).Value.ToString.Replace(",", ".")
                    dZ_Coord = dgvBatchBHs.Rows(i).Cells(iZ).Value.ToString.Replace(",", ".")
                    ' Assigning the cell text to a Date converts it with the current culture's
                    ' date rules. Text that does not parse throws here, before anything for this
                    ' row is written.
                    dtmyDate = dgvBatchBHs.Rows(i).Cells(iDate).Value.ToString
                    Dim sAzimuth As Object = DBNull.Value, sDepth As Object = DBNull.Value, sStationing As Object = DBNull.Value, sDescription As Object = DBNull.Value
                    ' An optional column is used only when found. A missing, DBNull or
                    ' empty cell keeps DBNull.Value, so the database gets NULL. Decimal commas
                    ' become dots before the string is sent.
                    If iAz >= 0 Then If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iAz).Value) Then If dgvBatchBHs.Rows(i).Cells(iAz).Value <> "" Then sAzimuth = dgvBatchBHs.Rows(i).Cells(iAz).Value.ToString.Replace(",", ".")
                    ' Each cell goes through the same three guards as the azimuth line above: the
                    ' column exists, the cell is not DBNull, and the cell is not empty. Only then
                    ' does it replace DBNull.Value.
                    If iD >= 0 Then If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iD).Value) Then If dgvBatchBHs.Rows(i).Cells(iD).Value <> "" Then sDepth = dgvBatchBHs.Rows(i).Cells(iD).Value.ToString.Replace(",", ".")
                    If iId2 >= 0 Then If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iId2).Value) Then If dgvBatchBHs.Rows(i).Cells(iId2).Value <> "" Then sStationing = dgvBatchBHs.Rows(i).Cells(iId2).Value.ToString.Replace(",", ".")
                    If iDscrp >= 0 Then If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(iDscrp).Value) Then If dgvBatchBHs.Rows(i).Cells(iDscrp).Value <> "" Then sDescription = dgvBatchBHs.Rows(i).Cells(iDscrp).Value.ToString

                    ' Each object gets its own transaction, opened on conn. Its points row and the
                    ' read-back of the new ID are committed together.
                    Dim cmmnd As New MySqlCommand("START TRANSACTION;", conn)      ' Připravé pro vložení do DB.
                    conn.Open()
                    Dim iNewId As Integer
                    Try
                    cmmnd.ExecuteNonQuery()

                    ' OID is inserted as null, so the database assigns it. MetricPoint takes the
                    ' stationing column.
                    sSql = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Azimuth, Depth, Description ) " &
                        "VALUES ( null, null, @Short_name, @Area, @Type, @Lat_dec, @Lon_dec, @MetricPoint, @Azimuth, @Depth, @Description );"
                    cmmnd = New MySqlCommand(sSql, conn)
                    cmmnd.Parameters.AddWithValue("@Short_name", sShortName)
                    cmmnd.Parameters.AddWithValue("@Area", sArea)
                    cmmnd.Parameters.AddWithValue("@Type", sMonit)
                    cmmnd.Parameters.AddWithValue("@Lat_dec", dLatitude)
                    cmmnd.Parameters.AddWithValue("@Lon_dec", dLongitude)
                    cmmnd.Parameters.AddWithValue("@MetricPoint", sStationing)
                    cmmnd.Parameters.AddWithValue("@Azimuth", sAzimuth)
                    cmmnd.Parameters.AddWithValue("@Depth", sDepth)
                    cmmnd.Parameters.AddWithValue("@Description", sDescription)
                    cmmnd.ExecuteNonQuery()

                    ' LAST_INSERT_ID is read on the same open connection, inside the transaction,
                    ' so it returns the OID just generated by the insert above.
                    da = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                    dt = New DataTable
                    dt.Clear()
                    da.Fill(dt)
                    iNewId = dt.Rows(0).Item("OID")                          ' Vrátí se ID nového objektu.

                    cmmnd = New MySqlCommand("COMMIT;", conn)
                    cmmnd.ExecuteNonQuery()
                    Catch
                        ' On any error the transaction is rolled back and the exception is
                        ' rethrown. Finally still closes conn, and the loop ends at this row.
                        cmmnd = New MySqlCommand("ROLLBACK;", conn)
                        cmmnd.ExecuteNonQuery()
                        Throw
                    Finally
                        conn.Close()
                    End Try

                    ' Ord is iNewOrd plus the grid row index. With iNewOrd=11, grid row 2 gets 13
                    ' and row 3 gets 14, so each object keeps its grid order.
                    sSql = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) " &
                    "VALUES ( " & iNewId & ", " & iNewOrd + i & ", @Short_name, @Area );"
                    cmmnd = New MySqlCommand(sSql, conn)
                    cmmnd.Parameters.AddWithValue("@Short_name", sShortName)
                    cmmnd.Parameters.AddWithValue("@Area", sArea)
                    ' The OrderObjects and ObjectsRL inserts run outside the transaction, each
                    ' with its own open and close. There is no Catch, so an error here propagates
                    ' after Finally closes conn.
                    Try
                    conn.Open()
                    cmmnd.ExecuteNonQuery()
                    conn.Close()

                    ' The date is formatted as yyyy-MM-dd because that is the form MySQL accepts
                    ' for a DATE literal. The Z coordinate is stored as the RL value for that
                    ' date.
                    Dim sMyDate As String = Format(dtmyDate, "yyyy-MM-dd")
                    sSql = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) " &
                    "VALUES ( " & iNewId & ", @Short_name, '" & sMyDate & "', @RL );"
                    cmmnd = New MySqlCommand(sSql, conn)
                    cmmnd.Parameters.AddWithValue("@Short_name", sShortName)
                    cmmnd.Parameters.AddWithValue("@RL", dZ_Coord)
                    conn.Open()
                    cmmnd.ExecuteNonQuery()
                    conn.Close()
                    Finally
                        If conn.State = ConnectionState.Open Then conn.Close()
                    End Try
                Next i      ' Další buňka v DGV.

                ' The area and type pair is added to sAreasEdited as a two-item list, in the order
                ' area then type. It is added once per batch, not once per object.
                Dim OAM As New List(Of String)
                OAM.Add(sArea)
                OAM.Add(sMonit)
                sAreasEdited.Add(OAM)
                ' The object list is reloaded for the current area and type, so the new objects
                ' show up.
                If Not IsNothing(cbArea.SelectedItem) Then ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
                myStatusLabel.Text = LocRM.GetString("sLbl1_fMap")
                Me.Refresh()
                Cursor.Current = Cursors.Default

            End If  'Kontrola vstupních dat - DGV musí obsahovat Short_name, Long_X, Lat_Y, Z_coord, Z_dat a alespoň jednu hodnotu.

        End If  ' Je v DGV více než 1 objekt?

    End Sub 'Byla stisknuta "Add batch of new objects". Konec.

    ''' <summary>
    ''' A right click on any column header except the first attaches ContextMenuStrip1 to dgvObject.
    ''' Its Delete item then reaches tsmiDelete_Click.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim oInfo As DataGridView.HitTestInfo = dgvObject.HitTest(e.X, e.Y)
            If oInfo.Type = DataGridViewHitTestType.ColumnHeader Then
                If oInfo.ColumnIndex > 0 Then dgvObject.ContextMenuStrip = Me.ContextMenuStrip1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Area, type and object must all be selected, checked in that order, before anything is
    ''' deleted. Each missing one shows its own message and stops.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()

        Else
            If IsNothing(cbMonit.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")

            Else
                If IsNothing(cbObject.SelectedItem) Then
                    MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                    myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                    Me.Refresh()

                Else
                    ' GetColumnCount with None counts every column. With more than two columns the
                    ' user must select at least one, because otherwise there is no target.
                    If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                        MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                        myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                        Me.Refresh()

                    Else
                        Dim iColumnsNr As New List(Of Integer)
                        Dim sColumns As String

                        ' With exactly two columns, only the one in index 1 can hold an object, so
                        ' its row 0 value is taken without any selection.
                        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
                            iColumnsNr.Add(dgvObject.Rows(0).Cells(1).Value)
                        Else
                            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                                ' Row 0 holds each column's numeric identifier. Selected columns
                                ' whose row 0 value is not numeric, such as the first one, are
                                ' skipped.
                                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then iColumnsNr.Add(dgvObject.Rows(0).Cells(column.Index).Value)
                            Next
                        End If
                        ' The IDs are joined for the confirmation text. For example, IDs 15 and 22
                        ' give "15, 22". Only Yes calls DeleteObj; No and Cancel leave the data as
                        ' it is.
                        sColumns = String.Join(", ", iColumnsNr.ToArray())

                        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sColumns & "." & vbCrLf & LocRM.GetString("GoOn"),
                        vbYesNoCancel, LocRM.GetString("sLbl1_fInklinoEdit")) = vbYes Then DeleteObj(iColumnsNr)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same checks and deletion as btDelete_Click, but from the header context menu.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()

        Else
            If IsNothing(cbMonit.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")

            Else
                If IsNothing(cbObject.SelectedItem) Then
                    MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                    myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                    Me.Refresh()

                Else
                    If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                        MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                        myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                        Me.Refresh()

                    Else
                        Dim iColumnsNr As New List(Of Integer)
                        Dim sColumns As String

                        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
                            iColumnsNr.Add(dgvObject.Rows(0).Cells(1).Value)
                        Else
                            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then iColumnsNr.Add(dgvObject.Rows(0).Cells(column.Index).Value)
                            Next
                        End If
                        sColumns = String.Join(", ", iColumnsNr.ToArray())

                        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sColumns & "." & vbCrLf & LocRM.GetString("GoOn"),
                        vbYesNoCancel, LocRM.GetString("sLbl1_fInklinoEdit")) = vbYes Then DeleteObj(iColumnsNr)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' cbObjectNewData can be used only while chbObject is ticked.
    ''' </summary>
    Private Sub chbObject_CheckedChanged(sender As Object, e As EventArgs) Handles chbObject.CheckedChanged
        If chbObject.Checked Then
            cbObjectNewData.Enabled = True
        Else
            cbObjectNewData.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The grid is cleared before nudRow changes. The recolouring that nudRow_ValueChanged then
    ''' runs finds no columns to paint. A vertical profile sets 3 rows, any other choice sets 2.
    ''' </summary>
    Private Sub cbHorVert_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbHorVert.SelectedIndexChanged
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        If cbHorVert.SelectedItem = LocRM.GetString("Vertical") Then             ' Svislý profil.
            nudRow.Value = 3
        Else
            nudRow.Value = 2
        End If

    End Sub

    ''' <summary>
    ''' dtpNewData can be used only while chbDate is ticked.
    ''' </summary>
    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        If chbDate.Checked Then
            dtpNewData.Enabled = True
        Else
            dtpNewData.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' All cells are reset to white first, then rows 1 to nudRow-1 are shaded. With nudRow=3, rows
    ''' 1 and 2 turn light gray and row 0 stays white.
    ''' </summary>
    Private Sub nudRow_ValueChanged(sender As Object, e As EventArgs) Handles nudRow.ValueChanged
        For i As Integer = 0 To dgvNewData.Rows.Count - 1                         ' Změní se barva buněk.
            For ii As Integer = 0 To dgvNewData.Columns.Count - 1
                dgvNewData.Rows(i).Cells(ii).Style.BackColor = Color.White
            Next ii
        Next i
        For i As Integer = 1 To nudRow.Value - 1
            For ii As Integer = 0 To dgvNewData.Columns.Count - 1
                dgvNewData.Rows(i).Cells(ii).Style.BackColor = Color.LightGray
            Next ii
        Next i

    End Sub

    ''' <summary>
    ''' PasteClipboard returns Nothing when it has no table to give, and then the grid is left as it
    ''' was.
    ''' </summary>
    Private Sub btPasteNewData_Click(sender As Object, e As EventArgs) Handles btPasteNewData.Click      ' Byla stisknuta "PasteNewData" - vložit nová data.
        Dim dt As DataTable = PasteClipboard()
        If Not IsNothing(dt) Then
            FillDGVNewData(dt)
            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' DataSource is cleared first because a DataGridView refuses Rows.Clear while it is bound to a
    ''' data source.
    ''' </summary>
    Private Sub btClearNewData_Click(sender As Object, e As EventArgs) Handles btClearNewData.Click      'Byla stisknuta "X" - vyčistit nová data.
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Validates the new data without saving it. Limit breaches are shown in a table view, or sent
    ''' to the listed recipients when lvRecipients has any.
    ''' </summary>
    Private Sub btCheckNewData_Click(sender As Object, e As EventArgs) Handles btCheckNewData.Click      'Byla stisknuta "CheckNewData" - Zkontrolovat nová data.
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        If dgvNewData.Rows.Count < 3 Then              ' V DGV je méně než 2 objektů.
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()

        Else
            ' The cleaning step uses the nudRow value, the same number of leading rows that
            ' nudRow_ValueChanged shades.
            VycistitDGV(dgvNewData, nudRow.Value)                                       ' Z DGV se vyčistí odstraní sloupce bez hlavičky nebo s ID=0.

            ' 0 blocks the data. 1 (depth warnings only) and 2 (all checks passed) go on to the
            ' limit check.
            Select Case CheckNewData()    'Kontrola vstupních dat - DGV musí obsahovat hodnoty.
                Case 0
                    MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                    myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                    StatusStrip1.Refresh()

                Case 1, 2
                    ' CheckLimitValues returns the rows that exceed limits. Label24 gets an
                    ' optional marker only when there is at least one such row.
                    dtAboveLimit = New DataTable
                    dtAboveLimit = CheckLimitValues()
                    If Not IsNothing(dtAboveLimit) AndAlso dtAboveLimit.Rows.Count > 0 Then
                        dtAboveLimit.TableName = LocRM.GetString("AboveLimitValues")
                        Label24.Text = LocRM.GetString("myObjects") & " (" & LocRM.GetString("myOptional") & "):"
                        ' With no recipients listed, the above-limit rows are only shown in
                        ' fViewTable_mini.
                        If lvRecipients.Items.Count = 0 Then
                            Dim FVT_mini As New fViewTable_mini(dtAboveLimit)
                            FVT_mini.ShowDialog()
                        Else
                            Dim sRecipiens = New List(Of String)
                            For Each lvi As ListViewItem In lvRecipients.Items
                                ' The second subitem of each recipient item is taken as the
                                ' address.
                                sRecipiens.Add(lvi.SubItems(1).Text)
                            Next

                            Dim sSql As String = "SELECT Email FROM Users WHERE User_name = @User_name;"
                            Dim da As New MySqlDataAdapter(sSql, conn)
                            da.SelectCommand.Parameters.AddWithValue("@User_name", UserName)
                            Dim dt As New DataTable
                            dt.Clear()
                            da.Fill(dt)
                            ' The current user's address from Users is added, and Distinct then
                            ' drops duplicates. If that user is already listed, they appear once.
                            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0).Item(0)) Then sRecipiens.Add(dt.Rows(0).Item(0))   ' Make sure the user to be sent a copy too.
                            sRecipiens = sRecipiens.Distinct.ToList

                            ' The above-limit table is passed to fWarningMessage as HTML from
                            ' getHtml.
                            Dim fWarningMessage As New fWarningMessage(sRecipiens, getHtml(dtAboveLimit), True)
                            fWarningMessage.ShowDialog()
                        End If
                    Else
                        Label24.Text = LocRM.GetString("myObjects") & ":"
                    End If
                    ' This informational message is shown whether or not any values were above
                    ' limit.
                    MsgBox(LocRM.GetString("sMsg35_fInklinoEdit"), vbInformation, LocRM.GetString("sLbl1_fInklinoEdit"))
                    myStatusLabel.Text = LocRM.GetString("sMsg14_fInklinoEdit")
                    StatusStrip1.Refresh()
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Saves dgvNewData. It repeats the cleaning and CheckNewData steps, so data is checked again
    ''' even after btCheckNewData. A result of 0 blocks saving; 1 and 2 both save.
    ''' </summary>
    Private Sub btSaveNewData_Click(sender As Object, e As EventArgs) Handles btSaveNewData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()

        If dgvNewData.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()

        Else
            myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
            StatusStrip1.Refresh()

            VycistitDGV(dgvNewData, nudRow.Value)                                       ' Z DGV se vyčistí odstraní sloupce bez hlavičky nebo s ID=0.
            Cursor.Current = Cursors.WaitCursor

            If CheckNewData() = 0 Then
                MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                Me.Refresh()

            Else
                ' UlozDataIntoDB reports success as a Boolean, and that chooses which status text
                ' is shown. The wait cursor is reset on both paths.
                If Not UlozDataIntoDB() Then
                    Cursor.Current = Cursors.Default
                    myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                Else
                    Cursor.Current = Cursors.Default
                    myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")
                    StatusStrip1.Refresh()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns early unless area, type and object are all selected and not blank, since
    ''' ReadDates2Del needs all three.
    ''' </summary>
    Private Sub cbObj2Del_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObj2Del.SelectedIndexChanged     'Při změně objektu se načtou datumy.
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then Exit Sub
        If IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" Then Exit Sub
        If IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then Exit Sub

        ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)    ' Načtou se datumy.

    End Sub

End Class
