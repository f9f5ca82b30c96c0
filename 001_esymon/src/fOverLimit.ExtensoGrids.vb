' Builds the extensometer views of the over-limit form: it loads the parameter names, the
' monitoring types for an area, the alert recipients, the per-point limits and a warning table of
' displacement change per point. ExtensoReadParameters must fill dtExtensoParameters, and
' ExtensoFillOverviewTable must fill dtExtensoLimits, before ExtensoSestavInput runs, since it
' reads both tables. ExtensoSestavInput builds the warning table and hands it to the warning grid
' through ExtensodgvRead. It then calls ExtensoAccessControl, which copies that grid's table into
' dtExtensoWarningTable, labels and colours the grid, and builds the top-10 grid from the copy.
' The shared helpers ExtensoIncProgBar, ExtensoChaTeTSS and ExtensodgvRead re-run themselves
' through Invoke, so the work can run off the UI thread.
Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the parameter rows whose Uni_name is 'displacement' or 'Zero_flag' into
    ''' dtExtensoParameters, in the Ord order of the language-specific ordering table.
    ''' ExtensoSestavInput later takes the first row of each kind to get the localized Param_name it
    ''' uses in its queries.
    ''' </summary>
    Private Sub ExtensoReadParameters()
        Dim sSql1 As String = "SELECT Param_orig, Parameter_" & sExtensoLang & ".Param_name, Uni_name, Unit_soil, Negative " &
                "FROM Parameter_" & sExtensoLang & " " &
                "INNER JOIN OrderParam_" & sExtensoLang & " ON Parameter_" & sExtensoLang & ".PID = OrderParam_" & sExtensoLang & ".PID " &
                "WHERE Uni_name In('displacement', 'Zero_flag') ORDER BY Ord;"
        Dim komParam1 As New MySql.Data.MySqlClient.MySqlDataAdapter(sSql1, conn)

        ' A new table replaces any earlier one, so repeated calls don't pile up rows from earlier
        ' fills.
        dtExtensoParameters = New DataTable
        dtExtensoParameters.Clear()

        komParam1.Fill(dtExtensoParameters)

        ' With fewer than two rows, the two parameters can't both be present, so the user is
        ' warned and the form is closed instead of going on to queries that need both names.
        If dtExtensoParameters.Rows.Count < 2 Then
            MsgBox(LocRM.GetString("sMsg2_fExtenzoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fOverLimit"))
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Fills the monitoring-type combo for one area with the types whose write form is
    ''' fExtenzoEdit. The inner join with Objects_pnts plus COUNT(OID) keeps only types that have at
    ''' least one object point in that area.
    ''' </summary>
    Private Sub ExtensoReadTypMonit(ByVal sArea As String)
        Dim sSql1, vysledek As String
        Dim adapt3 As MySql.Data.MySqlClient.MySqlDataAdapter
        Dim dtTypMon As DataTable = New DataTable
        Dim i As Integer

        sSql1 = "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs " &
                  "FROM vTypMon_" & UserName & " " &
                  "INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type AND vTypMon_" & UserName & ".Area = Objects_pnts.Area " &
                  "WHERE vTypMon_" & UserName & ".Area = @sArea AND FormWrite = 'fExtenzoEdit'" &
                  "GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"

        adapt3 = New MySql.Data.MySqlClient.MySqlDataAdapter(sSql1, conn)
        adapt3.SelectCommand.Parameters.AddWithValue("@sArea", sArea)

        adapt3.Fill(dtTypMon)

        ' The selection is cleared before the items so that no stale item stays selected once the
        ' list is rebuilt.
        cbExtensoMonit.SelectedItem = Nothing
        cbExtensoMonit.Items.Clear()

        For i = 0 To dtTypMon.Rows.Count - 1
            cbExtensoMonit.Items.Add(dtTypMon.Rows(i).Item("myType"))
        Next

        ' With exactly one type there is nothing to choose, so it is preselected and the combo is
        ' locked; with zero or several types the combo stays editable.
        If dtTypMon.Rows.Count = 1 Then
            cbExtensoMonit.SelectedItem = dtTypMon.Rows(0).Item("myType")
            cbExtensoMonit.Enabled = False
        Else
            cbExtensoMonit.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the recipients list view for one area and monitoring type as a checkable, full-row,
    ''' two-column list of name and email. The user can then tick the recipients to address.
    ''' </summary>
    Private Sub ExtensoReadRecipients(ByVal sArea As String, sType As String)
        Dim sSql As String
        Dim komRecipients As MySql.Data.MySqlClient.MySqlDataAdapter
        Dim dtRecipients As DataTable
        Dim i As Integer
        Dim ImageListSmall As New ImageList()
        Dim ImageListLarge As New ImageList()

        sSql = "SELECT AlertRecipients.Name, AlertRecipients.Email  
                FROM AlertRecipients WHERE AlertRecipients.Area = @sArea" &
                " AND AlertRecipients.TypMon = @sType;"

        komRecipients = New MySql.Data.MySqlClient.MySqlDataAdapter(sSql, conn)
        komRecipients.SelectCommand.Parameters.AddWithValue("@sArea", sArea)
        komRecipients.SelectCommand.Parameters.AddWithValue("@sType", sType)
        dtRecipients = New DataTable
        dtRecipients.Clear()
        komRecipients.Fill(dtRecipients)

        ' ListView.Clear removes columns as well as items, so the columns are added again below on
        ' every call.
        lvExtensoRecipients.Clear()
        lvExtensoRecipients.View = View.Details
        lvExtensoRecipients.LabelEdit = False
        lvExtensoRecipients.AllowColumnReorder = True
        lvExtensoRecipients.CheckBoxes = True
        lvExtensoRecipients.FullRowSelect = True
        lvExtensoRecipients.GridLines = True
        ' Both image lists are new and empty, so the items show no icons.
        lvExtensoRecipients.SmallImageList = ImageListSmall
        lvExtensoRecipients.LargeImageList = ImageListLarge
        lvExtensoRecipients.MultiSelect = True

        'add columns
        lvExtensoRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvExtensoRecipients.Columns.Add("Email")

        'Add Items in the listview
        If dtRecipients.Rows.Count > 0 Then
            Dim itm As ListViewItem
            Dim subItm1 As ListViewItem.ListViewSubItem

            For i = 0 To dtRecipients.Rows.Count - 1
                ' Name goes through ToString, so a NULL name becomes an empty label rather than an
                ' error; Email is assigned directly.
                itm = New ListViewItem(dtRecipients.Rows(i).Item("Name").ToString)
                subItm1 = New ListViewItem.ListViewSubItem
                subItm1.Text = dtRecipients.Rows(i).Item("Email")
                itm.SubItems.Add(subItm1)
                lvExtensoRecipients.Items.AddRange(New ListViewItem() {itm})
            Next
        End If

        'set the column width according to the contents of the column
        lvExtensoRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub

    ''' <summary>
    ''' Loads the limits (OID, Short_name, Max) for the area and monitoring type currently chosen in
    ''' the two combos into dtExtensoLimits and shows them in dgv. The type is matched against
    ''' Limit_type.
    ''' </summary>
    Private Sub ExtensoFillOverviewTable(dgv As DataGridView)

        Dim sSql As String = "SELECT OID, Short_name, Max FROM ParamObjectLimit WHERE " &
            "Area = @Area AND " &
            "Limit_type = @LimitType;"

        Dim komLimits As New MySql.Data.MySqlClient.MySqlDataAdapter(sSql, conn)
        ' Convert.ToString turns an unselected combo (Nothing) into an empty string, so the query
        ' runs and simply matches no rows.
        komLimits.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbExtensoArea.SelectedItem))
        komLimits.SelectCommand.Parameters.AddWithValue("@LimitType", Convert.ToString(cbExtensoMonit.SelectedItem))
        dtExtensoLimits = New DataTable
        dtExtensoLimits.Clear()
        komLimits.Fill(dtExtensoLimits)


        ' With no limits, the grid shows the empty table and dtExtensoLimits stays empty.
        dgv.DataSource = dtExtensoLimits
        If dtExtensoLimits.Rows.Count = 0 Then Exit Sub

        ' Columns 1 and 2 are relabelled only when rows exist; column 0, the OID, keeps its
        ' field-name header.
        dgv.Columns(1).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(2).HeaderText = LocRM.GetString("LimitValue")
        dgv.ReadOnly = True

    End Sub

    ''' <summary>
    ''' Builds the warning table with one row per point. It takes the displacement at that point's
    ''' latest zero-flagged date (the zero value) and the displacement at its latest measurement
    ''' date. It stores their difference as Delta_p together with the point's limit. The table is
    ''' shown in the warning grid, and the status, progress and access-control follow-up is started.
    ''' </summary>
    Private Function ExtensoSestavInput() As DataTable
        Dim sdispName, sZeroFlagName, sWhereFlag, sSql As String
        Dim komValSamples1, komValSamples2 As MySql.Data.MySqlClient.MySqlDataAdapter
        Dim dtValSamples1, dtValSamples2, dtWarnTable As DataTable
        Dim dr_x() As DataRow
        Dim dZeroVal As Double
        Dim dLastVal As Double

        ' Select returns an array; only the first 'displacement' row is used, and
        ' ExtensoReadParameters has already closed the form when too few parameter rows exist.
        dr_x = dtExtensoParameters.Select("Uni_name = 'displacement'")
        sdispName = dr_x(0).Item("Param_name")

        dr_x = dtExtensoParameters.Select("Uni_name = 'Zero_flag'")
        sZeroFlagName = dr_x(0).Item("Param_name")

        sWhereFlag = ""

        ' 1. dotaz ... do Tabulky
        sSql = "SELECT vSampleValue_" & UserName & ".SID, vSampleValue_" & UserName & ".OID, vSampleValue_" & UserName & ".Object, " &
            "vSampleValue_" & UserName & ".myDate, vSampleValue_" & UserName & ".myType, vSampleValue_" & UserName & ".Area, " &
            "vSampleValue_" & UserName & ".Parameter, vSampleValue_" & UserName & ".ValPar, " &
            "Objects_pnts.Tube, " &
            "Objects_pnts.Mouth, Objects_pnts.MetricPoint " &
            "FROM vSampleValue_" & UserName & " " &
            "INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND " &
            "vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType " &
            "INNER JOIN Objects_pnts ON vSampleValue_" & UserName & ".OID = Objects_pnts.OID, " &
            "(SELECT OID, Max(myDate) AS Prvni, Parameter, ValPar FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON " &
            "vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND " &
            "vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType " &
            "WHERE " &
            "vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit' AND " &
            "Parameter = @ZeroFlagName AND ValPar = 1 AND " &
            "vSampleValue_" & UserName & ".Area = @Area AND " &
            "vSampleValue_" & UserName & ".myType = @Monit " & sWhereFlag &
            "GROUP BY OID, Parameter, ValPar) AS FirstDate " &
            "WHERE " &
            "(vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit') AND " &
            "(vSampleValue_" & UserName & ".Parameter = @DispName) AND " &
            "vSampleValue_" & UserName & ".myDate = FirstDate.Prvni AND vSampleValue_" & UserName & ".OID = FirstDate.OID " &
            "ORDER BY vSampleValue_" & UserName & ".Object, vSampleValue_" & UserName & ".myDate;"

        komValSamples1 = New MySql.Data.MySqlClient.MySqlDataAdapter(sSql, conn)
        komValSamples1.SelectCommand.Parameters.AddWithValue("@ZeroFlagName", sZeroFlagName)
        ' If() turns a Nothing area or type into an empty string, so the parameter always has a
        ' value and the query returns no rows instead of failing.
        komValSamples1.SelectCommand.Parameters.AddWithValue("@Area", If(sExtensoArea, ""))
        komValSamples1.SelectCommand.Parameters.AddWithValue("@Monit", If(sExtensoMonit, ""))
        komValSamples1.SelectCommand.Parameters.AddWithValue("@DispName", sdispName)
        dtValSamples1 = New DataTable
        dtValSamples1.Clear()
        komValSamples1.Fill(dtValSamples1)


        ' 2. dotaz

        sSql = "SELECT vSampleValue_" & UserName & ".SID, vSampleValue_" & UserName & ".OID, vSampleValue_" & UserName & ".Object, " &
            "vSampleValue_" & UserName & ".myDate, vSampleValue_" & UserName & ".myType, vSampleValue_" & UserName & ".Area, " &
            "vSampleValue_" & UserName & ".Parameter, vSampleValue_" & UserName & ".ValPar, " &
            "Objects_pnts.Tube, " &
            "Objects_pnts.Mouth, Objects_pnts.MetricPoint " &
            "FROM vSampleValue_" & UserName & " " &
            "INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND " &
            "vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType " &
            "INNER JOIN Objects_pnts ON vSampleValue_" & UserName & ".OID = Objects_pnts.OID, " &
            "(SELECT OID, Max(myDate) AS Posledni " &
            "FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON " &
            "vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND " &
            "vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType " &
            "WHERE " &
            "vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit' AND " &
            "vSampleValue_" & UserName & ".Area = @Area AND " &
            "vSampleValue_" & UserName & ".myType = @Monit " & sWhereFlag & "" &
            "GROUP BY OID) AS LastDate " &
            "WHERE " &
            "vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit' AND " &
            "(vSampleValue_" & UserName & ".Parameter = @DispName) AND " &
            "vSampleValue_" & UserName & ".myDate = LastDate.Posledni AND vSampleValue_" & UserName & ".OID = LastDate.OID " &
            "ORDER BY vSampleValue_" & UserName & ".Object, vSampleValue_" & UserName & ".myDate;"

        komValSamples2 = New MySql.Data.MySqlClient.MySqlDataAdapter(sSql, conn)
        komValSamples2.SelectCommand.Parameters.AddWithValue("@Area", If(sExtensoArea, ""))
        komValSamples2.SelectCommand.Parameters.AddWithValue("@Monit", If(sExtensoMonit, ""))
        komValSamples2.SelectCommand.Parameters.AddWithValue("@DispName", sdispName)
        dtValSamples2 = New DataTable
        dtValSamples2.Clear()
        komValSamples2.Fill(dtValSamples2)

        ' Column order matters: the loop below fills cells by index 0 to 4, and
        ' ExtensoColumnNamingDGV and ExtensogetHtml rely on the same six positions.
        dtWarnTable = New DataTable
        dtWarnTable.Clear()

        Dim col As DataColumn

        col = New DataColumn
        col.ColumnName = "Point"
        col.DataType = Type.GetType("System.String")
        dtWarnTable.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Install_date"
        col.DataType = Type.GetType("System.DateTime")
        dtWarnTable.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Last_meas_date"
        col.DataType = Type.GetType("System.DateTime")
        dtWarnTable.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Delta_p"
        col.DataType = Type.GetType("System.Double")
        dtWarnTable.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Warn_status"
        col.DataType = Type.GetType("System.String")
        dtWarnTable.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Description"
        col.DataType = Type.GetType("System.String")
        dtWarnTable.Columns.Add(col)

        ' Each zero-reading row is matched by OID to its latest reading. The code expects every
        ' point with a zero reading to also have a latest displacement row in dtValSamples2.
        For i As Integer = 0 To dtValSamples1.Rows.Count - 1
            dZeroVal = dtValSamples1.Rows(i).Item("ValPar")
            dr_x = dtValSamples2.Select("OID = '" & dtValSamples1.Rows(i).Item("OID") & "' AND Parameter = '" & sdispName & "'")
            dLastVal = dr_x(0).Item("ValPar")
            Dim dr As DataRow = dtWarnTable.NewRow
            dr(0) = dtValSamples1.Rows(i).Item("Object")
            dr(1) = dtValSamples1.Rows(i).Item("myDate")
            dr(2) = dr_x(0).Item("myDate")
            ' Delta_p is zero value minus latest value; for example a zero reading of 12.5 and a
            ' latest reading of 10.0 give 2.5, and a latest reading above the zero reading gives a
            ' negative value.
            dr(3) = dZeroVal - dLastVal

            ' ExtensoFillOverviewTable must have run first for the same area and type.
            ' A point with no row in dtExtensoLimits gets no limit.
            dr_x = dtExtensoLimits.Select("OID =  '" & dtValSamples1.Rows(i).Item("OID") & "'")
            ' A missing or NULL Max leaves the cell as DBNull, which ExtensoColorAvalues tests for
            ' before it compares, so such points are never coloured.
            If dr_x.Length = 0 OrElse IsDBNull(dr_x(0).Item("Max")) Then
                dr(4) = DBNull.Value
            Else
                dr(4) = dr_x(0).Item("Max")
            End If


            dtWarnTable.Rows.Add(dr)

            'Increment progress bar
            ExtensoIncProgBar(ProgressBar1, i)
        Next

        ' AcceptChanges marks the added rows as unchanged before the table is bound to the grid.
        dtWarnTable.AcceptChanges()
        ExtensodgvRead(dgvExtensoWarning, dtWarnTable)

        ' Resets the progress bar to 0 once the table is built.
        ExtensoIncProgBar(ProgressBar1, 0)
        ExtensoChaTeTSS(StatusStrip1, LocRM.GetString("Ready"))
        ' ExtensoAccessControl reads the table back from dgvExtensoWarning, so it must run after
        ' ExtensodgvRead has set the grid's DataSource.
        ExtensoAccessControl()

        Return dtWarnTable

    End Function

    ''' <summary>
    ''' Sets the six headers in the warning table's column order and makes every column read-only;
    ''' dgv must have at least six columns.
    ''' </summary>
    Private Sub ExtensoColumnNamingDGV(dgv As DataGridView)
        dgv.Columns(0).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(1).HeaderText = LocRM.GetString("sLbl5_fWarningConverg")
        dgv.Columns(2).HeaderText = LocRM.GetString("sLbl5_fOverLimit")
        dgv.Columns(3).HeaderText = "Δp (mm)"
        dgv.Columns(4).HeaderText = LocRM.GetString("LimitValue")
        dgv.Columns(5).HeaderText = LocRM.GetString("Description")

        For c As Integer = 0 To dgv.Columns.Count - 1
            dgv.Columns(c).ReadOnly = True
        Next
    End Sub

    ''' <summary>
    ''' Copies the up to ten rows of dtExtensoWarningTable with the largest Delta_p into a new table
    ''' of the same schema and binds it to dgv. Clone copies only the schema, so dtWT starts empty.
    ''' </summary>
    Private Sub ExtensoFillTop10Table(dgv As DataGridView)
        Dim dw As DataView = New DataView

        Dim dtWarn As DataTable = dtExtensoWarningTable.Copy
        Dim dtWT As DataTable = dtExtensoWarningTable.Clone

        ' Sort
        Dim sort As DataRow() = dtExtensoWarningTable.Select("", "Delta_p DESC")

        ' take only 10 rows
        Dim iRows As Integer = 9

        ' The upper index is capped at the last row; with 4 rows iRows becomes 3 and four rows are
        ' imported, and with 0 rows it becomes -1 and the loop doesn't run.
        If iRows > dtWarn.Rows.Count - 1 Then
            iRows = dtWarn.Rows.Count - 1
        End If

        For i = 0 To iRows
            dtWT.ImportRow(sort(i))
        Next

        dgv.DataSource = dtWT
    End Sub

    ''' <summary>
    ''' Marks the Δp cell (column 3) red in each row where it is greater than the limit in column 4;
    ''' for example Δp 3.2 against limit 3.0 turns red, and 3.0 against 3.0 doesn't. A row whose
    ''' limit is DBNull is skipped.
    ''' </summary>
    Private Sub ExtensoColorAvalues(dgv As DataGridView)
        For i = 0 To dgv.Rows.Count - 1
            'If a point is out of Vmax in this object, color the corresponding row in red
            'and go on with the next row
            If Not IsDBNull(dgv.Rows(i).Cells(4).Value) AndAlso ExtensocheckSituation(dgv.Rows(i).Cells(3).Value, ">", dgv.Rows(i).Cells(4).Value) Then
                dgv.Rows(i).Cells(3).Style.BackColor = Color.Red
            End If
        Next

    End Sub

    ''' <summary>
    ''' Compares two doubles with the operator given as "&gt;", "&lt;" or "="; any other operator
    ''' string gives False.
    ''' </summary>
    Private Function ExtensocheckSituation(ByVal val1 As Double, ByVal inputOperator As String, ByVal val2 As Double) As Boolean

        Select Case inputOperator
            Case ">"
                Return (val1 > val2)
            Case "<"
                Return (val1 < val2)
            Case "="
                Return (val1 = val2)
            Case Else
                Return False
        End Select
    End Function

    ' Tady je definovan Delegat ty-
    Public Delegate Sub ExtensoIncreaseProgressBar(ByVal ctrl As Object, ByVal value As Integer)
    '.... a vsechny metody pro zapis
    '.... jsou zakonceny metodou Invoke
    Public Shared Sub ExtensoIncProgBar(ByVal ctrl As Object, ByVal value As Integer)
        Dim c As ToolStripProgressBar = DirectCast(ctrl, ToolStripProgressBar)

        If c.ProgressBar.InvokeRequired Then
            ' Pokud se k tomuto prvku pristupuje z jineho vlakna.....
            Dim d As New ExtensoIncreaseProgressBar(AddressOf ExtensoIncProgBar)
            c.ProgressBar.Invoke(d, New Object() {ctrl, value})
        Else
            c.ProgressBar.Value = value
        End If
    End Sub


    ' Tady je definovan Delegat ty-
    Public Delegate Sub ExtensoChangeTextTSS(ByVal ctrl As StatusStrip, ByVal text As String)
    ' a vsechny metody pro zapis
    '.... jsou zakonceny metodou Invoke
    Public Shared Sub ExtensoChaTeTSS(ByVal ctrl As StatusStrip, ByVal text As String)
        If ctrl.InvokeRequired Then
            ' Pokud se k tomuto prvku pristupuje z jineho vlakna.....
            Dim d As New ExtensoChangeTextTSS(AddressOf ExtensoChaTeTSS)
            ctrl.Invoke(d, New Object() {ctrl, text})
        Else
            ' Tady se na delegujici prvky pise opravdu ..
            ctrl.Items("myStatusLabel").Text = text
        End If
    End Sub

    ' Tady je definovan Delegát ty-
    Public Delegate Sub ExtensoDgvWarnTblRead(ByVal ctrl As DataGridView, ByVal dtable As DataTable)
    ' a vsechny metody pro zapis
    '.... jsou zakonceny metodou Invoke
    Public Shared Sub ExtensodgvRead(ByVal ctrl As DataGridView, ByVal dTable As DataTable)
        ' From another thread, this method runs again on the grid's own thread with the same
        ' arguments.
        If ctrl.InvokeRequired Then
            ' Pokud se k tomuto prvku pristupuje z jineho vlakna.....
            Dim d As New ExtensoDgvWarnTblRead(AddressOf ExtensodgvRead)
            ctrl.Invoke(d, New Object() {ctrl, dTable})
        Else
            ' Tady se na delegujici prvky pise opravdu ..
            ctrl.DataSource = dTable
        End If
    End Sub

    ''' <summary>
    ''' Assigns value to target and also returns it, so an assignment can be used inside an
    ''' expression.
    ''' </summary>
    Private Shared Function ExtensoInlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Runs on the form's thread, re-invoking itself there when needed. It refreshes both grids
    ''' from the warning grid's current table, then resets the status label, cursor and bNacitani in
    ''' either branch.
    ''' </summary>
    Private Sub ExtensoAccessControl()

        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf ExtensoAccessControl))
        Else

            dtExtensoWarningTable = New DataTable
            ' The copy holds the rows as they are in the grid now, so the top-10 table and later
            ' uses don't depend on the bound table.
            dtExtensoWarningTable = (TryCast(dgvExtensoWarning.DataSource, DataTable)).Copy

            GenerateNumOfRows(dgvExtensoWarning)
            ExtensoColumnNamingDGV(dgvExtensoWarning)
            ExtensoColorAvalues(dgvExtensoWarning)

            If dtExtensoWarningTable Is Nothing OrElse dtExtensoWarningTable.Rows.Count = 0 Then
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                bNacitani = False
            Else
                ' The top-10 grid is built only when warning rows exist; with none, it keeps
                ' whatever it showed before.
                ExtensoFillTop10Table(dgvExtensoTop10)
                GenerateNumOfRows(dgvExtensoTop10)
                ExtensoColumnNamingDGV(dgvExtensoTop10)
                ExtensoColorAvalues(dgvExtensoTop10)
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                bNacitani = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renders a table as an HTML fragment: a caption with the table's name, then a header row of
    ''' the six localized labels and one row per data row. Each cell holds the row's values in
    ''' column order. An empty table yields only the caption, and any exception during rendering
    ''' gives Nothing.
    ''' </summary>
    Public Shared Function ExtensogetHtml(ByVal dt As DataTable) As String
        Try
            Dim sHtml As String = "<font>" & LocRM.GetString("sMsg6_fWarningConverg") & " " & dt.TableName & ": </font><br><br>"

            If dt.Rows.Count = 0 Then
                Return sHtml
            End If

            Dim sTableTag As String = "<table style=""border-collapse:collapse; text-align:center;"" >"
            Dim sTableEndTag As String = "</table>"
            Dim sRowTag As String = "<tr style =""background-color:#6FA1D2; color:#ffffff;"">"
            Dim sRowEndTag As String = "</tr>"
            Dim sRowTagVal As String = "<tr style =""color:#555555;"">"
            Dim sRowEndTagVal As String = "</tr>"
            Dim sColTag As String = "<td style="" border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;"">"
            Dim sColEndTag As String = "</td>"
            sHtml = sHtml & sTableTag
            sHtml = sHtml & sRowTag
            sHtml = sHtml & sColTag & LocRM.GetString("myObject") & sColEndTag
            sHtml = sHtml & sColTag & LocRM.GetString("sLbl5_fWarningConverg") & sColEndTag
            sHtml = sHtml & sColTag & LocRM.GetString("sLbl5_fOverLimit") & sColEndTag
            sHtml = sHtml & sColTag & "Δp (mm)" & sColEndTag
            sHtml = sHtml & sColTag & LocRM.GetString("LimitValue") & sColEndTag
            sHtml = sHtml & sColTag & LocRM.GetString("Description") & sColEndTag

            sHtml = sHtml & sRowEndTag
            ' Cells are written by column index, so a table with more or fewer than six columns
            ' gets rows that don't line up with the six header cells.
            For Each dr As DataRow In dt.Rows
                sHtml = sHtml & sRowTagVal
                For i As Integer = 0 To dt.Columns.Count - 1
                    sHtml = sHtml & sColTag & dr(i) & sColEndTag
                Next
                sHtml = sHtml & sRowEndTagVal
            Next
            sHtml = sHtml & sTableEndTag

            Return sHtml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
