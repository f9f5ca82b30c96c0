Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Threading

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "Private Function"
    ''' <summary>
    ''' Wraps a value as a quoted MySQL string literal after MySqlHelper.EscapeString, and Nothing
    ''' becomes the empty literal ''. For example "12.5" yields '12.5', so numeric values go into
    ''' the SQL as quoted text and MySQL converts them.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal sValue As String) As String
        Return "'" & MySqlHelper.EscapeString(If(sValue, "")) & "'"
    End Function

    ''' <summary>
    ''' Turns the rows of dgvHGdata into a SQL script in the local temp folder, then starts bWorker
    ''' on it and waits until the worker finishes. Column roles come from the comboboxes in row 0.
    ''' Object IDs, the relative-to-absolute parameter names and reference levels are loaded first,
    ''' so a row needs no further lookup except the SID query for an existing sample. Returns False
    ''' when a handled error or a missing reference level stops the save, and True otherwise, even
    ''' when nothing was written.
    ''' </summary>
    Private Function UlozDataIntoDB_HG() As Boolean
        ' Set when an insert for a sample or value is written. The worker only starts when this is
        ' True.
        Dim IsEditedDGV As Boolean = False
        ' Counts every line written to the script, START TRANSACTION and COMMIT included. The
        ' count becomes both the worker argument and the progress bar maximum. A water level value
        ' adds two lines, one relative and one absolute.
        Dim iNumRowInsQueries As Integer = 0 'pocet radek SQL dotazu pro BackgroundWorker
        ' Each column index below stays -1 when no combobox in row 0 selects that role. Each value
        ' block checks for >= 0 before it reads the cell.
        Dim iNameCol As Integer = -1 'Short_name
        Dim iMTScol As Integer = -1 'Datum a cas
        Dim iDepthcol As Integer = -1 'Hloubka
        Dim iWaterlcol As Integer = -1 'Hladina
        Dim iFlowcol As Integer = -1 'Prutok
        Dim iBpiptemp_field As Integer = -1 'Teplota
        Dim iCpiptemp_field As Integer = -1 'Vodivost
        Dim iPHpiptemp_field As Integer = -1 'pH
        Dim iORPpiptemp_field As Integer = -1
        Dim iDisOxPiptemp_field As Integer = -1
        Dim iPressure As Integer = -1
        Dim iMethP As Integer = -1
        Dim iDescP As Integer = -1
        Dim iValueTypeP As Integer = -1
        Dim iTDSPiptemp_field As Integer = -1
        Dim iGeolP As Integer = -1
        ' Holds the statement being built. The catch blocks put the last one into the error
        ' report.
        Dim sSQL As Object
        '
        myStatusLabel.Text = LocRM.GetString("sMsg27_fInklinoEdit")
        ' Refresh repaints the status strip at once, because the UI thread stays busy in this
        ' method until the wait loop at the end.
        StatusStrip1.Refresh()
        'Urceni sloupcu dle modeloveho radku
        For iPrCo = 0 To dgvHGdata.Columns.Count - 1
            Dim comboBoxCell As New DataGridViewComboBoxCell
            ' DirectCast needs every row-0 cell to be a DataGridViewComboBoxCell. Otherwise it
            ' throws InvalidCastException before anything is written.
            comboBoxCell = DirectCast(dgvHGdata.Rows(0).Cells(iPrCo), DataGridViewComboBoxCell)
            If IsNothing(comboBoxCell.Value) = False Then
                ' Select Case True takes the first case whose Contains test holds, so the case
                ' order decides the role when a selection contains several names. When two columns
                ' select the same role, the index of the later column is kept.
                Select Case True
                    ' Matching is a lower-case substring test. A combobox item of the form "Name
                    ' (unit)" therefore matches on the parameter name alone and ignores its unit
                    ' suffix.
                    Case comboBoxCell.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower)
                        iNameCol = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(LocRM.GetString("myDateTime").ToLower)
                        iMTScol = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(LocRM.GetString("Depth_piezo").ToLower)
                        iDepthcol = iPrCo
                    ' dtParamTable must hold a row for each Uni_name used here, because
                    ' Select(...)(0) throws on an empty result.
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Waterlevel'")(0).Item("Param_name").ToString.ToLower)
                        iWaterlcol = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Flow_rate'")(0).Item("Param_name").ToString.ToLower)
                        iFlowcol = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Temp_field'")(0).Item("Param_name").ToString.ToLower)
                        iBpiptemp_field = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Cond_field'")(0).Item("Param_name").ToString.ToLower)
                        iCpiptemp_field = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'TDS_field'")(0).Item("Param_name").ToString.ToLower)
                        iTDSPiptemp_field = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'pH_field'")(0).Item("Param_name").ToString.ToLower)
                        iPHpiptemp_field = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'ORP_field'")(0).Item("Param_name").ToString.ToLower)
                        iORPpiptemp_field = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Dis_oxygen_field'")(0).Item("Param_name").ToString.ToLower)
                        iDisOxPiptemp_field = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Pressure'")(0).Item("Param_name").ToString.ToLower)
                        iPressure = iPrCo
                    ' The label-based roles come after the parameter roles. A measured parameter
                    ' whose name contains one of these labels is claimed by the parameter case
                    ' first.
                    Case comboBoxCell.Value.ToString.ToLower.Contains(LocRM.GetString("Method").ToLower)
                        iMethP = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(LocRM.GetString("Description").ToLower)
                        iDescP = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(LocRM.GetString("ValueType").ToLower)
                        iValueTypeP = iPrCo
                    Case comboBoxCell.Value.ToString.ToLower.Contains(LocRM.GetString("Geology").ToLower)
                        iGeolP = iPrCo
                End Select
            End If
        Next
        '----------------------ZALOZENI FILTROVANEHO VYBERU PRO DB------------------------------------------
        Dim myList As New List(Of String)
        ' Starts at row 2, because row 0 holds the comboboxes and row 1 is not read as data. A
        ' name column must be selected, since the cell is read through iNameCol.
        For iRadk = 2 To dgvHGdata.Rows.Count - 1
            myList.Add(CStr(dgvHGdata.Rows(iRadk).Cells(iNameCol).Value)) 'iNameCol obsahuje Short_name
        Next
        ' Distinct keeps one entry per name, so several rows of one object give a single item in
        ' the IN list. For rows V1, V2, V1 the list is V1, V2.
        Dim uniqueList As List(Of String) = myList.Distinct.ToList()
        'Compose Query
        Dim sPODMINKA As String = "In ("
        ' Each name is escaped, quoted and followed by ", ", and the last two characters are cut
        ' off afterwards. For V1 and V2 the condition becomes "In ('V1', 'V2')".
        For iRadk = 0 To uniqueList.Count - 1
            sPODMINKA = sPODMINKA & "'" & MySqlHelper.EscapeString(If(uniqueList.Item(iRadk), "")) & "', "
        Next
        'Odstraneni znaku navic z konce string
        sPODMINKA = Microsoft.VisualBasic.Left(sPODMINKA, Len(sPODMINKA) - 2) & ")"
        'Nastaveni ProgressBar + ziskani vyberu z DB
        ProgressBar1.Minimum = 0
        ' The bar steps once after the lookups and once per data row, so it ends near Rows.Count.
        ProgressBar1.Maximum = dgvHGdata.Rows.Count
        Dim mySelVarAreaID As String = cbArea.SelectedItem
        Dim mySelVarMonit As String = cbMonit.SelectedItem
        ' Restricts the objects to the area and monitoring type chosen in the combos. dt then
        ' supplies the OID for each row by Short_name.
        sSQL = "SELECT * FROM Objects_pnts WHERE Short_name " & sPODMINKA & " AND Area = '" & mySelVarAreaID & "' AND Type = '" & mySelVarMonit & "';"
        Dim adapter As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        Dim dt As DataTable = New DataTable
        dt.Clear()
        ' Like any DbDataAdapter, Fill opens the shared connection when it is closed and restores
        ' its state afterwards.
        adapter.Fill(dt)
        ' Param_rel_abs maps a relative parameter name to its absolute counterpart. The water
        ' level blocks look up the Absolute name by Relative.
        sSQL = "SELECT * FROM Param_rel_abs;"
        adapter = New MySqlDataAdapter(sSQL, conn)
        Dim dtRelAbs As DataTable = New DataTable
        dtRelAbs.Clear()
        adapter.Fill(dtRelAbs)
        '
        sPODMINKA = "In ("
        ' Builds a numeric IN list of the OIDs found, so OIDs 4 and 7 give "In (4, 7)". With no
        ' objects the condition becomes "In (NULL)", which matches no ObjectsRL row.
        For iRi = 0 To dt.Rows.Count - 1
            sPODMINKA += dt.Rows(iRi).Item("OID") & ", "
        Next
        sPODMINKA = If(dt.Rows.Count = 0, "In (NULL)", Microsoft.VisualBasic.Left(sPODMINKA, Len(sPODMINKA) - 2) & ")")
        '
        sSQL = "SELECT * FROM ObjectsRL WHERE OID " & sPODMINKA & ";"
        ' ObjectsRL gives the reference level RL for each object and date. It is used to turn a
        ' relative water level into an absolute one.
        adapter = New MySqlDataAdapter(sSQL, conn)
        Dim dtObjRL As DataTable = New DataTable
        dtObjRL.Clear()
        adapter.Fill(dtObjRL)
        ' The first progress step, taken once the three lookups are done.
        ProgressBar1.Increment(1)
        StatusStrip1.Refresh()
        IsEditedDGV = False
        ' The second argument False truncates any earlier script. Every statement line ends with
        ' "$$", and the whole script sits between START TRANSACTION and COMMIT.
        Dim swSQL As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(PublicSubsFcsVars.sAppLocalTemp + "\SampleValueTab.sql", False)
        swSQL.WriteLine("START TRANSACTION$$")
        iNumRowInsQueries = iNumRowInsQueries + 1
        ' The outer Try only closes the writer and rethrows. It handles exceptions raised outside
        ' the inner handlers, such as a failed DateTime.Parse in the existing-sample branch.
        Try
        'prvni smycka pres radky
        For iRVT = 2 To dgvHGdata.Rows.Count - 1
            ' Any measured-parameter cell with a white background sets bRowComplSep, and any with
            ' another background sets bRowUncompl. Together the two flags pick the branch below.
            Dim bRowComplSep As Boolean = False
            Dim bRowUncompl As Boolean = False
            'Kontrola uplnosti radky dle zadanych hodnot v modelovem radku (seznamu param)
            For iPrCo = 0 To dgvHGdata.Columns.Count - 1
                Dim comboBoxCell As New DataGridViewComboBoxCell
                ' Only the nine measured parameters decide the flags. Name, date, depth, method,
                ' value type, description and geology columns are ignored here.
                comboBoxCell = DirectCast(dgvHGdata.Rows(0).Cells(iPrCo), DataGridViewComboBoxCell)
                If IsNothing(comboBoxCell.Value) = False Then
                    ' Or does not short-circuit, so every one of the nine dtParamTable lookups
                    ' runs for each column of each row.
                    If comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Waterlevel'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Flow_rate'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Temp_field'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Cond_field'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'TDS_field'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'pH_field'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'ORP_field'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Pressure'")(0).Item("Param_name").ToString.ToLower) Or
                       comboBoxCell.Value.ToString.ToLower.Contains(dtParamTable.Select("Uni_name = 'Dis_oxygen_field'")(0).Item("Param_name").ToString.ToLower) Then
                        ' This is an exact comparison with Color.White, so a cell with any other
                        ' background counts as not white.
                        If dgvHGdata.Rows(iRVT).Cells(iPrCo).Style.BackColor = Color.White Then bRowComplSep = True Else bRowUncompl = True
                    End If
                End If
            Next
            'Vyber dle uplnosti radky
            Select Case True
                ' When every parameter cell is non-white, the row is skipped. When neither flag is
                ' set because no measured parameter column was selected, no case matches and the
                ' row is also skipped.
                Case bRowComplSep = False And bRowUncompl = True
                    'radka neni uplna, nic se neuklada
                Case bRowComplSep = True And bRowUncompl = True
                    'Zaznam uz v DB existuje, doplni se jen hodnoty do ValueTab
                    Dim tSampTime As DateTime = DateTime.Parse(dgvHGdata.Rows(iRVT).Cells(iMTScol).Value.ToString)
                    ' A mixed row has at least one white and one non-white cell. The sample is
                    ' looked up, and only the white values are added to it.
                    Dim sSample As String = CStr(dgvHGdata.Rows(iRVT).Cells(iNameCol).Value) 'iNameCol obsahuje Short_name
                    ' Single quotes are doubled for DataTable filter syntax. When the object is
                    ' missing from dt, Exit Select skips the row without writing anything.
                    Dim foundSample As DataRow() = dt.Select("Short_name = '" & If(sSample, "").Replace("'", "''") & "'")
                    If foundSample.Length = 0 Then Exit Select
                    Dim iOID As Integer = foundSample(0)("OID")
                    ' Finds the existing sample by object, area, type and exact timestamp in the
                    ' per-user view named vSampleValue_ plus the user name. The time is written as
                    ' "yyyy-MM-dd HH:mm:ss", so fractions of a second play no part.
                    sSQL = "SELECT SID, OID, Object, myDate, Parameter FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " & iOID & " AND Area = '" & cbArea.SelectedItem & "' AND myType = '" & cbMonit.SelectedItem & "' AND myDate = '" & Format(tSampTime, "yyyy-MM-dd HH:mm:ss") & "';"
                    ' When a depth is given, the query also matches Depth, with a decimal comma
                    ' turned into a dot, so "2,5" is sent as '2.5'.
                    If iDepthcol >= 0 Then
                        If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iDepthcol).Value) Then
                        ElseIf dgvHGdata.Rows(iRVT).Cells(iDepthcol).Value = "" Then
                        Else
                            Dim sDepth As String = CStr(dgvHGdata.Rows(iRVT).Cells(iDepthcol).Value)
                            sSQL = "SELECT SID, OID, Object, myDate, Parameter, Depth FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " & iOID & " AND Area = '" & cbArea.SelectedItem & "' AND myType = '" & cbMonit.SelectedItem & "' AND myDate = '" & Format(tSampTime, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & SqlLiteral(sDepth.Replace(","c, "."c)) & ";"
                        End If
                    End If
                    adapter = New MySqlDataAdapter(sSQL, conn)
                    Dim dte As DataTable = New DataTable
                    dte.Clear()
                    adapter.Fill(dte)
                    ' If no sample matches, the row writes nothing. If several match, the SID of
                    ' the first returned row is used.
                    If dte.Rows.Count > 0 Then
                        ' Column 0 of the view query is SID. It stands in for LAST_INSERT_ID(),
                        ' because this sample already exists.
                        Dim iSID As Long = dte.Rows(0).Item(0)
                        ' One edit stamp is shared by every value of this row: the user name, a
                        ' comma and the current time in the current culture.
                        Dim myEdited As String = PublicSubsFcsVars.UserName & ", " & Now.ToString
                        Try
                            'Hladina
                            If iWaterlcol >= 0 Then
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Value = "" Then
                                Else
                                    ' Only white cells are written. Non-white values in the same
                                    ' row are left out.
                                    If dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'Waterlevel'")(0).Item("Param_name").ToString
                                        ' The raw text is kept here. The comma is replaced inside
                                        ' SqlLiteral for the relative insert, and the absolute
                                        ' value below is taken from this text through SqlNumber.
                                        Dim sValue As String = CStr(dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Value)
                                        'Hodnoty s operatorem < nebo >
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            ' A leading "<" or ">" is stored as the operator and
                                            ' the rest as the value, so "<0,5" gives operator '<'
                                            ' and value '0.5'.
                                            Dim myOpr As Char = sValue(0)
                                            ' Substring(1) drops the operator character. A cell
                                            ' holding only "<" therefore yields the value ''.
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            ' Without an operator, the whole text is the value and
                                            ' the operator is '='.
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue.ToString.Replace(","c, "."c)) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        ' IsEditedDGV is set by the relative insert. The absolute
                                        ' insert below only adds a line to the count.
                                        IsEditedDGV = True
                                        'Absolutni uroven hladiny z RL objektu
                                        Dim foundRL_AL As DataRow() = dtRelAbs.Select("Relative = '" & sParam & "'")
                                        Dim sTimer As String = Format(tSampTime, "yyyy-MM-dd HH:mm:ss")
                                        ' Filters this object's RL rows dated at or before the
                                        ' sample and sorts them ascending, so LastOrDefault picks
                                        ' the latest one. With rows at T1 < T2, both before the
                                        ' sample, the RL of T2 is used.
                                        Dim myDataRows As DataRow = dtObjRL.Select("OID = " & iOID & " AND myDate <= '" & sTimer & "'", "myDate ASC").LastOrDefault 'nejblizsi predchozi RL
                                        ' With no reference level at or before the sample, the
                                        ' user gets a message naming the object. The script is
                                        ' closed before COMMIT and the method returns False, so
                                        ' the worker never runs.
                                        If myDataRows Is Nothing Then MsgBox(LocRM.GetString("myObject") & " " & sSample & " " & LocRM.GetString("sMsg108_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit")) : swSQL.Close() : Return False
                                        Dim RL As Double = myDataRows("RL")
                                        Dim RelHL As Double
                                        ' The absolute level is RL minus the relative value, which
                                        ' reverses the inequality. With RL 250, "<12.5" gives ">
                                        ' 237.5", ">12.5" gives "< 237.5", and "12.5" gives "=
                                        ' 237.5".
                                        Select Case sValue(0)
                                            Case "<"c
                                                ' The text after the operator goes through SqlNumber
                                                ' and is parsed with the invariant culture, so the
                                                ' result must use a dot as decimal separator.
                                                RelHL = RL - Double.Parse(SqlNumber(sValue.Substring(1, sValue.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                ' ToString uses the current culture, so a comma
                                                ' separator is turned back into a dot. This number
                                                ' goes into the SQL unquoted, unlike ValPar in the
                                                ' relative insert.
                                                Dim sRelHL = RelHL.ToString.Replace(","c, "."c)
                                                sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & foundRL_AL(0).Item("Absolute") & "', '>', " & sRelHL & ", '" & myEdited & "')$$"
                                            Case ">"c
                                                RelHL = RL - Double.Parse(SqlNumber(sValue.Substring(1, sValue.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                Dim sRelHL = RelHL.ToString.Replace(","c, "."c)
                                                sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & foundRL_AL(0).Item("Absolute") & "', '<', " & sRelHL & ", '" & myEdited & "')$$"
                                            Case Else
                                                RelHL = RL - Double.Parse(SqlNumber(sValue), Globalization.CultureInfo.InvariantCulture)
                                                Dim sRelHL = RelHL.ToString.Replace(","c, "."c)
                                                sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & foundRL_AL(0).Item("Absolute") & "', '=', " & sRelHL & ", '" & myEdited & "')$$"
                                        End Select
                                        swSQL.WriteLine(sSQL)
                                        ' The absolute line counts toward iNumRowInsQueries like
                                        ' any other script line.
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                    End If
                                End If
                            End If
                            'Prutok
                            If iFlowcol >= 0 Then
                                ' Flow follows the same pattern as the water level but has no
                                ' absolute counterpart, so it writes one line.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iFlowcol).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iFlowcol).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iFlowcol).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'Flow_rate'")(0).Item("Param_name").ToString
                                        ' Decimal commas are replaced before the operator check
                                        ' here, so the later Replace inside SqlLiteral finds none.
                                        Dim sValue As String = CStr(dgvHGdata.Rows(iRVT).Cells(iFlowcol).Value).Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            ' The value is quoted through SqlLiteral, while the
                                            ' parameter name goes into the SQL between plain
                                            ' quotes.
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                            'Teplota
                            If iBpiptemp_field >= 0 Then
                                ' The Temp_field column follows the flow pattern: skip DBNull and
                                ' empty cells, then write one line per white cell.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'Temp_field'")(0).Item("Param_name").ToString
                                        ' Value.ToString is called only after DBNull and empty
                                        ' values have been ruled out above.
                                        Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Value.ToString.Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                            'Vodivost
                            If iCpiptemp_field >= 0 Then
                                ' The Cond_field column uses the same rules: one ValueTab line per
                                ' white, non-empty cell, with its operator split off.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'Cond_field'")(0).Item("Param_name").ToString
                                        Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Value.ToString.Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                            'TDS
                            If iTDSPiptemp_field >= 0 Then
                                ' The TDS_field column follows the same pattern, and the comma is
                                ' replaced before the value is quoted.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'TDS_field'")(0).Item("Param_name").ToString
                                        Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Value.ToString.Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                            'pH
                            If iPHpiptemp_field >= 0 Then
                                ' The pH_field column follows the same pattern. A value such as
                                ' ">8,5" is stored as operator '>' and value '8.5'.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'pH_field'")(0).Item("Param_name").ToString
                                        Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Value.ToString.Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                            'ORP
                            If iORPpiptemp_field >= 0 Then
                                ' The ORP_field column follows the same pattern, keyed to the SID
                                ' found for this sample.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'ORP_field'")(0).Item("Param_name").ToString
                                        Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Value.ToString.Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                            'Kyslik
                            If iDisOxPiptemp_field >= 0 Then
                                ' The Dis_oxygen_field column follows the same pattern as the
                                ' other measured parameters.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'Dis_oxygen_field'")(0).Item("Param_name").ToString
                                        Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Value.ToString.Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                            'Tlak
                            If iPressure >= 0 Then
                                ' Pressure is the last parameter checked for an existing sample.
                                ' Each white cell adds one line and sets IsEditedDGV.
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iPressure).Value) Then
                                ElseIf dgvHGdata.Rows(iRVT).Cells(iPressure).Value = "" Then
                                Else
                                    If dgvHGdata.Rows(iRVT).Cells(iPressure).Style.BackColor = Color.White Then
                                        Dim sParam As String = dtParamTable.Select("Uni_name = 'Pressure'")(0).Item("Param_name").ToString
                                        Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iPressure).Value.ToString.Replace(",", ".")
                                        If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                            Dim myOpr As Char = sValue(0)
                                            Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                        Else
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & iSID & ", '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                        End If
                                        swSQL.WriteLine(sSQL)
                                        iNumRowInsQueries = iNumRowInsQueries + 1
                                        IsEditedDGV = True
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            ' The report names the method, the last statement built, the area, the
                            ' user with host details, and the version, for the error dialog.
                            Dim vVers As VersionHelper = New VersionHelper
                            Dim cSMes As String = "Class: fHGEdit; Sub: UlozDataIntoDB_HG, " &
                                "INSERT INTO ValueTab only, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName & ", " &
                                "Version: " & vVers.GetCurrentVersion
                            ' Using disposes the dialog after ShowDialog returns.
                            Using MyErrorBox = New fErrorMessage(ex.Message, ex.ToString, cSMes)
                                MyErrorBox.ShowDialog()
                            End Using
                            'Close conn if is open
                            If conn.State = ConnectionState.Open Then
                                ' The shared connection is closed only when it is still open.
                                conn.Close()
                            End If
                            ' The writer is closed here. The next save truncates the script, since
                            ' the writer opens with append set to False.
                            swSQL.Close()
                            ' Resets the bar so the next run starts from zero.
                            ProgressBar1.Value = 0
                            StatusStrip1.Refresh()
                            ' False means nothing from this run reached the database, since the
                            ' worker only starts after the loop.
                            Return False
                        End Try
                    End If
                ' When every parameter cell is white, a new SampleTab row is written, followed by
                ' its ValueTab rows.
                Case bRowComplSep = True And bRowUncompl = False
                    'Novy zaznam do SampleTab a hodnoty do ValueTab
                    Try
                        ' A Method column is needed here. With iMethP at -1 the cell access throws
                        ' and the catch below ends the save. The value is escaped for use inside a
                        ' SQL string.
                        Dim sMethod As String = MySqlHelper.EscapeString(dgvHGdata.Rows(iRVT).Cells(iMethP).Value.ToString)
                        Dim sMaterial As String = "Water"
                        Dim myEdited As String = PublicSubsFcsVars.UserName & ", " & Now.ToString
                        ' The bare literal null is used when there is no description column.
                        ' Otherwise the text is escaped and quoted.
                        Dim sComment As String = "null"
                        If iDescP >= 0 Then sComment = "'" & MySqlHelper.EscapeString(dgvHGdata.Rows(iRVT).Cells(iDescP).Value.ToString) & "'"
                        ' DateTime.Parse reads the cell in the current culture. The time is then
                        ' reformatted as "yyyy-MM-dd HH:mm:ss" for MySQL.
                        Dim tSampTime As DateTime = DateTime.Parse(dgvHGdata.Rows(iRVT).Cells(iMTScol).Value.ToString)
                        Dim sDTE As String = Format(tSampTime, "yyyy-MM-dd HH:mm:ss")
                        Dim sObjName As String = CStr(dgvHGdata.Rows(iRVT).Cells(iNameCol).Value) 'iNameCol obsahuje Short_name
                        Dim sShortName As String = MySqlHelper.EscapeString(If(sObjName, ""))
                        ' Unlike the mixed-row branch, nothing skips the row here. orNames(0)
                        ' throws into the catch below when the object is missing from dt.
                        Dim orNames As DataRow() = dt.Select("Short_name = '" & If(sObjName, "").Replace("'", "''") & "'")
                        Dim iOID As Integer = orNames(0)("OID")
                        ' Needs a ValueType column whose cell converts to a Byte from 0 to 255.
                        ' Any other value throws into the catch.
                        Dim bValueType As Byte = dgvHGdata.Rows(iRVT).Cells(iValueTypeP).Value
                        'Radek pro 1. tabulku SampleTab
                        If iDepthcol >= 0 Then
                            ' OrElse skips the empty-string test when the cell holds DBNull. Depth
                            ' present or not, and geology present or not, pick one of the INSERT
                            ' variants below.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iDepthcol).Value) OrElse dgvHGdata.Rows(iRVT).Cells(iDepthcol).Value = "" Then
                                If iGeolP >= 0 Then
                                    If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iGeolP).Value) OrElse dgvHGdata.Rows(iRVT).Cells(iGeolP).Value = "" Then
                                        ' SID is null so the database assigns it. The value lines
                                        ' below read it back through LAST_INSERT_ID(). Lab and
                                        ' LabNum are 'n/a' and Material is "Water".
                                        sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ")$$"
                                    Else
                                        Dim sGeol As String = MySqlHelper.EscapeString(CStr(dgvHGdata.Rows(iRVT).Cells(iGeolP).Value))
                                        sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Geology) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ", '" & sGeol & "')$$"
                                    End If
                                Else
                                    ' Empty depth and no geology column produce the same statement
                                    ' as an empty geology cell.
                                    sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ")$$"
                                End If
                            Else
                                ' Depth goes in as a quoted literal with the decimal comma
                                ' replaced, so "3,2" becomes '3.2'.
                                Dim sDepth As String = SqlLiteral(dgvHGdata.Rows(iRVT).Cells(iDepthcol).Value.ToString.Replace(",", "."))
                                If iGeolP >= 0 Then
                                    If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iGeolP).Value) OrElse dgvHGdata.Rows(iRVT).Cells(iGeolP).Value = "" Then
                                        sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Depth) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ", " & sDepth & ")$$"
                                    Else
                                        Dim sGeol As String = MySqlHelper.EscapeString(CStr(dgvHGdata.Rows(iRVT).Cells(iGeolP).Value))
                                        sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Geology, Depth) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ", '" & sGeol & "', " & sDepth & ")$$"
                                    End If
                                Else
                                    sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Depth) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ", " & sDepth & ")$$"
                                End If
                            End If
                        Else
                            ' Without a depth column, only geology decides which columns are
                            ' listed.
                            If iGeolP >= 0 Then
                                If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iGeolP).Value) OrElse dgvHGdata.Rows(iRVT).Cells(iGeolP).Value = "" Then
                                    sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ")$$"
                                Else
                                    Dim sGeol As String = MySqlHelper.EscapeString(CStr(dgvHGdata.Rows(iRVT).Cells(iGeolP).Value))
                                    sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Geology) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ", '" & sGeol & "')$$"
                                End If
                            Else
                                sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShortName & "', '" & sDTE & "', '" & mySelVarMonit & "', '" & mySelVarAreaID & "', '" & cbAuthor.SelectedItem & "', '" & sMethod & "', 'n/a', 'n/a', '" & sMaterial & "', " & sComment & ", '" & myEdited & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValueType & ")$$"
                            End If
                        End If
                        ' One SampleTab statement is written per row. It must come before the
                        ' value statements, which refer to it through LAST_INSERT_ID().
                        swSQL.WriteLine(sSQL)
                        iNumRowInsQueries = iNumRowInsQueries + 1
                        ' The sample row alone sets IsEditedDGV, so a new sample is written even
                        ' when it gets no value lines.
                        IsEditedDGV = True
                        'Radky pro 2. tabulku ValueTab
                        'Hladina
                        If iWaterlcol >= 0 Then
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'Waterlevel'")(0).Item("Param_name").ToString
                                    Dim sValue As String = CStr(dgvHGdata.Rows(iRVT).Cells(iWaterlcol).Value)
                                    'Hodnoty s operatorem < nebo >
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        ' LAST_INSERT_ID() replaces the known SID used in the
                                        ' mixed-row branch. The operator rule is the same there.
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue.ToString.Replace(","c, "."c)) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                    'Absolutni uroven hladiny z RL objektu
                                    Dim foundRL_AL As DataRow() = dtRelAbs.Select("Relative = '" & sParam & "'")
                                    ' Same rule as for existing samples: the latest RL at or
                                    ' before the sample time, compared here with the formatted
                                    ' sDTE.
                                    Dim myDataRows As DataRow = dtObjRL.Select("OID = " & iOID & " AND myDate <= '" & sDTE & "'", "myDate ASC").LastOrDefault 'nejblizsi predchozi RL
                                    ' Without an RL, the script is closed and False is returned
                                    ' before COMMIT is written, so the worker does not start.
                                    If myDataRows Is Nothing Then MsgBox(LocRM.GetString("myObject") & " " & sObjName & " " & LocRM.GetString("sMsg108_fHGEdit"), vbExclamation, LocRM.GetString("sLbl1_fHGEdit")) : swSQL.Close() : Return False
                                    Dim RL As Double = myDataRows("RL")
                                    Dim RelHL As Double
                                    Select Case sValue(0)
                                        Case "<"c
                                            RelHL = RL - Double.Parse(SqlNumber(sValue.Substring(1, sValue.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                            Dim sRelHL = RelHL.ToString.Replace(","c, "."c)
                                            ' The operator is reversed as in the other branch, so
                                            ' a relative "<" becomes an absolute ">".
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & foundRL_AL(0).Item("Absolute") & "', '>', " & sRelHL & ", '" & myEdited & "')$$"
                                        Case ">"c
                                            RelHL = RL - Double.Parse(SqlNumber(sValue.Substring(1, sValue.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                            Dim sRelHL = RelHL.ToString.Replace(","c, "."c)
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & foundRL_AL(0).Item("Absolute") & "', '<', " & sRelHL & ", '" & myEdited & "')$$"
                                        Case Else
                                            RelHL = RL - Double.Parse(SqlNumber(sValue), Globalization.CultureInfo.InvariantCulture)
                                            Dim sRelHL = RelHL.ToString.Replace(","c, "."c)
                                            sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & foundRL_AL(0).Item("Absolute") & "', '=', " & sRelHL & ", '" & myEdited & "')$$"
                                    End Select
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'Prutok
                        If iFlowcol >= 0 Then
                            ' Flow for a new sample matches the existing-sample case except for
                            ' LAST_INSERT_ID().
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iFlowcol).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iFlowcol).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iFlowcol).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'Flow_rate'")(0).Item("Param_name").ToString
                                    ' The comma is replaced before the operator check, as in the
                                    ' existing-sample flow block.
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iFlowcol).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'Teplota
                        If iBpiptemp_field >= 0 Then
                            ' Temp_field for a new sample: one line per white, non-empty cell.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'Temp_field'")(0).Item("Param_name").ToString
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iBpiptemp_field).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'Vodivost
                        If iCpiptemp_field >= 0 Then
                            ' Cond_field for a new sample follows the same pattern.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'Cond_field'")(0).Item("Param_name").ToString
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iCpiptemp_field).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'TDS
                        If iTDSPiptemp_field >= 0 Then
                            ' TDS_field for a new sample follows the same pattern.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'TDS_field'")(0).Item("Param_name").ToString
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iTDSPiptemp_field).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'pH
                        If iPHpiptemp_field >= 0 Then
                            ' pH_field for a new sample follows the same pattern.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'pH_field'")(0).Item("Param_name").ToString
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iPHpiptemp_field).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'ORP
                        If iORPpiptemp_field >= 0 Then
                            ' ORP_field for a new sample follows the same pattern.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'ORP_field'")(0).Item("Param_name").ToString
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iORPpiptemp_field).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'Kyslik
                        If iDisOxPiptemp_field >= 0 Then
                            ' Dis_oxygen_field for a new sample follows the same pattern.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'Dis_oxygen_field'")(0).Item("Param_name").ToString
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iDisOxPiptemp_field).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                        'Tlak
                        If iPressure >= 0 Then
                            ' Pressure is the last value block, and its lines are written right
                            ' after the other values of the same sample.
                            If IsDBNull(dgvHGdata.Rows(iRVT).Cells(iPressure).Value) Then
                            ElseIf dgvHGdata.Rows(iRVT).Cells(iPressure).Value = "" Then
                            Else
                                If dgvHGdata.Rows(iRVT).Cells(iPressure).Style.BackColor = Color.White Then
                                    Dim sParam As String = dtParamTable.Select("Uni_name = 'Pressure'")(0).Item("Param_name").ToString
                                    Dim sValue As String = dgvHGdata.Rows(iRVT).Cells(iPressure).Value.ToString.Replace(",", ".")
                                    If sValue(0) = "<"c Or sValue(0) = ">"c Then
                                        Dim myOpr As Char = sValue(0)
                                        Dim incrValStr = SqlLiteral(sValue.Substring(1, sValue.Length - 1).Replace(","c, "."c))
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '" & myOpr & "', " & incrValStr & ", '" & myEdited & "')$$"
                                    Else
                                        sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & sParam & "', '=', " & SqlLiteral(sValue) & ", '" & myEdited & "')$$"
                                    End If
                                    swSQL.WriteLine(sSQL)
                                    iNumRowInsQueries = iNumRowInsQueries + 1
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' Same report as for existing samples, labelled as a SampleTab and
                        ' ValueTab insert.
                        Dim vVers As VersionHelper = New VersionHelper
                        Dim cSMes As String = "Class: fHGEdit; Sub: UlozDataIntoDB_HG, " &
                            "INSERT INTO SampleTab, ValueTab tabs, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName & ", " &
                            "Version: " & vVers.GetCurrentVersion
                        Using MyErrorBox = New fErrorMessage(ex.Message, ex.ToString, cSMes)
                            MyErrorBox.ShowDialog()
                        End Using
                        'Close conn if is open
                        If conn.State = ConnectionState.Open Then
                            conn.Close()
                        End If
                        ' This branch closes and disposes the writer and then deletes the partial
                        ' script before it returns.
                        swSQL.Close()
                        swSQL.Dispose()
                        'Delete the file if exists on disk Local App
                        File.Delete(PublicSubsFcsVars.sAppLocalTemp + "\SampleValueTab.sql")
                        ProgressBar1.Value = 0
                        StatusStrip1.Refresh()
                        Return False
                    End Try
            End Select
            ' One step for each grid row from 2 onward, skipped rows included.
            ProgressBar1.Increment(1)
            StatusStrip1.Refresh()
        Next
        Catch
            ' Closing the writer releases the file handle. Throw then rethrows the original
            ' exception with its stack trace.
            swSQL.Close()
            Throw
        End Try
        'konec transakce
        swSQL.WriteLine("COMMIT$$")
        iNumRowInsQueries = iNumRowInsQueries + 1
        swSQL.Close()
        swSQL.Dispose()
        'Prepare BW to do his job
        ProgressBar1.Minimum = 0
        ' The bar now counts script lines, matching the argument passed to the worker.
        ProgressBar1.Maximum = iNumRowInsQueries
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        'Spusteni dotazu ze souboru SampleValueTab.sql, jen pokud jsou data pro zapis
        If IsEditedDGV Then
            bWorker.WorkerReportsProgress = True
            ' Progress reporting is turned on before the start. RunWorkerAsync throws if the
            ' worker is still busy from an earlier run.
            bWorker.RunWorkerAsync(iNumRowInsQueries)
        End If
        'Sleep until all Query is writed to DB
        Do While bWorker.IsBusy
            ProgressBar1.Increment(1)
            ' iSleepTime sets the pause in milliseconds for each pass.
            Thread.Sleep(iSleepTime)
            Application.DoEvents()
        Loop
        'Delete the file if exists on disk Local App
        File.Delete(PublicSubsFcsVars.sAppLocalTemp + "\SampleValueTab.sql")
        ' True means the loop finished. It does not report whether the worker's statements
        ' succeeded.
        Return True
    End Function

#End Region

End Class
