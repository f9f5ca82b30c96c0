Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "Obecný datalogger - nastavení"
    ' The setup (prefix "DL_") is the equation (Equation), its constants c1, c2... (value), its variables
    ' v1, v2... (column number in the datalogger file) and the value type (ValueType) of the result, which
    ' is the water level of the object at that depth.

    Private Sub cbObjectDatalogger_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectDatalogger.SelectedIndexChanged
        ' The chosen object's OID is stored here because the depth handler and
        ' btSaveDatalogger_Click both read it. It is set before FillSetupDepths refills the depth
        ' list.
        iOIDDatalogger = ObjOID(cbObjectDatalogger)
        ' The grid columns are created only on the first object choice. Later choices keep the
        ' columns and only clear the rows.
        If dgvConstants.Columns.Count = 0 Then
            dgvConstants.Columns.Add("Name", LocRM.GetString("sLbl18_fHGEdit"))
            dgvConstants.Columns.Add("Value", LocRM.GetString("myValue"))
            dgvVariables.Columns.Add("Name", LocRM.GetString("sLbl17_fHGEdit"))
            dgvVariables.Columns.Add("Column", LocRM.GetString("sLbl43_fHGEdit"))
            dgvVariables.Columns.Add("Value", LocRM.GetString("myValue"))
            ' Column 0 holds the generated names c1, v1 and so on. dgvSetup_RowsAdded rewrites
            ' these names, so the user cannot edit them.
            dgvConstants.Columns(0).ReadOnly = True
            dgvVariables.Columns(0).ReadOnly = True
        End If
        ' The form is emptied before the depths are listed, so an object without a setup leaves no
        ' values from the previous object.
        dgvConstants.Rows.Clear()
        dgvVariables.Rows.Clear()
        tbEquation.Text = ""
        tbDepthDatalogger.Text = ""
        cbDataloggerValueType.SelectedItem = Nothing
        Label37.Text = LocRM.GetString("Result") & ": "
        ' This flag is passed to SaveSetup. It stays False until a stored depth is loaded or a
        ' save succeeds.
        bReplaceDatalogger = False
        FillSetupDepths(ReadSetup(iOIDDatalogger, "DL_"), cbDepthDatalogger)
    End Sub

    Private Sub cbDepthDatalogger_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDepthDatalogger.SelectedIndexChanged
        ' Refilling the depth list can leave it with no selection. The event then arrives with
        ' Nothing, and the form is left as it is.
        If IsNothing(cbDepthDatalogger.SelectedItem) Then Exit Sub
        Dim sDepth As String = cbDepthDatalogger.SelectedItem.ToString
        ' The object's setups are read again on every depth choice. SetupAt picks out the
        ' key/value pairs stored for the chosen depth.
        Dim d As Dictionary(Of String, String) = SetupAt(ReadSetup(iOIDDatalogger, "DL_"), "DL_", sDepth)
        ' The list item "-" marks a setup without a depth. It is shown as an empty depth box, and
        ' btOrganizeData_Click maps it to an empty depth in the same way.
        tbDepthDatalogger.Text = If(sDepth = "-", "", sDepth)
        tbEquation.Text = SetupValue(d, "Equation")
        ' A setup without a ValueType key clears the selection, so a type from an earlier setup
        ' does not remain.
        cbDataloggerValueType.SelectedItem = If(d.ContainsKey("ValueType"), d("ValueType"), Nothing)
        dgvConstants.Rows.Clear()
        dgvVariables.Rows.Clear()
        ' "c#*" matches c, then a digit, then anything. Sorting by the integer after the letter
        ' puts c2 before c10. For example, stored keys c10, c2, c1 are added as c1, c2, c10.
        ' Because dgvSetup_RowsAdded renames rows by position, a gap such as c1, c3 is shown as
        ' c1, c2.
        For Each kv In d.Where(Function(x) x.Key Like "c#*").OrderBy(Function(x) CInt(x.Key.Substring(1)))
            dgvConstants.Rows.Add(kv.Key, kv.Value)
        Next
        ' Each variable row gets its name and its stored column number. The test-value column
        ' stays empty because test values are never stored.
        For Each kv In d.Where(Function(x) x.Key Like "v#*").OrderBy(Function(x) CInt(x.Key.Substring(1)))
            dgvVariables.Rows.Add(kv.Key, kv.Value)
        Next
        ' Loading a stored depth sets the flag that SaveSetup receives as its last argument.
        bReplaceDatalogger = True
    End Sub

    ''' <summary>
    ''' Rows of the constants and variables are named c1, c2... and v1, v2... in their order.
    ''' </summary>
    Private Sub dgvSetup_RowsAdded(sender As Object, e As EventArgs) Handles dgvConstants.RowsAdded, dgvConstants.UserAddedRow, dgvVariables.RowsAdded, dgvVariables.UserAddedRow
        ' One handler serves both grids, and the sender decides whether names get the prefix c or
        ' v.
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        ' Rows events can fire before the columns exist, because columns are added only on the
        ' first object choice. Writing Cells(0) would then fail.
        If dgv.Columns.Count = 0 Then Exit Sub
        For Each oRow As DataGridViewRow In dgv.Rows
            ' Every row is renamed from its index, so names always run 1, 2, 3 in grid order. For
            ' example, three data rows plus the new-row placeholder become v1, v2, v3, and the
            ' placeholder gets no name.
            If Not oRow.IsNewRow Then oRow.Cells(0).Value = If(dgv Is dgvConstants, "c", "v") & (oRow.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Names (column 0) and numbers of column iCol of a constants or variables grid; rows without a number are left out.
    ''' </summary>
    Private Shared Function GridValues(ByVal dgv As DataGridView, ByVal iCol As Integer) As List(Of PromValue)
        ' Each PromValue pairs the name in column 0 with the number parsed from column iCol.
        Dim l As New List(Of PromValue)
        For Each oRow As DataGridViewRow In dgv.Rows
            ' The new-row placeholder at the end of an editable grid holds no data.
            If oRow.IsNewRow Then Continue For
            ' A cell that GetNumberFromString_NoTry does not turn into a number drops the whole
            ' row. btSaveDatalogger_Click relies on this by comparing counts.
            Dim d As Double? = GetNumberFromString_NoTry(Convert.ToString(oRow.Cells(iCol).Value))
            If d.HasValue Then l.Add(New PromValue With {.sPromenna = Convert.ToString(oRow.Cells(0).Value), .dValue = d.Value})
        Next
        Return l
    End Function

    Private Sub btTestEquation_Click(sender As Object, e As EventArgs) Handles btTestEquation.Click
        ' Constants take their value from column 1. Variables take their test value from column 2,
        ' not their file column number, so the equation is tried with sample data.
        Dim lValues As List(Of PromValue) = GridValues(dgvConstants, 1)
        lValues.AddRange(GridValues(dgvVariables, 2))
        ' A variable without a test value is simply absent from the list given to EvalEquation.
        Dim d As Double? = EvalEquation(tbEquation.Text, lValues)
        Label37.Text = LocRM.GetString("Result") & ": " & If(d.HasValue, d.Value.ToString, LocRM.GetString("sMsg48_fHGEdit"))
    End Sub

    ''' <summary>
    ''' Stores the setup after checking that every constant is a number, every variable has a column number
    ''' (1 and more) and the equation computes with them (test values of the variables, else 1).
    ''' </summary>
    Private Sub btSaveDatalogger_Click(sender As Object, e As EventArgs) Handles btSaveDatalogger.Click
        ' An OID below 1 is not accepted as an object, so nothing is saved.
        If iOIDDatalogger < 1 Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        ' lConst holds the constant values. lColumns holds the variables' file column numbers from
        ' grid column 1.
        Dim lConst As List(Of PromValue) = GridValues(dgvConstants, 1), lColumns As List(Of PromValue) = GridValues(dgvVariables, 1)
        ' lVarTest holds the optional test values from grid column 2. lTest starts as a copy of
        ' the constants, so adding variables to it leaves lConst, which is saved later, unchanged.
        Dim lVarTest As List(Of PromValue) = GridValues(dgvVariables, 2), lTest As New List(Of PromValue)(lConst)
        For Each p As PromValue In lColumns
            ' Each variable gets its test value, or 1 when the test cell is empty or not a number.
            ' For example, v1 with test value 2.5 gives v1 = 2.5, and v2 without a test value
            ' gives v2 = 1.
            lTest.Add(New PromValue With {.sPromenna = p.sPromenna, .dValue = lVarTest.Where(Function(t) t.sPromenna = p.sPromenna).Select(Function(t) t.dValue).DefaultIfEmpty(1).First})
        Next
        ' Rows.Count - 1 counts the rows without the trailing new-row placeholder, so a smaller
        ' parsed count means some cell did not parse. Column numbers must be whole and at least 1:
        ' 2 passes, while 0 or 2.5 fail. Finally the equation must give a value with lTest.
        If lConst.Count <> dgvConstants.Rows.Count - 1 OrElse lColumns.Count <> dgvVariables.Rows.Count - 1 OrElse
           lColumns.Any(Function(p) p.dValue < 1 OrElse p.dValue <> Math.Floor(p.dValue)) OrElse Not EvalEquation(tbEquation.Text, lTest).HasValue Then
            MsgBox(LocRM.GetString("sMsg48_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        ' The setup is stored as text key/value pairs: Equation, an optional ValueType, then c1...
        ' with values and v1... with column numbers.
        Dim d As New Dictionary(Of String, String) From {{"Equation", tbEquation.Text}}
        If Not IsNothing(cbDataloggerValueType.SelectedItem) Then d("ValueType") = cbDataloggerValueType.SelectedItem.ToString
        ' Numbers are written with ToString of the current culture. btOrganizeData_Click reads
        ' them back with GetNumberFromString_NoTry and CInt.
        For Each p As PromValue In lConst.Concat(lColumns)
            d(p.sPromenna) = p.dValue.ToString
        Next
        ' A successful save sets the flag, so the next save from this form is passed to SaveSetup
        ' as a replace.
        If SaveSetup(iOIDDatalogger, CStr(cbObjectDatalogger.SelectedItem), "DL_", tbDepthDatalogger.Text, d, cbDepthDatalogger, bReplaceDatalogger) Then bReplaceDatalogger = True
    End Sub
#End Region

#Region "Obecný datalogger - import dat"
    ''' <summary>
    ''' Shows the setups of the object; a file can be opened only for an object with a setup.
    ''' </summary>
    Private Sub cbObjectDataloggerData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectDataloggerData.SelectedIndexChanged
        ' The name and OID are kept in fields, because btOrganizeData_Click, CheckDatalogData and
        ' the import read them later.
        sSelectedObjectDGData = CStr(cbObjectDataloggerData.SelectedItem)
        iOIDDataloggerData = ObjOID(cbObjectDataloggerData)
        ' The setups are read once here. Organizing the data uses this stored table, not a fresh
        ' read.
        dtObjDataDatalogData = ReadSetup(iOIDDataloggerData, "DL_")
        rtbEquation.Clear()
        ' Each depth gets one line showing its equation and the file column behind each variable.
        ' For example, equation c1*v1 with v1 = 3 shows v1 as column 3.
        For Each sDepth As String In DepthList(dtObjDataDatalogData)
            Dim d As Dictionary(Of String, String) = SetupAt(dtObjDataDatalogData, "DL_", sDepth)
            rtbEquation.AppendText(LocRM.GetString("Depth") & " " & sDepth & ": " & SetupValue(d, "Equation") & "; " &
                                   String.Join(", ", d.Where(Function(x) x.Key Like "v#*").Select(Function(x) x.Key & " = " & LocRM.GetString("Column") & " " & x.Value)) & vbLf)
        Next
        ' Without a setup there is no equation, so opening a file is blocked and the status line
        ' explains why.
        btOpenDataloggerFile.Enabled = dtObjDataDatalogData.Rows.Count > 0
        ' Any earlier file or result belongs to the previous object, so both grids and the
        ' organize button are reset.
        btOrganizeData.Enabled = False
        dgvDataloggerData.DataSource = Nothing
        dgvOrganizedData.DataSource = Nothing
        If dtObjDataDatalogData.Rows.Count = 0 Then myStatusLabel.Text = LocRM.GetString("sMsg1_fHGEdit")
    End Sub

    ''' <summary>
    ''' Reads a text file of the datalogger (cells separated by tab, ";" or ",") into dgvDataloggerData.
    ''' </summary>
    Private Sub btOpenDataloggerFile_Click(sender As Object, e As EventArgs) Handles btOpenDataloggerFile.Click
        ' The second filter allows any file, and the separator is decided from the content.
        OpenFileDialog1.Filter = "Text (*.txt;*.csv;*.dat)|*.txt;*.csv;*.dat|*.*|*.*"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim dt As New DataTable
        ' The whole file is read at once, and blank or whitespace-only lines are skipped.
        For Each sLine As String In IO.File.ReadAllLines(OpenFileDialog1.FileName)
            If sLine.Trim = "" Then Continue For
            ' The separator is chosen per line: tab if the line has one, else semicolon, else
            ' comma. For example, "A;1,25" splits at ";" into A and 1,25, so the decimal comma
            ' stays inside the value.
            Dim sCells() As String = sLine.Split(If(sLine.Contains(vbTab), ControlChars.Tab, If(sLine.Contains(";"), ";"c, ","c)))
            ' Lines may have different cell counts, so the table widens to the widest line seen so
            ' far. Shorter rows leave their extra cells empty. Columns are named with the
            ' localized "Column" text plus 1, 2, 3.
            While dt.Columns.Count < sCells.Length
                dt.Columns.Add(LocRM.GetString("Column") & (dt.Columns.Count + 1), GetType(String))
            End While
            ' Each cell is trimmed of spaces and then of surrounding double quotes.
            dt.Rows.Add(sCells.Select(Function(s) s.Trim.Trim(""""c)).ToArray)
        Next
        ' New file data make any earlier organized result stale, so that result is removed.
        dgvDataloggerData.DataSource = dt
        dgvOrganizedData.DataSource = Nothing
        btOrganizeData.Enabled = True
        TabControl7.SelectedTab = tpDatalogger_1
    End Sub

    ''' <summary>
    ''' btOrganizeData stays enabled, so the edited data can be organized again at once.
    ''' </summary>
    Private Sub dgvDataloggerData_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDataloggerData.CellEndEdit
        ' Organized data no longer match the edited file data.
        dgvOrganizedData.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Time of a file row: column 1 is the date (or date and time), a time in column 2 is added. False for
    ''' rows without a date, such as headers.
    ''' </summary>
    Private Shared Function RowDate(ByVal oRow As DataRow, ByRef dDate As Date) As Boolean
        ' Date.TryParse uses the current culture. A first cell that is not a date, such as a
        ' header, makes the callers skip the row.
        If Not Date.TryParse(oRow(0).ToString, dDate) Then Return False
        Dim ts As TimeSpan
        ' Column 2 is added only when the date has no time part, column 2 contains ":" and it
        ' parses as a TimeSpan. For example, a plain date with 13:30 in column 2 gives that day at
        ' 13:30, while a first cell already at 08:00 ignores column 2. The ":" test keeps a bare
        ' 13 from being read as 13 days.
        If oRow.Table.Columns.Count > 1 AndAlso dDate.TimeOfDay = TimeSpan.Zero AndAlso oRow(1).ToString.Contains(":") AndAlso TimeSpan.TryParse(oRow(1).ToString, ts) Then dDate = dDate.Add(ts)
        Return True
    End Function

    ''' <summary>
    ''' One row per file row and setup depth: object, time, depth, the water level from the equation of
    ''' that depth (empty when it cannot be computed) and the value type.
    ''' </summary>
    Private Sub btOrganizeData_Click(sender As Object, e As EventArgs) Handles btOrganizeData.Click
        ' The table bound to the raw grid is used, so the user's edits there are included.
        Dim dtData As DataTable = TryCast(dgvDataloggerData.DataSource, DataTable)
        If dtData Is Nothing OrElse dtObjDataDatalogData Is Nothing Then Exit Sub
        Dim dtOrg As New DataTable
        ' The result has five text columns. The level column's title is the unit of the Waterlevel
        ' parameter.
        For Each sCol As String In {LocRM.GetString("myName"), LocRM.GetString("myDateTime"), LocRM.GetString("Depth_piezo"),
                                    dtParamTable.Select("Uni_name = 'Waterlevel'")(0)("ParamUnit").ToString, LocRM.GetString("ValueType")}
            dtOrg.Columns.Add(sCol, GetType(String))
        Next
        ' Depth is the outer loop, so rows come grouped by depth, each group in file order.
        For Each sDepth As String In DepthList(dtObjDataDatalogData)
            Dim d As Dictionary(Of String, String) = SetupAt(dtObjDataDatalogData, "DL_", sDepth)
            Dim lVars As New List(Of DatagridVariable)
            Dim lConst As New List(Of PromValue)
            For Each kv In d
                ' Stored column numbers count from 1, while DataRow indexes start at 0. For
                ' example, v1 = 3 reads oRow(2).
                If kv.Key Like "v#*" Then lVars.Add(New DatagridVariable With {.sName = kv.Key, .iColumn = CInt(kv.Value) - 1})
                ' Constants are parsed once per depth, not once per file row.
                If kv.Key Like "c#*" Then lConst.Add(New PromValue With {.sPromenna = kv.Key, .dValue = GetNumberFromString_NoTry(kv.Value).Value})
            Next
            For Each oRow As DataRow In dtData.Rows
                Dim dDate As Date
                ' Rows whose first cell holds no date, such as headers, produce no result row.
                If Not RowDate(oRow, dDate) Then Continue For
                ' Each row starts from a fresh copy of the constants, so one row's variables do
                ' not carry over to the next.
                Dim lValues As New List(Of PromValue)(lConst)
                For Each v As DatagridVariable In lVars
                    ' A column beyond the file width, or a cell that is not a number, leaves that
                    ' variable out. The row is still added with whatever EvalEquation gives
                    ' without it.
                    Dim x As Double? = If(v.iColumn < dtData.Columns.Count, GetNumberFromString_NoTry(oRow(v.iColumn).ToString), Nothing)
                    If x.HasValue Then lValues.Add(New PromValue With {.sPromenna = v.sName, .dValue = x.Value})
                Next
                Dim dResult As Double? = EvalEquation(SetupValue(d, "Equation"), lValues)
                ' The time uses the fixed form yyyy-MM-dd HH:mm:ss. CheckDatalogData compares it
                ' as text with stored times formatted the same way, and the import parses it back.
                ' Levels are rounded to 4 decimals, and the depth "-" becomes empty.
                dtOrg.Rows.Add(sSelectedObjectDGData, dDate.ToString("yyyy-MM-dd HH:mm:ss"), If(sDepth = "-", "", sDepth),
                               If(dResult.HasValue, Math.Round(dResult.Value, 4).ToString, ""), SetupValue(d, "ValueType"))
            Next
        Next
        ' CheckDatalogData and the import read this grid's cells, not dtOrg directly.
        dgvOrganizedData.DataSource = dtOrg
        TabControl7.SelectedTab = tpDatalogger_2
    End Sub

    ''' <summary>
    ''' The organized data need an author, and every level must be a number (else salmon). Levels the object
    ''' already has at that time and depth turn light yellow and are not imported.
    ''' </summary>
    Private Function CheckDatalogData() As Boolean
        ' An empty organized grid leaves nothing to check or import.
        If dgvOrganizedData.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        ' An author must be chosen before any level is compared.
        If IsNothing(cbAuthor.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg7_fMeteo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        ' Only stored levels of this object, monitoring type and Waterlevel parameter are fetched.
        ' Their time comes back as text in the organized grid's format.
        Dim da As New MySqlDataAdapter("SELECT DATE_FORMAT(myDate, '%Y-%m-%d %H:%i:%s') AS myDate_str, Depth FROM `vSampleValue_" & UserName &
                                       "` WHERE OID = @OID AND myType = @Type AND Parameter = @Parameter;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iOIDDataloggerData)
        da.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Parameter", ParamName("Waterlevel"))
        Dim dtStored As New DataTable
        da.Fill(dtStored)
        Dim bOK As Boolean = True
        ' Every level cell is reset to white first, so colors from an earlier check do not remain.
        ' The import picks exactly the white cells.
        For Each oRow As DataGridViewRow In dgvOrganizedData.Rows
            Dim c As DataGridViewCell = oRow.Cells(3)
            Dim sDepth As String = Convert.ToString(oRow.Cells(2).Value)
            c.Style.BackColor = Color.White
            c.ToolTipText = ""
            ' A level that is not a number, such as an empty one, turns salmon and makes the whole
            ' check fail.
            If Not GetNumberFromString_NoTry(Convert.ToString(c.Value)).HasValue Then
                c.Style.BackColor = Color.Salmon
                c.ToolTipText = LocRM.GetString("sMsg48_fHGEdit")
                bOK = False
            ElseIf dtStored.Select("myDate_str = '" & Convert.ToString(oRow.Cells(1).Value) & "' AND " &
                                   If(sDepth = "", "Depth IS NULL", "Depth = " & GetNumberFromString_NoTry(sDepth).Value.ToString(Globalization.CultureInfo.InvariantCulture))).Length > 0 Then
                ' A stored match in time and depth marks the level light yellow but keeps bOK
                ' True. The match uses Depth IS NULL for an empty depth, else the depth in
                ' invariant culture as the filter syntax needs. The import then goes on and skips
                ' only that level.
                c.Style.BackColor = Color.LightYellow
            End If
        Next
        ' The status line reports whether the check passed.
        myStatusLabel.Text = LocRM.GetString(If(bOK, "sMsg44_fConvergence", "sMsg15_fAdd_Object"))
        ' Refresh repaints the status strip at once, before the caller goes on.
        StatusStrip1.Refresh()
        Return bOK
    End Function

    Private Sub btDatalogCheckData_Click(sender As Object, e As EventArgs) Handles btDatalogCheckData.Click
        ' The Boolean result is not needed here, because the colors and status line show it.
        CheckDatalogData()
    End Sub

    ''' <summary>
    ''' Imports the checked new levels; where the object has a reference level (RL) on or before the time,
    ''' the absolute level RL - level is stored with it.
    ''' </summary>
    Private Sub btDatalogDataImport_Click(sender As Object, e As EventArgs) Handles btDatalogDataImport.Click
        ' The check runs again right before importing, so the cell colors that select the rows are
        ' current.
        If CheckDatalogData() = False Then Exit Sub
        myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
        StatusStrip1.Refresh()
        ' The reference levels are sorted by time, so the last one not later than a row's time is
        ' the one that applies.
        Dim da As New MySqlDataAdapter("SELECT myDate, RL FROM ObjectsRL WHERE OID = @OID ORDER BY myDate;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iOIDDataloggerData)
        Dim dtRL As New DataTable
        da.Fill(dtRL)
        Dim sPar As String = ParamName("Waterlevel")
        ' dtAbsRelParam pairs a relative parameter with its absolute one. Without a pair for
        ' Waterlevel, only the level itself is stored.
        Dim rAbs() As DataRow = dtAbsRelParam.Select("Relative = '" & sPar & "'")
        ' Only white cells are imported. Salmon cells would have stopped the import earlier, and
        ' light yellow levels are already stored.
        Dim lRows As List(Of DataGridViewRow) = dgvOrganizedData.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(3).Style.BackColor = Color.White).ToList
        ' All rows are saved inside one RunInTransaction call. Its Boolean result chooses the
        ' status message, and the text names this method and the area.
        If RunInTransaction(
            Sub(tr)
                For Each oRow As DataGridViewRow In lRows
                    ' The time text in the yyyy-MM-dd HH:mm:ss form written by
                    ' btOrganizeData_Click is parsed back here.
                    Dim dDate As Date = Date.Parse(oRow.Cells(1).Value.ToString)
                    Dim sValue As String = oRow.Cells(3).Value.ToString
                    Dim dValues As New Dictionary(Of String, String) From {{sPar, sValue}}
                    ' On the time-sorted RL rows, LastOrDefault gives the latest RL at or before
                    ' the row's time. For example, with RLs at t1 < t2, a row between them uses
                    ' the t1 RL, and a row before t1 gets none.
                    Dim rRL As DataRow = dtRL.AsEnumerable.LastOrDefault(Function(r) CDate(r("myDate")) <= dDate)
                    ' The absolute level is RL minus the relative level. For example, RL 350.20
                    ' and level 1.35 store 348.85 under the absolute parameter.
                    If rAbs.Length > 0 AndAlso rRL IsNot Nothing Then dValues(rAbs(0)("Absolute").ToString) = (CDbl(rRL("RL")) - GetNumberFromString_NoTry(sValue).Value).ToString
                    Dim sDepth As String = Convert.ToString(oRow.Cells(2).Value), sValueType As String = Convert.ToString(oRow.Cells(4).Value)
                    ' An empty depth or value type is stored as DBNull. The method text from
                    ' tbMethodDatalog goes with every row.
                    SaveValues(tr, sSelectedObjectDGData, iOIDDataloggerData, dDate, If(sDepth = "", CObj(DBNull.Value), GetNumberFromString_NoTry(sDepth).Value),
                               tbMethodDatalog.Text, DBNull.Value, If(sValueType = "", CObj(DBNull.Value), sValueType), dValues)
                Next
            End Sub, "Class: fHGEdit; Sub: btDatalogDataImport_Click, Area: " & CStr(cbArea.SelectedItem)) Then
            ' The area is marked as edited only when the transaction succeeded.
            AddAreaEdited()
            myStatusLabel.Text = LocRM.GetString("sMsg5_fExtenzoEdit")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg4_fExtenzoEdit")
        End If
        StatusStrip1.Refresh()
    End Sub
#End Region

#Region "Fiedler, Sommer"
    ' Setups with the prefix "Fiedler_" and "Sommer_": ID, ValueType, the column numbers ChannelFlow,
    ' ChannelLevel and ChannelTemp of the checked sensors, for Fiedler the weir (FlowType, ChannelWidth,
    ' WeirWidth, S, min, max), for Sommer the units UnitFlow, UnitLevel and UnitTemp, and the warning
    ' limits WarningMin and WarningMax.

    Private Sub cbObjectFiedler_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectFiedler.SelectedIndexChanged
        ' This follows the general datalogger flow. The OID is kept for the depth handler and the
        ' save, and the replace flag stays off until a stored depth is loaded.
        iOIDFiedlerDatalog = ObjOID(cbObjectFiedler)
        bReplaceFiedlerDatalog = False
        tbDepthFiedler.Text = ""
        tbFiedlerID.Text = ""
        FillSetupDepths(ReadSetup(iOIDFiedlerDatalog, "Fiedler_"), cbDepthFiedler)
    End Sub

    Private Sub cbDepthFiedler_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDepthFiedler.SelectedIndexChanged
        ' A refill can leave no selection, and then the form is left unchanged.
        If IsNothing(cbDepthFiedler.SelectedItem) Then Exit Sub
        Dim sDepth As String = cbDepthFiedler.SelectedItem.ToString
        Dim d As Dictionary(Of String, String) = SetupAt(ReadSetup(iOIDFiedlerDatalog, "Fiedler_"), "Fiedler_", sDepth)
        tbDepthFiedler.Text = If(sDepth = "-", "", sDepth)
        tbFiedlerID.Text = SetupValue(d, "ID")
        cbFiedlerValueType.SelectedItem = If(d.ContainsKey("ValueType"), d("ValueType"), Nothing)
        LoadChannels(d, {chbFiedlerFlow, chbFiedlerLevel, chbFiedlerTemp}, {nudFiedlerChannelNumFlow, nudFiedlerChannelNumLevel, nudFiedlerChannelNumTemp}, Nothing)
        cbFiedlerWeirType.SelectedItem = If(d.ContainsKey("FlowType"), d("FlowType"), Nothing)
        ' Text boxes and setup keys are paired by index.
        Dim tbs() As TextBox = {tbFiedlerChannelWidth, tbFiedlerWeirWidth, tbFiedlerS, tbFiedlerMin, tbFiedlerMax, tbFiedlerWarningMin, tbFiedlerWarningMax}
        Dim sKeys() As String = {"ChannelWidth", "WeirWidth", "S", "min", "max", "WarningMin", "WarningMax"}
        For i As Integer = 0 To tbs.Length - 1
            tbs(i).Text = SetupValue(d, sKeys(i))
        Next
        ' Warning is checked when either limit is stored.
        chbFiedlerWarning.Checked = d.ContainsKey("WarningMin") OrElse d.ContainsKey("WarningMax")
        bReplaceFiedlerDatalog = True
    End Sub

    ''' <summary>
    ''' Index 0, 1, 2 of every checkbox, NumericUpDown and unit array follows this order: flow,
    ''' level, temperature. The setup keys are "Channel" or "Unit" plus the name.
    ''' </summary>
    Private Shared ReadOnly sChannels() As String = {"Flow", "Level", "Temp"}

    ''' <summary>
    ''' Checks the sensors that the setup has and puts in their column numbers (and units).
    ''' </summary>
    Private Shared Sub LoadChannels(ByVal d As Dictionary(Of String, String), ByVal chbs() As CheckBox, ByVal nuds() As NumericUpDown, ByVal cbUnits() As ComboBox)
        ' Exactly three sensors are handled, so every array passed in needs at least three items
        ' in the order of sChannels.
        For i As Integer = 0 To 2
            chbs(i).Checked = d.ContainsKey("Channel" & sChannels(i))
            If chbs(i).Checked Then nuds(i).Value = CDec(d("Channel" & sChannels(i)))
            ' Fiedler passes Nothing because it stores no units.
            If cbUnits IsNot Nothing Then cbUnits(i).SelectedItem = If(d.ContainsKey("Unit" & sChannels(i)), d("Unit" & sChannels(i)), Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Column numbers (and units, which must be chosen) of the checked sensors into d; False (with a
    ''' message) when no sensor is checked or a unit is missing.
    ''' </summary>
    Private Function AddChannels(ByVal d As Dictionary(Of String, String), ByVal chbs() As CheckBox, ByVal nuds() As NumericUpDown, ByVal cbUnits() As ComboBox) As Boolean
        ' bOK starts False when no sensor is checked, so a setup needs at least one sensor.
        Dim bOK As Boolean = chbs.Any(Function(c) c.Checked)
        For i As Integer = 0 To 2
            If Not chbs(i).Checked Then Continue For
            ' The column number is written with Decimal.ToString, and LoadChannels reads it back
            ' with CDec.
            d("Channel" & sChannels(i)) = nuds(i).Value.ToString
            If cbUnits Is Nothing Then Continue For
            ' A checked sensor without a unit fails the whole call, although other sensors still
            ' go into d. The callers exit without saving, so that d is discarded.
            If IsNothing(cbUnits(i).SelectedItem) Then bOK = False Else d("Unit" & sChannels(i)) = cbUnits(i).SelectedItem.ToString
        Next
        If Not bOK Then MsgBox(LocRM.GetString("sMsg11_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
        Return bOK
    End Function

    Private Sub chbFiedlerFlow_CheckedChanged(sender As Object, e As EventArgs) Handles chbFiedlerFlow.CheckedChanged
        ' Flow switches the weir controls on or off. The weir-type handler then enables only the
        ' dimensions the current weir needs, or disables all of them when flow is off.
        EnableControls(chbFiedlerFlow.Checked, Label51, cbFiedlerWeirType, Label56, tbFiedlerMin, Label57, tbFiedlerMax, Label60, nudFiedlerChannelNumFlow)
        cbFiedlerWeirType_SelectedIndexChanged(cbFiedlerWeirType, EventArgs.Empty)
    End Sub

    Private Sub chbFiedlerLevel_CheckedChanged(sender As Object, e As EventArgs) Handles chbFiedlerLevel.CheckedChanged
        EnableControls(chbFiedlerLevel.Checked, Label62, nudFiedlerChannelNumLevel)
    End Sub

    Private Sub chbFiedlerTemp_CheckedChanged(sender As Object, e As EventArgs) Handles chbFiedlerTemp.CheckedChanged
        EnableControls(chbFiedlerTemp.Checked, Label61, nudFiedlerChannelNumTemp)
    End Sub

    Private Sub chbFiedlerWarning_CheckedChanged(sender As Object, e As EventArgs) Handles chbFiedlerWarning.CheckedChanged
        EnableControls(chbFiedlerWarning.Checked, Label58, tbFiedlerWarningMin, Label59, tbFiedlerWarningMax)
    End Sub

    ''' <summary>
    ''' Only the dimensions that the weir type lists are entered; the picture explains the Poncelet weir.
    ''' </summary>
    Private Sub cbFiedlerWeirType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFiedlerWeirType.SelectedIndexChanged
        Dim sParams() As String = {}
        ' ListOfParams in dtWeir is a comma list of dimension keys, and single quotes are doubled
        ' for DataTable.Select. For example, "ChannelWidth,WeirWidth" enables those two boxes and
        ' disables S.
        If chbFiedlerFlow.Checked AndAlso Not IsNothing(cbFiedlerWeirType.SelectedItem) Then
            sParams = dtWeir.Select("myType = '" & cbFiedlerWeirType.SelectedItem.ToString.Replace("'", "''") & "'")(0)("ListOfParams").ToString.Split(","c)
        End If
        EnableControls(sParams.Contains("ChannelWidth"), Label52, tbFiedlerChannelWidth)
        EnableControls(sParams.Contains("WeirWidth"), Label53, tbFiedlerWeirWidth)
        EnableControls(sParams.Contains("S"), Label54, tbFiedlerS)
        ' The picture button works only for a Poncelet weir with flow checked.
        btFiedlerWeirPic.Enabled = chbFiedlerFlow.Checked AndAlso CStr(cbFiedlerWeirType.SelectedItem) = "Poncelet"
    End Sub

    Private Sub btFiedlerWeirPic_Click(sender As Object, e As EventArgs) Handles btFiedlerWeirPic.Click
        Dim myPicture As New fViewPicture("Poncelet_picture.png", 4)
        myPicture.ShowDialog()
    End Sub

    Private Sub btSaveFiedlerDatalog_Click(sender As Object, e As EventArgs) Handles btSaveFiedlerDatalog.Click
        If iOIDFiedlerDatalog < 1 Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        ' An ID is required, and a checked flow sensor also needs a weir type.
        If tbFiedlerID.Text = "" OrElse (chbFiedlerFlow.Checked AndAlso IsNothing(cbFiedlerWeirType.SelectedItem)) Then
            MsgBox(LocRM.GetString("sMsg11_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        Dim d As New Dictionary(Of String, String) From {{"ID", tbFiedlerID.Text}}
        If Not IsNothing(cbFiedlerValueType.SelectedItem) Then d("ValueType") = cbFiedlerValueType.SelectedItem.ToString
        ' The weir type is stored only together with a flow sensor.
        If chbFiedlerFlow.Checked Then d("FlowType") = cbFiedlerWeirType.SelectedItem.ToString
        ' OrElse stops at the first failing step, and the partly filled d is then discarded
        ' without saving.
        If Not AddChannels(d, {chbFiedlerFlow, chbFiedlerLevel, chbFiedlerTemp}, {nudFiedlerChannelNumFlow, nudFiedlerChannelNumLevel, nudFiedlerChannelNumTemp}, Nothing) OrElse
           Not AddNumbers(d, {"ChannelWidth", "WeirWidth", "S"}, {tbFiedlerChannelWidth, tbFiedlerWeirWidth, tbFiedlerS}, True) OrElse
           Not AddNumbers(d, {"min", "max", "WarningMin", "WarningMax"}, {tbFiedlerMin, tbFiedlerMax, tbFiedlerWarningMin, tbFiedlerWarningMax}, False) Then Exit Sub
        If SaveSetup(iOIDFiedlerDatalog, CStr(cbObjectFiedler.SelectedItem), "Fiedler_", tbDepthFiedler.Text, d, cbDepthFiedler, bReplaceFiedlerDatalog) Then bReplaceFiedlerDatalog = True
    End Sub

    Private Sub cbObjectSommer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObjectSommer.SelectedIndexChanged
        ' This matches the Fiedler object handler, but with the "Sommer_" setups.
        iOIDSommerDatalog = ObjOID(cbObjectSommer)
        bReplaceSommerDatalog = False
        tbDepthSommer.Text = ""
        tbSommerID.Text = ""
        FillSetupDepths(ReadSetup(iOIDSommerDatalog, "Sommer_"), cbDepthSommer)
    End Sub

    Private Sub cbDepthSommer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDepthSommer.SelectedIndexChanged
        If IsNothing(cbDepthSommer.SelectedItem) Then Exit Sub
        Dim sDepth As String = cbDepthSommer.SelectedItem.ToString
        Dim d As Dictionary(Of String, String) = SetupAt(ReadSetup(iOIDSommerDatalog, "Sommer_"), "Sommer_", sDepth)
        tbDepthSommer.Text = If(sDepth = "-", "", sDepth)
        tbSommerID.Text = SetupValue(d, "ID")
        cbSommerValueType.SelectedItem = If(d.ContainsKey("ValueType"), d("ValueType"), Nothing)
        ' Sommer passes its unit combo boxes, so the units are loaded too.
        LoadChannels(d, {chbSommerFlow, chbSommerLevel, chbSommerTemp}, {nudSommerChannelNumFlow, nudSommerCHannelNumLevel, nudSommerChannelNumTemp},
                     {cbSommerUnitFlow, cbSommerUnitLevel, cbSommerUnitTemp})
        tbSommerWarningMin.Text = SetupValue(d, "WarningMin")
        tbSommerWarningMax.Text = SetupValue(d, "WarningMax")
        ' Warning is checked when either limit is stored.
        chbSommerWarning.Checked = d.ContainsKey("WarningMin") OrElse d.ContainsKey("WarningMax")
        bReplaceSommerDatalog = True
    End Sub

    Private Sub chbSommerFlow_CheckedChanged(sender As Object, e As EventArgs) Handles chbSommerFlow.CheckedChanged
        ' Each sensor checkbox enables the panel of its own settings.
        TableLayoutPanel83.Enabled = chbSommerFlow.Checked
    End Sub

    ''' <summary>
    ''' The warning limits belong to the level sensor.
    ''' </summary>
    Private Sub chbSommerLevel_CheckedChanged(sender As Object, e As EventArgs) Handles chbSommerLevel.CheckedChanged
        ' Level enables both its settings panel and the Warning checkbox. The limit panel needs
        ' both Level and Warning checked.
        EnableControls(chbSommerLevel.Checked, TableLayoutPanel86, chbSommerWarning)
        TableLayoutPanel84.Enabled = chbSommerLevel.Checked AndAlso chbSommerWarning.Checked
    End Sub

    Private Sub chbSommerTemp_CheckedChanged(sender As Object, e As EventArgs) Handles chbSommerTemp.CheckedChanged
        TableLayoutPanel85.Enabled = chbSommerTemp.Checked
    End Sub

    ''' <summary>
    ''' This uses the same rule as chbSommerLevel_CheckedChanged, so either checkbox can change it.
    ''' </summary>
    Private Sub chbSommerWarning_CheckedChanged(sender As Object, e As EventArgs) Handles chbSommerWarning.CheckedChanged
        TableLayoutPanel84.Enabled = chbSommerLevel.Checked AndAlso chbSommerWarning.Checked
    End Sub

    Private Sub btSaveSommerDatalog_Click(sender As Object, e As EventArgs) Handles btSaveSommerDatalog.Click
        If iOIDSommerDatalog < 1 Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        ' Sommer needs an ID, while its units are checked in AddChannels.
        If tbSommerID.Text = "" Then
            MsgBox(LocRM.GetString("sMsg11_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        Dim d As New Dictionary(Of String, String) From {{"ID", tbSommerID.Text}}
        If Not IsNothing(cbSommerValueType.SelectedItem) Then d("ValueType") = cbSommerValueType.SelectedItem.ToString
        ' AddChannels also rejects a checked sensor without a unit, and OrElse skips the limits
        ' after such a failure.
        If Not AddChannels(d, {chbSommerFlow, chbSommerLevel, chbSommerTemp}, {nudSommerChannelNumFlow, nudSommerCHannelNumLevel, nudSommerChannelNumTemp},
                           {cbSommerUnitFlow, cbSommerUnitLevel, cbSommerUnitTemp}) OrElse
           Not AddNumbers(d, {"WarningMin", "WarningMax"}, {tbSommerWarningMin, tbSommerWarningMax}, False) Then Exit Sub
        ' A successful save sets the flag, so the next save is passed to SaveSetup as a replace.
        If SaveSetup(iOIDSommerDatalog, CStr(cbObjectSommer.SelectedItem), "Sommer_", tbDepthSommer.Text, d, cbDepthSommer, bReplaceSommerDatalog) Then bReplaceSommerDatalog = True
    End Sub
#End Region

End Class
