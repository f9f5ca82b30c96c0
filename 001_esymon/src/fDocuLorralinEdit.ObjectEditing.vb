' Adds monitored point objects to the database, one at a time from the single-object tab or in
' bulk from a grid pasted off the clipboard. Choosing an area loads its monitoring types, CRS
' caption, authors, tubes, mouths and stopes, and choosing a type lists its existing objects. Each
' new point goes into Objects_pnts inside a transaction, and the OID it receives then links a row
' in OrderObjects and, when an RL is given, a row in ObjectsRL. Every area/type pair that got new
' objects is recorded so the calling code can refresh those areas after the form closes.
Imports MySql.Data.MySqlClient

Partial Public Class fDocuLorralinEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One area/type pair is appended per successful single add or per completed batch, so the same
    ''' pair can be stored many times.
    ''' </summary>
    Private sAreasEdited As New List(Of List(Of String))
    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            ' Duplicates are removed by grouping on the two strings joined with a tab, keeping the
            ' first pair of each group in order of first appearance. For example,
            ' [A,T1],[B,T2],[A,T1] yields [A,T1],[B,T2]. Each read builds a new list, so changing
            ' the result does not affect the recorded pairs.
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
        End Get
    End Property

    ''' <summary>
    ''' The arguments are only stored here; they take effect in the Load handler, where a non-empty
    ''' InputArea locks the area choice and writes the two coordinates, defaults included, into the
    ''' X and Y boxes.
    ''' </summary>
    Public Sub New(Optional ByVal InputArea As String = "", Optional ByVal InputType As String = "", Optional ByVal X_coord As Double = -1.0E+20, Optional ByVal Y_coord As Double = -1.0E+20)
        InitializeComponent()
        sInputArea = InputArea
        sInputType = InputType
        dX = X_coord
        dY = Y_coord
    End Sub

    ''' <summary>
    ''' Sets every caption from the localized resource manager, then fills the area list and may
    ''' preselect an area.
    ''' </summary>
    Private Sub fDocuLorralinEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fDocuLorralinEdit")

        '1st tab
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit") & ":"
        tpData.Text = LocRM.GetString("Documents")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":"

        '2nd tab
        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":"
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":"
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("myOptional") & ")  (" & LocRM.GetString("mamsl") & "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & " (" & LocRM.GetString("myOptional") & "):"
        Label10.Text = LocRM.GetString("Depth") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label13.Text = LocRM.GetString("Stationing") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label6.Text = LocRM.GetString("Description") & " (" & LocRM.GetString("myOptional") & "):"
        gbGeol_dok.Text = LocRM.GetString("sLbl2_fDocuLorralinEdit")
        Label17.Text = LocRM.GetString("Tube") & ":"
        Label15.Text = LocRM.GetString("Mouth") & ":"
        Label16.Text = LocRM.GetString("Stope") & ":"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")
        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        btManageDocu.Text = LocRM.GetString("sMsg37_fBHinfo")

        myStatusLabel.Text = LocRM.GetString("Ready")

        ' Setting SelectedItem below raises cbArea_SelectedIndexChanged, so the area list must be
        ' filled first for a preset area to load its dependent lists.
        ReadArea() 'find a unique value in a list of areas
        ' An area passed to the constructor takes precedence over the global AreaName; whichever
        ' one matches a list item is selected and the combo is disabled so the user cannot switch
        ' areas.
        If sInputArea <> "" Then
            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = sInputArea Then
                    cbArea.SelectedItem = cbArea.Items(i)
                    cbArea.Enabled = False
                End If
            Next
            ' The coordinates are written as the numbers passed in, formatted with the current
            ' culture.
            tbX.Text = dX.ToString
            tbY.Text = dY.ToString
        Else
            If Not IsNothing(AreaName) Or AreaName <> "" Then
                For i = 0 To cbArea.Items.Count - 1
                    If cbArea.Items(i).ToString = AreaName Then
                        cbArea.SelectedItem = cbArea.Items(i)
                        cbArea.Enabled = False
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Everything that depends on the area is reloaded here, so the type, author, tube, mouth and
    ''' stope lists always belong to the selected area.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ReadTypMonit(cbArea.SelectedItem)

            Dim drC As DataRow()
            ' Single quotes are doubled because DataTable.Select parses the filter as an
            ' expression; an area named O'Hara becomes 'O''Hara'.
            drC = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim sEPSG As String
            ' The EPSG code and description are shown when present; when epsgE is DBNull the ESRI
            ' code and description from the same row are shown instead.
            If IsDBNull(drC(0)("epsgE")) Then
                sEPSG = "EPSG: " & drC(0)("esriE") & ", Description: " & drC(0)("esriD")
            Else
                sEPSG = "EPSG: " & drC(0)("epsgE") & ", Description: " & drC(0)("epsgD")
            End If
            Label11.Text = "CRS: " & sEPSG

            ReadAuthor()

            ReadTube()
            ReadMouth()
            ReadStope()
        End If
    End Sub

    ''' <summary>
    ''' The object list is filtered by both the selected area and the selected monitoring type.
    ''' </summary>
    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared add dialog in author mode so the user can create or pick an author for the
    ''' current area.
    ''' </summary>
    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        Dim F As fAdd_TypMon
        If Not IsNothing(cbArea.SelectedItem) Then
            F = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            F.ShowDialog()
            ' The dialog's output is read after ShowDialog returns, and the author list is
            ' reloaded before the selection is set so a newly added author is already an item.
            Dim sOutput As String = F.sOutputType

            ReadAuthor()

            ' An empty output clears the selection; otherwise the returned name is selected.
            If sOutput = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = sOutput
            End If
        Else
            ' With no area selected the dialog still opens with an empty area, but no author list
            ' is reloaded afterwards.
            F = New fAdd_TypMon("", "Authors")
            F.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Validates the single-object fields, refuses a name already used in the area, then writes the
    ''' point, its ordering row and an optional RL row, and finally refreshes the object list.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        If Not CheckInput() Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim newName As String = tbName.Text
        ' Commas become dots so coordinates typed with a comma decimal separator reach MySQL as
        ' dot decimals, e.g. "14,25" becomes "14.25".
        Dim newX As String = tbX.Text.Replace(",", ".")
        Dim newY As String = tbY.Text.Replace(",", ".")

        Dim newArea As String = cbArea.SelectedItem.ToString
        Dim newMonit As String = cbMonit.SelectedItem.ToString

        ' Each optional field stays DBNull when its box is empty or nothing is selected, so the
        ' column is stored as NULL rather than an empty string.
        Dim newDesc As Object = DBNull.Value
        If rtbDesc.Text <> "" Then newDesc = rtbDesc.Text

        Dim newStaton As Object = DBNull.Value
        If tbStationing.Text <> "" Then newStaton = tbStationing.Text.Replace(",", ".")

        Dim newDepth As Object = DBNull.Value
        If tbDepth.Text <> "" Then newDepth = tbDepth.Text.Replace(",", ".")

        Dim newTube As Object = DBNull.Value
        Dim newMouth As Object = DBNull.Value
        Dim newStope As Object = DBNull.Value
        If Not IsNothing(cbTunnelTube.SelectedItem) Then newTube = cbTunnelTube.SelectedItem.ToString
        If Not IsNothing(cbTunnelMouth.SelectedItem) Then newMouth = cbTunnelMouth.SelectedItem.ToString
        If Not IsNothing(cbStope.SelectedItem) Then newStope = cbStope.SelectedItem.ToString

        Dim dt As New DataTable
        ' Names must be unique within an area only; the same Short_name may exist in another area.
        Dim sql As String = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
        Dim da As New MySqlDataAdapter(sql, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", newArea)
        da.SelectCommand.Parameters.AddWithValue("@Name", newName)
        dt.Clear()
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") & " '" & newName & "' " & LocRM.GetString("sMsg3_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
        Refresh()

        ' The transaction and LAST_INSERT_ID both rely on one open session, so the connection
        ' stays open from START TRANSACTION until COMMIT.
        Dim SQLCommand As New MySqlCommand("START TRANSACTION;", conn)
        conn.Open()
        SQLCommand.ExecuteNonQuery()

        sql = "INSERT INTO Objects_pnts ( " &
        "OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Depth, Description" &
        " ) VALUES ( " &
        "null, null, @Name, @Area, @Type, @Lat, @Lon, @Tube, @Mouth, @Stope, @MetricPoint, @Depth, @Desc );"
        SQLCommand = New MySqlCommand(sql, conn)
        SQLCommand.Parameters.AddWithValue("@Name", newName)
        SQLCommand.Parameters.AddWithValue("@Area", newArea)
        SQLCommand.Parameters.AddWithValue("@Type", newMonit)
        SQLCommand.Parameters.AddWithValue("@Lat", newY)
        SQLCommand.Parameters.AddWithValue("@Lon", newX)
        SQLCommand.Parameters.AddWithValue("@Tube", newTube)
        SQLCommand.Parameters.AddWithValue("@Mouth", newMouth)
        SQLCommand.Parameters.AddWithValue("@Stope", newStope)
        SQLCommand.Parameters.AddWithValue("@MetricPoint", newStaton)
        SQLCommand.Parameters.AddWithValue("@Depth", newDepth)
        SQLCommand.Parameters.AddWithValue("@Desc", newDesc)
        ' If the insert fails, the transaction is rolled back, the connection is closed even if
        ' the rollback fails, and the original exception is rethrown to the caller.
        Try
            SQLCommand.ExecuteNonQuery()
        Catch
            Try
                Dim rollbackCommand As New MySqlCommand("ROLLBACK;", conn)
                rollbackCommand.ExecuteNonQuery()
            Finally
                conn.Close()
            End Try
            Throw
        End Try

        ' LAST_INSERT_ID is per connection, so reading it before closing returns the OID that
        ' MySQL generated for the row just inserted.
        da = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        Dim newOID As Integer = dt.Rows(0)("OID")

        ' Once committed, the Objects_pnts row stays even if the ordering or RL inserts below
        ' fail, because those run after the transaction.
        SQLCommand = New MySqlCommand("COMMIT;", conn)
        SQLCommand.ExecuteNonQuery()
        conn.Close()

        ' This query runs on the closed connection; the data adapter opens and closes it on its
        ' own.
        sql = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        dt = New DataTable
        da = New MySqlDataAdapter(sql, conn)
        dt.Clear()
        da.Fill(dt)

        ' The new point goes to the end of the ordering: a Max(Ord) of 41 gives Ord 42. On an
        ' empty OrderObjects table the maximum is read as 0, so the point gets Ord 1.
        Dim newOrd As Integer = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1
        ' OID and Ord are numbers produced by the code and are concatenated into the statement,
        ' while the name and area go in as parameters.
        sql = "INSERT INTO OrderObjects ( " _
                & "OID, Ord, Short_name, Area" _
                & " ) VALUES ( " & newOID & ", " & newOrd & ", @Name, @Area );"
        SQLCommand = New MySqlCommand(sql, conn)
        SQLCommand.Parameters.AddWithValue("@Name", newName)
        SQLCommand.Parameters.AddWithValue("@Area", newArea)
        ' A statement that fails leaves no open connection behind.
        Try
        conn.Open()
        SQLCommand.ExecuteNonQuery()
        conn.Close()

        ' !!! add RL values for BH into ObjectsRL
        If tbRL.Text <> "" Then
            ' newOID, Short_name, myDate, RL
            Dim newDate As String = Format(CType(tbDatRL.Text, Date), "yyyy-MM-dd")
            Dim newRL As String = tbRL.Text.Replace(",", ".")
            ' The RL date is parsed from tbDatRL with the current culture and sent as yyyy-MM-dd;
            ' text that cannot be read as a date raises an exception before the insert.
            sql = "INSERT INTO ObjectsRL ( " _
                   & "OID, Short_name, myDate, RL" _
                   & " ) VALUES ( " & newOID & ", @Name, @Date, @RL );"
            SQLCommand = New MySqlCommand(sql, conn)
            SQLCommand.Parameters.AddWithValue("@Name", newName)
            SQLCommand.Parameters.AddWithValue("@Date", newDate)
            SQLCommand.Parameters.AddWithValue("@RL", newRL)
            conn.Open()
            SQLCommand.ExecuteNonQuery()
            conn.Close()
        End If
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

        ' Reloading with the new object's area and type shows the added point in the object list.
        ReadObject(newArea, newMonit)

        Dim sPair As New List(Of String)
        sPair.Add(newArea)
        sPair.Add(newMonit)
        ' Recorded only after every insert succeeded, so a failed add leaves AreasEdited
        ' unchanged.
        sAreasEdited.Add(sPair)

        myStatusLabel.Text = LocRM.GetString("Ready")
        Refresh()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        ' PasteClipboard returns Nothing when there is nothing usable to paste, and the grid is
        ' then left untouched.
        Dim tdt As DataTable = PasteClipboard()
        If Not IsNothing(tdt) Then
            FillDGVBatchBHs(tdt)
            Refresh()
        End If
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ' The data source is detached first because a DataGridView refuses Rows.Clear while it is
        ' data-bound.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub

    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click
        ' Row 0 holds the column-role selectors and data starts at row 2, so fewer than three rows
        ' means no object to add.
        If dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        ' Runs before validation so CheckInputBatch sees the grid as VycistitDGV leaves it.
        VycistitDGV(dgvBatchBHs)

        If Not CheckInputBatch() Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        Dim i As Integer

        Dim iColNameIndex As Integer
        Dim iColXIndex As Integer
        Dim iColYIndex As Integer
        Dim iColRLIndex As Integer
        Dim iColDatRLIndex As Integer
        Dim iColDepthIndex As Integer
        Dim iColStationIndex As Integer
        Dim iColTubeIndex As Integer
        Dim iColMouthIndex As Integer
        Dim iColStopeIndex As Integer
        Dim iColDescIndex As Integer

        ' The optional columns start at -1 and are used only when found. Name,
        ' X, Y, RL and date start at 0.
        iColDepthIndex = -1
        ' Optional columns use -1 for "not found", and the per-row code reads them only when the
        ' index is 0 or more.
        iColStationIndex = -1
        iColTubeIndex = -1
        iColMouthIndex = -1
        iColStopeIndex = -1
        iColDescIndex = -1
        ' Column roles are matched against the values chosen in row 0, mostly localized captions
        ' plus the fixed names Longitude_X and Latitude_Y. If two columns carry the same role, the
        ' later one wins.
        For i = 0 To dgvBatchBHs.Columns.Count - 1
            Dim cel As New DataGridViewComboBoxCell
            ' The assignment casts the cell, so each row 0 cell has to be a
            ' DataGridViewComboBoxCell.
            cel = dgvBatchBHs.Rows(0).Cells(i)
            If LocRM.GetString("myName") = cel.Value Then
                iColNameIndex = i
            End If
            If cel.Value = "Longitude_X" Then
                iColXIndex = i
            End If
            If cel.Value = "Latitude_Y" Then
                iColYIndex = i
            End If
            If cel.Value = LocRM.GetString("sLbl6_fAdd_Object") Then
                iColRLIndex = i
            End If
            If cel.Value = LocRM.GetString("myDate") Then
                iColDatRLIndex = i
            End If
            If cel.Value = LocRM.GetString("Depth") Then
                iColDepthIndex = i
            End If
            If cel.Value = LocRM.GetString("Stationing") Then
                iColStationIndex = i
            End If
            If cel.Value = LocRM.GetString("Tube") Then
                iColTubeIndex = i
            End If
            If cel.Value = LocRM.GetString("Mouth") Then
                iColMouthIndex = i
            End If
            If cel.Value = LocRM.GetString("Stope") Then
                iColStopeIndex = i
            End If
            If cel.Value = LocRM.GetString("Description") Then
                iColDescIndex = i
            End If
        Next

        Dim sql As String

        'for adding to OrderObjects
        sql = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        ' Max(Ord) is read once for the whole batch, and each row then adds its own row index to
        ' the result.
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter(sql, conn)
        dt.Clear()
        da.Fill(dt)
        ' Worked example: a Max(Ord) of 41 gives newOrd 42, so grid row 2 gets Ord 44 and row 3
        ' gets Ord 45.
        Dim newOrd As Integer = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1

        ' Every row in the batch gets the area and type currently selected in the combos, whatever
        ' the grid itself contains.
        Dim newArea As String = cbArea.SelectedItem
        Dim newMonit As String = cbMonit.SelectedItem

        ' Rows 0 and 1 are skipped; each remaining row is inserted with its own transaction, so
        ' rows already added stay committed if a later row throws.
        For i = 2 To dgvBatchBHs.Rows.Count - 1

            myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(i).Cells(iColNameIndex).Value.ToString
            Refresh()

            Dim newName As String = dgvBatchBHs.Rows(i).Cells(iColNameIndex).Value.ToString
            Dim newX As String = dgvBatchBHs.Rows(i).Cells(iColXIndex).Value.ToString.Replace(",", ".")
            Dim newY As String = dgvBatchBHs.Rows(i).Cells(iColYIndex).Value.ToString.Replace(",", ".")

            Dim newDepth As Object = DBNull.Value
            Dim newStation As Object = DBNull.Value
            Dim newTube As Object = DBNull.Value
            Dim newMouth As Object = DBNull.Value
            Dim newStope As Object = DBNull.Value
            Dim newDesc As Object = DBNull.Value

            ' Depth and stationing get the same comma-to-dot conversion as the coordinates.
            If iColDepthIndex >= 0 Then newDepth = dgvBatchBHs.Rows(i).Cells(iColDepthIndex).Value.ToString.Replace(",", ".")
            If iColStationIndex >= 0 Then newStation = dgvBatchBHs.Rows(i).Cells(iColStationIndex).Value.ToString.Replace(",", ".")
            ' Convert.ToString turns an empty cell whose value is Nothing into an empty string, so
            ' a present column stores "" rather than NULL for blank cells.
            If iColTubeIndex >= 0 Then newTube = Convert.ToString(dgvBatchBHs.Rows(i).Cells(iColTubeIndex).Value)
            If iColMouthIndex >= 0 Then newMouth = Convert.ToString(dgvBatchBHs.Rows(i).Cells(iColMouthIndex).Value)
            If iColStopeIndex >= 0 Then newStope = Convert.ToString(dgvBatchBHs.Rows(i).Cells(iColStopeIndex).Value)
            If iColDescIndex >= 0 Then newDesc = Convert.ToString(dgvBatchBHs.Rows(i).Cells(iColDescIndex).Value)

            ' The transaction is per row, and the connection is held open until COMMIT so
            ' LAST_INSERT_ID returns this row's OID.
            Dim SQLCommand As New MySqlCommand("START TRANSACTION;", conn)
            conn.Open()
            SQLCommand.ExecuteNonQuery()

            sql = "INSERT INTO Objects_pnts ( " &
            "OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Depth, Description" &
            " ) VALUES ( " &
            "null, null, @Name, @Area, @Type, @Lat, @Lon, @Tube, @Mouth, @Stope, @MetricPoint, @Depth, @Desc );"

            SQLCommand = New MySqlCommand(sql, conn)
            SQLCommand.Parameters.AddWithValue("@Name", newName)
            SQLCommand.Parameters.AddWithValue("@Area", newArea)
            SQLCommand.Parameters.AddWithValue("@Type", newMonit)
            SQLCommand.Parameters.AddWithValue("@Lat", newY)
            SQLCommand.Parameters.AddWithValue("@Lon", newX)
            SQLCommand.Parameters.AddWithValue("@Tube", newTube)
            SQLCommand.Parameters.AddWithValue("@Mouth", newMouth)
            SQLCommand.Parameters.AddWithValue("@Stope", newStope)
            SQLCommand.Parameters.AddWithValue("@MetricPoint", newStation)
            SQLCommand.Parameters.AddWithValue("@Depth", newDepth)
            SQLCommand.Parameters.AddWithValue("@Desc", newDesc)
            Try
                SQLCommand.ExecuteNonQuery()
            Catch
                Try
                    Dim rollbackCommand As New MySqlCommand("ROLLBACK;", conn)
                    rollbackCommand.ExecuteNonQuery()
                Finally
                    conn.Close()
                End Try
                Throw
            End Try

            ' The OID is read on the still-open connection before COMMIT, as in the single-object
            ' path.
            da = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            Dim newOID As Integer = dt.Rows(0)("OID")

            SQLCommand = New MySqlCommand("COMMIT;", conn)
            SQLCommand.ExecuteNonQuery()
            conn.Close()

            ' The OID and Ord are concatenated; name and area go in as parameters.
            sql = "INSERT INTO OrderObjects ( " _
                & "OID, Ord, Short_name, Area" _
                & " ) VALUES ( " & newOID & ", " & newOrd + i & ", @Name, @Area );"
            SQLCommand = New MySqlCommand(sql, conn)
            SQLCommand.Parameters.AddWithValue("@Name", newName)
            SQLCommand.Parameters.AddWithValue("@Area", newArea)
            Try
            conn.Open()
            SQLCommand.ExecuteNonQuery()
            conn.Close()

            ' !!! add RL values for BH into ObjectsRL
            If iColRLIndex > 0 AndAlso Convert.ToString(dgvBatchBHs.Rows(i).Cells(iColRLIndex).Value).Trim <> "" Then
                ' newOID, Short_name, myDate, RL
                Dim newRl As String = dgvBatchBHs.Rows(i).Cells(iColRLIndex).Value.ToString.Replace(",", ".")
                ' The RL row is written only when the RL cell is not blank after trimming, and its
                ' date comes from the date column of the same grid row.
                Dim newDateRl As String = Format(CType(dgvBatchBHs.Rows(i).Cells(iColDatRLIndex).Value.ToString, Date), "yyyy-MM-dd")
                ' The RL row links to the point through the new OID and repeats the short name.
                sql = "INSERT INTO ObjectsRL ( " _
                   & "OID, Short_name, myDate, RL" _
                   & " ) VALUES ( " & newOID & ", @Name, @Date, @RL );"
                SQLCommand = New MySqlCommand(sql, conn)
                SQLCommand.Parameters.AddWithValue("@Name", newName)
                SQLCommand.Parameters.AddWithValue("@Date", newDateRl)
                SQLCommand.Parameters.AddWithValue("@RL", newRl)
                conn.Open()
                SQLCommand.ExecuteNonQuery()
                conn.Close()
            End If
            Finally
                If conn.State = ConnectionState.Open Then conn.Close()
            End Try

        Next

        ' A single area/type pair stands for the whole batch, because every row used the same
        ' combo selections.
        Dim sPair As New List(Of String)
        sPair.Add(newArea)
        sPair.Add(newMonit)
        sAreasEdited.Add(sPair)

        ' Reloads the object list so the added points appear, using the area and type that are
        ' still selected.
        If Not IsNothing(cbArea.SelectedItem) Then
            ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
        End If

        ' The final status text differs from the single-add path, which shows the Ready caption.
        myStatusLabel.Text = LocRM.GetString("sLbl1_fMap")
        Refresh()

        Cursor.Current = Cursors.Default
    End Sub

End Class
