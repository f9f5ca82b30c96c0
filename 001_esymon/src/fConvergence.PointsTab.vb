' Imports the MySQL client used by these handlers, which import a grid of points into the
' database, show one object's stored fields in a transposed grid, collect values for deletion and
' fill the form's combo boxes. The batch import reads column captions from the grid's first row.
' It then writes each data row, from the third row on, into Objects_pnts, OrderObjects and
' ObjectsRL, with one transaction per row. Choosing an object in cbObject fills dgvObject. The
' delete handlers read dgvObject's first row and pass the values to DeleteObj. The lookup readers
' share the form's conn and build view names from UserName through QuoteIdentifier.
Imports MySql.Data.MySqlClient
Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports every data row of dgvBatchBHs. Row 0 holds the column captions, row 1 is never read
    ''' here, and data starts at row 2, so at least three rows are needed before anything is
    ''' written.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click
        If Me.dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If
        ' Resets every cell's colour and tooltip before CheckInputBatch runs, so marks from an
        ' earlier run don't remain; a failed check stops before any database work.
        Call VycistitDGV(Me.dgvBatchBHs)
        If CheckInputBatch() = False Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If

        ' A caption that no header matches leaves its index at 0 for the first five variables and
        ' at -1 for the rest; the description column is the optional one and is only read when its
        ' index is 0 or more.
        Dim iName As Integer
        Dim iLongX As Integer
        Dim iLatY As Integer
        Dim iZ As Integer
        Dim iDate As Integer
        Dim iTube As Integer = -1
        Dim iMouth As Integer = -1
        Dim iStope As Integer = -1
        Dim sDescrip As Integer = -1
        Dim iStationing As Integer = -1
        Dim i As Integer
        ' Each header cell in row 0 is compared against the captions; most are localized through
        ' LocRM, but Longitude_X and Latitude_Y are matched literally. If two headers match the
        ' same caption, the later column index wins.
        For i = 0 To Me.dgvBatchBHs.Columns.Count - 1
            Dim newCell As New DataGridViewComboBoxCell
            ' The assignment casts the row 0 cell to a combo box cell, so row 0 is expected to
            ' hold combo box cells; a cell of another type raises an exception.
            newCell = Me.dgvBatchBHs.Rows(0).Cells(i)
            If LocRM.GetString("myName") = newCell.Value Then iName = i
            If newCell.Value = "Longitude_X" Then iLongX = i
            If newCell.Value = "Latitude_Y" Then iLatY = i
            If newCell.Value = LocRM.GetString("sLbl6_fAdd_Object") Then iZ = i
            If newCell.Value = LocRM.GetString("myDate") Then iDate = i
            If newCell.Value = LocRM.GetString("Tube") Then iTube = i
            If newCell.Value = LocRM.GetString("Mouth") Then iMouth = i
            If newCell.Value = LocRM.GetString("Stope") Then iStope = i
            If newCell.Value = LocRM.GetString("Stationing") Then iStationing = i
            If LocRM.GetString("Description") = newCell.Value Then sDescrip = i
        Next

        Dim sCom As String
        Dim myDataTab As DataTable
        Dim myAdapter As MySqlDataAdapter

        sCom = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"

        myDataTab = New DataTable
        myAdapter = New MySqlDataAdapter(sCom, conn)
        myDataTab.Clear()
        myAdapter.Fill(myDataTab)
        ' Max(Ord) is NULL when OrderObjects is empty, so the base order falls back to 1;
        ' otherwise it is one past the current maximum.
        Dim iOrd As Integer = If(IsDBNull(myDataTab.Rows(0).Item(0)), 1, CInt(myDataTab.Rows(0).Item(0) + 1))
        Dim sArea As String = Me.cbArea.SelectedItem
        Dim sTypMon As String = Me.cbMonit.SelectedItem
        Dim add As Integer
        ' Rows from index 2 up to the last row are imported in order, and the status bar names
        ' each point as it is written.
        For add = 2 To Me.dgvBatchBHs.Rows.Count - 1
            Me.myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & Me.dgvBatchBHs.Rows(add).Cells(iName).Value.ToString
            Me.StatusStrip1.Refresh()
            Dim sBHID As String = Me.dgvBatchBHs.Rows(add).Cells(iName).Value.ToString
            ' Comma decimal separators become dots, so a cell reading 12,5 is sent as the string
            ' 12.5; the same is done for Z, Tube, Mouth, Stope and Stationing.
            Dim sLongX As String = Me.dgvBatchBHs.Rows(add).Cells(iLongX).Value.ToString.Replace(",", ".")
            Dim sLatY As String = Me.dgvBatchBHs.Rows(add).Cells(iLatY).Value.ToString.Replace(",", ".")
            Dim dZ As String = Me.dgvBatchBHs.Rows(add).Cells(iZ).Value.ToString.Replace(",", ".")
            ' The cell text is converted to DateTime using the current culture; text that can't be
            ' converted throws here, before this row's transaction starts.
            Dim sDate As DateTime = Me.dgvBatchBHs.Rows(add).Cells(iDate).Value.ToString
            Dim dTube As String = Me.dgvBatchBHs.Rows(add).Cells(iTube).Value.ToString.Replace(",", ".")
            Dim dMouth As String = Me.dgvBatchBHs.Rows(add).Cells(iMouth).Value.ToString.Replace(",", ".")
            Dim dStope As String = Me.dgvBatchBHs.Rows(add).Cells(iStope).Value.ToString.Replace(",", ".")
            Dim sStation As String = Me.dgvBatchBHs.Rows(add).Cells(iStationing).Value.ToString.Replace(",", ".")
            ' Stays DBNull, so the column is written as SQL NULL, unless a description column
            ' exists and this row's cell holds non-empty text.
            Dim sPopis As Object = DBNull.Value


            If (sDescrip >= 0) Then
                If (Not IsNothing(Me.dgvBatchBHs.Rows(add).Cells(sDescrip).Value) AndAlso Not IsDBNull(Me.dgvBatchBHs.Rows(add).Cells(sDescrip).Value)) Then
                    If (Me.dgvBatchBHs.Rows(add).Cells(sDescrip).Value.ToString <> "") Then
                        sPopis = Me.dgvBatchBHs.Rows(add).Cells(sDescrip).Value.ToString
                    End If
                End If
            End If

            ' The transaction covers the Objects_pnts insert, the id read and the order and
            ' elevation inserts.
            Dim myComm As New MySqlCommand("START TRANSACTION;", conn)
            ' The connection is opened and closed once per row, so each row is its own
            ' transaction: rows committed before a failing row stay in the database.
            conn.Open()
            Try
            myComm.ExecuteNonQuery()

            ' OID is passed as null so the server assigns it; Lat_dec receives the Y value and
            ' Lon_dec the X value.
            sCom = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Description ) VALUES ( null, null, @ShortName, @Area, @Type, @LatY, @LongX, @Tube, @Mouth, @Stope, @Station, @Descrip );"
            myComm = New MySqlCommand(sCom, conn)
            myComm.Parameters.AddWithValue("@ShortName", sBHID)
            myComm.Parameters.AddWithValue("@Area", sArea)
            myComm.Parameters.AddWithValue("@Type", sTypMon)
            myComm.Parameters.AddWithValue("@LatY", sLatY)
            myComm.Parameters.AddWithValue("@LongX", sLongX)
            myComm.Parameters.AddWithValue("@Tube", dTube)
            myComm.Parameters.AddWithValue("@Mouth", dMouth)
            myComm.Parameters.AddWithValue("@Stope", dStope)
            myComm.Parameters.AddWithValue("@Station", sStation)
            myComm.Parameters.AddWithValue("@Descrip", sPopis)
            myComm.ExecuteNonQuery()

            ' LAST_INSERT_ID is scoped to the connection, so on this still-open connection it
            ' returns the OID generated by the Objects_pnts insert just above.
            myAdapter = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
            myDataTab = New DataTable
            myDataTab.Clear()
            myAdapter.Fill(myDataTab)
            Dim iOID As Integer = myDataTab.Rows(0).Item("OID")

            ' The order and elevation inserts run before COMMIT on the same connection.
            ' A failure here rolls back the Objects_pnts row as well. Ord is iOrd
            ' + add and add starts at 2: with Max(Ord) = 10, iOrd is 11, so the first imported
            ' point gets Ord 13 and the next 14.
            sCom = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & iOID & ", " & iOrd + add & ", @ShortName, @Area );"
            myComm = New MySqlCommand(sCom, conn)
            myComm.Parameters.AddWithValue("@ShortName", sBHID)
            myComm.Parameters.AddWithValue("@Area", sArea)
            myComm.ExecuteNonQuery()

            ' The date is sent as yyyy-MM-dd text, and the Z column is stored as RL in ObjectsRL
            ' for that date.
            Dim sDateUse As String = Format(sDate, "yyyy-MM-dd")
            sCom = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & iOID & ", @ShortName, @Date, @RL );"
            myComm = New MySqlCommand(sCom, conn)
            myComm.Parameters.AddWithValue("@ShortName", sBHID)
            myComm.Parameters.AddWithValue("@Date", sDateUse)
            myComm.Parameters.AddWithValue("@RL", dZ)
            myComm.ExecuteNonQuery()

            myComm = New MySqlCommand("COMMIT;", conn)
            myComm.ExecuteNonQuery()
            Catch
                If conn.State = ConnectionState.Open Then
                    Dim myRollback As New MySqlCommand("ROLLBACK;", conn)
                    myRollback.ExecuteNonQuery()
                End If
                Throw
            Finally
                conn.Close()
            End Try
        Next
        ' Only reached when every row committed. The area and monitoring type pair is appended to
        ' sAreasEdited, so repeated imports add the pair again.
        Dim myTab As New List(Of String)
        myTab.Add(sArea)
        myTab.Add(sTypMon)
        Me.sAreasEdited.Add(myTab)


        ' Reloads the object list for the current area and type through ReadObject so the new
        ' points can be picked; skipped when either combo box has no selection.
        If IsNothing(Me.cbArea.SelectedItem) Or IsNothing(Me.cbMonit.SelectedItem) Then
        Else
            Call ReadObject(Me.cbArea.SelectedItem.ToString, Me.cbMonit.SelectedItem)
        End If

        Me.myStatusLabel.Text = LocRM.GetString("Ready")
        Me.StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads every Objects_pnts record with the selected area and short name and shows it
    ''' transposed: one grid row per database column and one Value_n column per record. For example,
    ''' two matching records give the columns Item, Value_1 and Value_2, with as many rows as
    ''' Objects_pnts has columns.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If IsNothing(Me.cbObject.SelectedItem) Then
            Exit Sub
        End If

        ' cbArea must have a selection here; ToString on a missing selection would throw.
        Dim sArea As String = Me.cbArea.SelectedItem.ToString
        Dim sShortName As String = Me.cbObject.SelectedItem.ToString

        Dim myCommand As String


        myCommand = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@ShortName;"
        Dim myAdapter As New MySqlDataAdapter(myCommand, conn)
        myAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        myAdapter.SelectCommand.Parameters.AddWithValue("@ShortName", sShortName)
        Dim mydatatab As New DataTable
        mydatatab.Clear()
        myAdapter.Fill(mydatatab)

        Dim TabTrans As DataTable = New DataTable()
        Dim TabTransC As DataColumn = New DataColumn()
        TabTransC.ColumnName = "Item"
        TabTransC.DataType = Type.GetType("System.String")
        TabTrans.Columns.Add(TabTransC)

        ' lp numbers the records from 1, giving the column names Value_1 to Value_n that the
        ' filling loop below addresses.
        Dim lp As Integer = 0
        For Each dRR As DataRow In mydatatab.Rows
            lp = lp + 1
            TabTransC = New DataColumn
            TabTransC.ColumnName = "Value_" & lp
            TabTransC.DataType = Type.GetType("System.String")
            TabTrans.Columns.Add(TabTransC)
        Next


        Dim iPl As Integer
        Dim jRL As Integer
        For iPl = 0 To mydatatab.Columns.Count - 1
            Dim TabTransR As DataRow = TabTrans.NewRow()
            TabTransR("Item") = mydatatab.Columns(iPl).ColumnName
            For jRL = 0 To mydatatab.Rows.Count - 1
                ' Record jRL goes into Value_(jRL + 1), matching the numbering above, and the cell
                ' holds that record's value for the database column iPl.
                TabTransR("Value_" & (jRL + 1)) = mydatatab.Rows(jRL).Item(iPl)
            Next
            TabTrans.Rows.Add(TabTransR)
        Next



        ' RowHeaderSelect is set before binding and ColumnHeaderSelect only after every column is
        ' made NotSortable, because WinForms refuses column header selection while any column
        ' sorts automatically.
        Me.dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        Me.dgvObject.DataSource = TabTrans
        For Each c As DataGridViewColumn In Me.dgvObject.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Each row header shows the database column name from Item, and the Item column is then
        ' hidden, so only the Value_n columns are visible and selectable.
        For Each r As DataGridViewRow In Me.dgvObject.Rows
            r.HeaderCell.Value = r.Cells(0).Value
        Next
        Me.dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvObject.Columns(0).Visible = False
        Me.dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
    End Sub
    ''' <summary>
    ''' A right click on the header of a Value column (index above 0) attaches ContextMenuStrip2 to
    ''' the grid; nothing here detaches it later.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = Me.dgvObject.HitTest(e.X, e.Y)

            If hti.Type = DataGridViewHitTestType.ColumnHeader Then
                If hti.ColumnIndex > 0 Then
                    Me.dgvObject.ContextMenuStrip = Me.ContextMenuStrip2
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Validates the area, type and object selections, gathers values from dgvObject's first row
    ''' and asks for confirmation before handing them to DeleteObj.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        Me.myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.StatusStrip1.Refresh()
        'REM **** kontrola vstupu
        If IsNothing(Me.cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(Me.cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If
        If IsNothing(Me.cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If
        ' GetColumnCount with None counts all columns, including the hidden Item column. More than
        ' two therefore means several records are shown, and at least one column must be selected.
        If Me.dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 Then
            If Me.dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
                Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Exit Sub
            End If
        End If

        Dim myList As List(Of Integer) = New List(Of Integer)
        If Me.dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            ' With exactly Item plus Value_1 the single record is used without any selection; the
            ' first-row value is converted to Integer as it is added.
            myList.Add(Me.dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each sColumn As DataGridViewColumn In Me.dgvObject.SelectedColumns
                ' Selected columns whose first-row value isn't numeric are skipped; if none
                ' remain, the list is empty and the prompt shows nothing after the colon.
                If IsNumeric(Me.dgvObject.Rows(0).Cells(sColumn.Index).Value) Then
                    myList.Add(Me.dgvObject.Rows(0).Cells(sColumn.Index).Value)
                End If
            Next
        End If


        Dim sList As String = String.Join(", ", myList.ToArray())
        ' Only Yes continues; No and Cancel both leave without deleting.
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") + ": " & sList & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) <> vbYes Then
            Exit Sub
        End If
        Call DeleteObj(myList)
    End Sub
    ''' <summary>
    ''' Repeats btDelete_Click's checks, collection and confirmation step for step, so a change to
    ''' one handler usually belongs in both.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        Me.myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.StatusStrip1.Refresh()
        'REM **** kontrola vstupu
        If IsNothing(Me.cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(Me.cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If
        If IsNothing(Me.cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
            Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Exit Sub
        End If
        If Me.dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 Then
            If Me.dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
                Me.myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Exit Sub
            End If
        End If

        Dim myList As List(Of Integer) = New List(Of Integer)
        If Me.dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            myList.Add(Me.dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each sColumn As DataGridViewColumn In Me.dgvObject.SelectedColumns
                If IsNumeric(Me.dgvObject.Rows(0).Cells(sColumn.Index).Value) Then
                    myList.Add(Me.dgvObject.Rows(0).Cells(sColumn.Index).Value)
                End If
            Next
        End If


        Dim sList As String = String.Join(", ", myList.ToArray())
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") + ": " & sList & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) <> vbYes Then
            Exit Sub
        End If
        Call DeleteObj(myList)
    End Sub
    ''' <summary>
    ''' Adds one cbArea item per row of the user's area view. The view is left-joined to epsg and
    ''' esri on Proj and grouped, but only Area is read. Existing items are not cleared first.
    ''' </summary>
    Private Sub ReadArea()
        If Not IsNothing(Me.cbArea.SelectedItem) OrElse Me.cbArea.SelectedItem = "" Then

            Dim myAdapter As MySqlDataAdapter
            Dim mydatatab As DataTable
            Dim myCommand As String

            ' The view name is built from UserName and passed through QuoteIdentifier, because
            ' identifiers can't be sent as query parameters.
            Dim sView As String = QuoteIdentifier("vUser_areas_" & UserName)
            myCommand = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM " & sView & " LEFT JOIN epsg ON " & sView & ".Proj = epsg.EPSG LEFT JOIN esri ON " & sView & ".Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"

            myAdapter = New MySqlDataAdapter(myCommand, conn)
            mydatatab = New DataTable
            mydatatab.Clear()
            myAdapter.Fill(mydatatab)

            For n = 0 To mydatatab.Rows.Count - 1
                Me.cbArea.Items.Add(mydatatab.Rows(n).Item("Area").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills cbMonit with the monitoring types of the area that the view marks for fConvergence. No
    ''' types turns the status red. Exactly one type is selected and the combo box locked. Any other
    ''' count leaves it enabled for a choice.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)
        Dim myDatTab As New DataTable
        Dim myAdapter As MySqlDataAdapter
        Dim sCom As String

        sCom = "Select myType FROM " & QuoteIdentifier("vTypMon_" & UserName) & " WHERE Area = @Area AND FormWrite = 'fConvergence';"
        myDatTab = New DataTable
        myAdapter = New MySqlDataAdapter(sCom, conn)
        myAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        myAdapter.Fill(myDatTab)
        ' The selection is dropped before the items are cleared, so no stale type stays selected
        ' while the list is rebuilt.
        Me.cbMonit.SelectedItem = Nothing
        Me.cbMonit.Items.Clear()
        If myDatTab.Rows.Count = 0 Then
            Me.myStatusLabel.Text = LocRM.GetString("sMsg43_fConvergence")
            Me.myStatusLabel.ForeColor = Color.Red
        Else
            For n = 0 To myDatTab.Rows.Count - 1
                Me.cbMonit.Items.Add(myDatTab.Rows(n).Item("myType"))
            Next
            Me.myStatusLabel.Text = LocRM.GetString("Ready")
            Me.myStatusLabel.ForeColor = Color.Black
        End If


        If myDatTab.Rows.Count = 1 Then
            Me.cbMonit.SelectedItem = Me.cbMonit.Items(0)
            Me.cbMonit.Enabled = False
        Else
            Me.cbMonit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Refills cbTunnelTube from the user's tube-type view for the selected area, which must be
    ''' set; the previous selection is cleared.
    ''' </summary>
    Private Sub ReadTube()
        Dim sArea As String = Me.cbArea.SelectedItem.ToString

        Dim myCommand As String
        myCommand = "Select myType FROM " & QuoteIdentifier("vTypTube_" & UserName) & " WHERE Area = @Area;"

        Dim myAdapter As New MySqlDataAdapter(myCommand, conn)
        myAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim mydatatab As New DataTable
        mydatatab.Clear()
        myAdapter.Fill(mydatatab)
        Me.cbTunnelTube.Items.Clear()
        Me.cbTunnelTube.SelectedItem = Nothing
        For n = 0 To mydatatab.Rows.Count - 1
            Me.cbTunnelTube.Items.Add(mydatatab.Rows(n).Item("myType"))
        Next
    End Sub
    ''' <summary>
    ''' Refills cbTunnelMouth the same way from the user's mouth-type view; cbArea must have a
    ''' selection.
    ''' </summary>
    Private Sub ReadMouth()
        Dim sArea As String = Me.cbArea.SelectedItem.ToString

        Dim myCommand As String
        myCommand = "Select myType FROM " & QuoteIdentifier("vTypMouth_" & UserName) & " WHERE Area = @Area;"

        Dim myAdapter As New MySqlDataAdapter(myCommand, conn)
        myAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim mydatatab As New DataTable
        mydatatab.Clear()
        myAdapter.Fill(mydatatab)
        Me.cbTunnelMouth.Items.Clear()
        Me.cbTunnelMouth.SelectedItem = Nothing
        For n = 0 To mydatatab.Rows.Count - 1
            Me.cbTunnelMouth.Items.Add(mydatatab.Rows(n).Item("myType"))
        Next
    End Sub
    ''' <summary>
    ''' Refills cbAuthor with the Authors rows of the selected area and clears any earlier choice;
    ''' an area with no authors leaves the list empty.
    ''' </summary>
    Private Sub ReadAuthor()
        If Not IsNothing(Me.cbArea.SelectedItem) OrElse Not Me.cbArea.SelectedItem = "" Then
            Dim sArea As String = Me.cbArea.SelectedItem.ToString
            Dim myCommand As String

            myCommand = "Select Author FROM Authors WHERE Area = @Area;"

            Dim myAdapter As New MySqlDataAdapter(myCommand, conn)
            myAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim mydatatab As New DataTable
            mydatatab.Clear()
            myAdapter.Fill(mydatatab)
            Me.cbAuthor.Items.Clear()
            Me.cbAuthor.SelectedItem = Nothing
            If mydatatab.Rows.Count > 0 Then
                For n = 0 To mydatatab.Rows.Count - 1
                    Me.cbAuthor.Items.Add(mydatatab.Rows(n).Item("Author"))
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Wraps the name in backticks and doubles any backtick inside, so a name like a`b becomes
    ''' `a``b` and can't end the identifier early.
    ''' </summary>
    Private Shared Function QuoteIdentifier(ByVal sName As String) As String
        Return "`" & sName.Replace("`", "``") & "`"
    End Function
    ''' <summary>
    ''' Sets every cell's background to white and clears its tooltip, then repaints the grid once at
    ''' the end.
    ''' </summary>
    Private Sub VycistitDGV(ByVal dgv As DataGridView)
        For i As Integer = 0 To dgv.Columns.Count - 1
            For j As Integer = 0 To dgv.Rows.Count - 1
                dgv.Rows(j).Cells(i).Style.BackColor = Color.White
                dgv.Rows(j).Cells(i).ToolTipText = ""
            Next
        Next
        dgv.Refresh()
    End Sub
    ''' <summary>
    ''' Enables or disables the four labels and the ID, X, Y and Z text boxes of the single-point
    ''' entry together, so they always share one state.
    ''' </summary>
    Private Sub NewPointActive(bActive As Boolean)
        If bActive = True Then
            Label7.Enabled = True
            Label8.Enabled = True
            Label9.Enabled = True
            Label10.Enabled = True
            tbPointIDAdd.Enabled = True
            tbX.Enabled = True
            tbY.Enabled = True
            tbZ.Enabled = True
        Else
            Label7.Enabled = False
            Label8.Enabled = False
            Label9.Enabled = False
            Label10.Enabled = False
            tbPointIDAdd.Enabled = False
            tbX.Enabled = False
            tbY.Enabled = False
            tbZ.Enabled = False
        End If
    End Sub
End Class
