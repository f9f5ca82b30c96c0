' Exports per-parameter time series of sample values from a per-user MySQL view to tab-separated
' text files, and handles the context menu of the geochemistry chart picture boxes (Stiff, Piper,
' Durov). The export handler runs one query for each of the three selected parameters, pivots the
' rows into one row per sampling date with one column per object (or object and depth), and writes
' one file per parameter. The menu Opening handler stores the clicked control in the form-level
' field ctrlSourceCMS, and the setup click handler reads that field later, so Opening must run
' first. The setup handler reloads a Stiff chart's settings from the table in its Tag, or redraws
' a Piper or Durov diagram point by point after the user confirms the matching settings dialog.
Imports MySql.Data.MySqlClient
Imports System.IO

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is exported unless all six parameter and chart combo boxes have a selection, the
    ''' date check passes or the user accepts, and a folder is chosen.
    ''' </summary>
    Private Sub tsbExportII_Click(sender As Object, e As EventArgs) Handles tsbExportII.Click 'Export for Input data ---- Input
        Dim xtab As DataTable
        Dim str As String
        'Check
        If IsNothing(cbParam1.SelectedItem) Or IsNothing(cbParam2.SelectedItem) Or IsNothing(cbParam3.SelectedItem) Or IsNothing(cbChart1.SelectedItem) Or IsNothing(cbChart2.SelectedItem) Or IsNothing(cbChart3.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg31_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
            Exit Sub
        End If
        ' CheckDateII returns the fragment appended to the WHERE clause after the Parameter
        ' condition. An empty result adds no extra condition, so the user must confirm before
        ' continuing.
        str = CheckDateII("`vSampleValue_" & UserName & "`")
        If str = "" Then
            If MsgBox(LocRM.GetString("sMsg9_fBHinfo") & vbCrLf & LocRM.GetString("sMsg30_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        'Select directory 
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            ToolStripStatusLabel1.Text = LocRM.GetString("Processing")
            bEditMode = False


            Dim strInDeposit As String = "In ("
            Dim strSampID As String = ""
            Dim iObj As Integer = 0
            For Each strB As String In strBHs
                strInDeposit += "@obj" & iObj & ","
                strSampID += strB & ","
                iObj += 1
            Next
            ' Left with Len minus 1 drops the trailing comma before the list is closed.
            strInDeposit = Microsoft.VisualBasic.Left(strInDeposit, Microsoft.VisualBasic.Len(strInDeposit) - 1) & ")"
            strSampID = Microsoft.VisualBasic.Left(strSampID, Microsoft.VisualBasic.Len(strSampID) - 1)
            'Select Depth
            Dim strDep As String = ""
            ' A depth is accepted if it is numeric as given or after swapping comma and point.
            ' Every accepted form is stored with a point for SQL, so "12,5" becomes "12.5". A
            ' non-numeric or missing choice leaves strDep empty, which means no depth filter and
            ' one column per object and depth.
            If Not IsNothing(cbDepthII.SelectedItem) Then
                If IsNumeric(cbDepthII.SelectedItem) Then
                    strDep = cbDepthII.SelectedItem.ToString.Replace(",", ".")
                Else
                    If IsNumeric(cbDepthII.SelectedItem.ToString.Replace(",", ".")) Then
                        strDep = cbDepthII.SelectedItem.ToString.Replace(",", ".")
                    Else
                        If IsNumeric(cbDepthII.SelectedItem.ToString.Replace(".", ",")) Then
                            strDep = cbDepthII.SelectedItem.ToString.Replace(",", ".")
                        End If
                    End If
                End If
            End If

            xtab = New DataTable

            'Every Parameter table
            For iCntr As Integer = 1 To 3
                ' Only one parameter goes into each query, so the list always ends up as "In
                ' (@par)" once the trailing comma is cut.
                Dim strInPar As String = "In ("
                Dim strPar As String = ""
                Select Case iCntr
                    Case 1
                        strPar = cbParam1.GetItemText(cbParam1.SelectedItem)
                    Case 2
                        strPar = cbParam2.GetItemText(cbParam2.SelectedItem)
                    Case 3
                        strPar = cbParam3.GetItemText(cbParam3.SelectedItem)
                End Select
                strInPar += "@par,"
                strInPar = Microsoft.VisualBasic.Left(strInPar, Microsoft.VisualBasic.Len(strInPar) - 1) & ")"

                Dim strQ As String
                ' Both variants sort by Object, Depth, Parameter and myDate. The depth variant
                ' inserts strDep into the SQL text instead of binding it.
                If strDep = "" Then
                    strQ = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE Object " & strInDeposit & _
                        " AND Area = @area AND Parameter " & strInPar & " " & str & _
                        " ORDER BY Object, Depth, Parameter, myDate;"
                Else
                    strQ = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE Object " & strInDeposit & _
                        " AND Depth = " & strDep & " AND Area = @area AND Parameter " & strInPar & " " & str & _
                        " ORDER BY Object, Depth, Parameter, myDate;"
                End If

                ' Runs against the form's shared connection. Each loop pass creates a new adapter,
                ' and every placeholder in strQ gets a value bound here.
                Dim da As New MySqlDataAdapter(strQ, conn)
                For iObj = 0 To strBHs.Length - 1
                    da.SelectCommand.Parameters.AddWithValue("@obj" & iObj, strBHs(iObj))
                Next
                da.SelectCommand.Parameters.AddWithValue("@area", strArea)
                da.SelectCommand.Parameters.AddWithValue("@par", strPar)
                xtab = New DataTable
                xtab.Clear()
                da.Fill(xtab)

                ' An empty result for any parameter ends the whole handler. Later parameters are
                ' not exported, and files already written for earlier parameters stay on disk.
                If xtab.Rows.Count = 0 Then
                    ToolStripStatusLabel1.Text = LocRM.GetString("sMsg4_fBHinfo")
                    Exit Sub
                End If

                'Lists for: Object, Depth, Parameter, myDate
                Dim objList As New List(Of ObjDepPar)
                ' Collects every sampling date. After de-duplication and sorting these become the
                ' output rows.
                Dim objDate As New List(Of Date)
                ' Each result row produces a column descriptor: object, depth, parameter, PID,
                ' unit and the output column name.
                For iRws As Integer = 0 To xtab.Rows.Count - 1
                    Dim rObjDep As New ObjDepPar
                    rObjDep.sObject = xtab.Rows(iRws).Item("Object")

                    ' Without a depth filter, the column name joins object and depth, with both
                    ' decimal separators turned into underscores. Object "B1" at depth "2.5"
                    ' becomes "B1_2_5".
                    If strDep = "" Then
                        If Not (IsDBNull(xtab.Rows(iRws).Item("Depth"))) Then
                            rObjDep.dDepth = CDbl(xtab.Rows(iRws).Item("Depth"))
                            Dim strDepth As String = xtab.Rows(iRws).Item("Depth")
                            strDepth = strDepth.Replace(",", "_")
                            strDepth = strDepth.Replace(".", "_")
                            rObjDep.sColName = xtab.Rows(iRws).Item("Object") & "_" & strDepth
                        Else
                            xtab.Rows(iRws).Item("Depth") = -999
                            rObjDep.dDepth = -999
                            rObjDep.sColName = xtab.Rows(iRws).Item("Object")
                        End If
                    Else
                        ' With a depth filter, every row gets depth -999, so columns are keyed
                        ' only by object and named after it.
                        xtab.Rows(iRws).Item("Depth") = -999
                        rObjDep.dDepth = -999
                        rObjDep.sColName = xtab.Rows(iRws).Item("Object")
                    End If

                    rObjDep.sParameter = xtab.Rows(iRws).Item("Parameter")
                    ' Looks up the parameter in dtParametry to get its PID and its unit. The unit
                    ' column is "Unit_" plus the lowercased material, so "Water" reads
                    ' "Unit_water". The parameter must exist in dtParametry, because varpar(0)
                    ' needs at least one match.
                    Dim varpar() As DataRow = dtParametry.Select("Param_name = '" & xtab.Rows(iRws).Item("Parameter") & "'")
                    rObjDep.iPID = varpar(0).Item("PID")
                    Dim strMat As String = xtab.Rows(iRws).Item("Material")
                    rObjDep.sUnit = varpar(0).Item("Unit_" & strMat.ToLower)
                    rObjDep.sMaterial = strMat 

                    objList.Add(rObjDep)

                    'Lists for myDate
                    objDate.Add(xtab.Rows(iRws).Item("myDate"))

                Next

                'Remove duplicates
                objList = objList.Distinct().ToList()
                ' Duplicate dates are removed, so each date yields exactly one output row.
                objDate = objDate.Distinct().ToList()

                'Sort by date
                objDate = objDate.OrderBy(Function(x) x.Year).ThenBy(Function(x) x.Date).ThenBy(Function(x) x.TimeOfDay).ToList

                ' The output table has Parameter, myDate, and then one Double column per
                ' descriptor. Every sColName must be distinct, because DataTable rejects duplicate
                ' column names.
                Dim dtExp As New DataTable
                dtExp.Clear()
                Dim colEx As DataColumn

                'Create columns
                colEx = New DataColumn
                colEx.ColumnName = "Parameter"
                colEx.DataType = Type.GetType("System.String")
                dtExp.Columns.Add(colEx)
                colEx = New DataColumn
                colEx.ColumnName = "myDate"
                colEx.DataType = Type.GetType("System.DateTime")
                dtExp.Columns.Add(colEx)
                For iOD As Integer = 0 To objList.Count - 1
                    colEx = New DataColumn
                    colEx.ColumnName = objList(iOD).sColName
                    colEx.DataType = Type.GetType("System.Double")
                    dtExp.Columns.Add(colEx)
                Next


                Dim rMAIN As DataRow
                ' For each date, DataTable.Select picks the xtab rows with that exact timestamp,
                ' using the #yyyy-MM-dd HH:mm:ss# literal form of filter expressions.
                For iDate As Integer = 0 To objDate.Count - 1
                    Dim drow() As DataRow = xtab.Select("myDate = #" & objDate(iDate).ToString("yyyy-MM-dd HH:mm:ss") & "#")

                    rMAIN = dtExp.NewRow()
                    rMAIN.Item("myDate") = objDate(iDate)
                    ' The query covers a single parameter, so the first descriptor's parameter
                    ' names the whole row.
                    rMAIN.Item("Parameter") = objList(0).sParameter

                    ' A value goes into the column whose descriptor matches the row's Object,
                    ' Depth and Parameter. Cells with no matching row stay DBNull.
                    For iRow As Integer = 0 To drow.Count - 1
                        For iOD As Integer = 0 To objList.Count - 1
                            If drow(iRow).Item("Object") = objList(iOD).sObject AndAlso drow(iRow).Item("Depth") = objList(iOD).dDepth AndAlso drow(iRow).Item("Parameter") = objList(iOD).sParameter Then
                                ' An "=" value is copied as is. A ">" value uses cbLimitValues:
                                ' index 0 doubles it, 1 keeps it, 2 blanks it. Any other operator
                                ' halves, keeps or blanks in the same way. ValPar 0.4 at index 0
                                ' gives 0.8 for ">" and 0.2 otherwise. If no item is selected
                                ' (index -1), no case matches and the cell stays empty.
                                If drow(iRow).Item("Operator") = "=" Then
                                    rMAIN.Item(objList(iOD).sColName) = drow(iRow).Item("ValPar")
                                Else
                                    If drow(iRow).Item("Operator") = ">" Then
                                        Select Case cbLimitValues.SelectedIndex
                                            Case 0 'Multiply limit value by 2
                                                rMAIN.Item(objList(iOD).sColName) = drow(iRow).Item("ValPar") * 2
                                            Case 1 'Limit detaction value 
                                                rMAIN.Item(objList(iOD).sColName) = drow(iRow).Item("ValPar")
                                            Case 2 'Ignore
                                                rMAIN.Item(objList(iOD).sColName) = System.DBNull.Value
                                        End Select

                                    Else
                                        Select Case cbLimitValues.SelectedIndex
                                            Case 0 'Divide limit value by 2
                                                rMAIN.Item(objList(iOD).sColName) = drow(iRow).Item("ValPar") / 2
                                            Case 1 'Limit detaction value 
                                                rMAIN.Item(objList(iOD).sColName) = drow(iRow).Item("ValPar")
                                            Case 2 'Ignore
                                                rMAIN.Item(objList(iOD).sColName) = System.DBNull.Value
                                        End Select

                                    End If
                                End If
                            End If
                        Next
                    Next

                    ' Rows are added in sorted date order, so the file is chronological.
                    dtExp.Rows.Add(rMAIN)

                Next


                ' The file name is the selected parameter, the from and to dates as yyyy-MM-dd,
                ' and the comma list of IDs, e.g. "Cl_<from>-<to>_B1,B2.txt".
                Dim strF As String = ""
                Select Case iCntr
                    Case 1
                        strF = cbParam1.SelectedItem & "_" & Format(dtpFromII.Value, "yyyy-MM-dd") & "-" & Format(dtpToII.Value, "yyyy-MM-dd") & "_" & strSampID & ".txt"
                    Case 2
                        strF = cbParam2.SelectedItem & "_" & Format(dtpFromII.Value, "yyyy-MM-dd") & "-" & Format(dtpToII.Value, "yyyy-MM-dd") & "_" & strSampID & ".txt"
                    Case 3
                        strF = cbParam3.SelectedItem & "_" & Format(dtpFromII.Value, "yyyy-MM-dd") & "-" & Format(dtpToII.Value, "yyyy-MM-dd") & "_" & strSampID & ".txt"
                End Select

                ' If the file already exists, the user is asked before it is overwritten.
                ' Declining skips only this parameter, and the loop continues with the next one.
                Dim bWrite As Boolean
                If File.Exists(Path.Combine(FolderBrowserDialog1.SelectedPath, strF)) Then
                    If MsgBox(LocRM.GetString("sMsg33_fBHinfo") & " " & strF & " " & LocRM.GetString("sMsg34_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.Yes Then
                        bWrite = True
                    Else
                        bWrite = False
                    End If
                Else
                    bWrite = True
                End If

                If bWrite Then
                    Dim strLine As String, writer As IO.StreamWriter
                    strLine = ""
                    ' Passing False to OpenTextFileWriter replaces any existing content instead of
                    ' appending. The first line holds the tab-separated column names with the last
                    ' tab removed.
                    writer = My.Computer.FileSystem.OpenTextFileWriter(Path.Combine(FolderBrowserDialog1.SelectedPath, strF), False)
                    For iColInd As Integer = 0 To dtExp.Columns.Count - 1
                        strLine = strLine & dtExp.Columns(iColInd).ColumnName & vbTab
                    Next
                    strLine = Microsoft.VisualBasic.Left(strLine, Microsoft.VisualBasic.Len(strLine) - 1)
                    writer.WriteLine(strLine)

                    For iRowInd As Integer = 0 To dtExp.Rows.Count - 1
                        strLine = ""
                        For iColInd As Integer = 0 To dtExp.Columns.Count - 1
                            ' Every cell is joined with a tab using the & operator, which turns
                            ' DBNull into an empty field. Dates and numbers are written in the
                            ' current culture's text form.
                            strLine += dtExp.Rows(iRowInd)(iColInd) & vbTab
                        Next
                        strLine = Microsoft.VisualBasic.Left(strLine, Microsoft.VisualBasic.Len(strLine) - 1)
                        writer.WriteLine(strLine)
                    Next
                    writer.Close()
                End If
            Next

            ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
            Cursor.Current = Cursors.Default

            bEditSave = False

        End If

        ' Also runs when the folder dialog is cancelled, so the status always returns to ready
        ' unless a parameter had no data.
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")

    End Sub

    ''' <summary>
    ''' Switching tabs clears any leftover processing or no-data message from the status bar.
    ''' </summary>
    Private Sub tcBHinfo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcBHinfo.SelectedIndexChanged
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Saves the control that opened the menu for tsmGeochem_setup_Click. The setup entry is
    ''' enabled only for picture boxes. The legend entries are enabled only for the boxes named
    ''' pbPiper and pbDurov.
    ''' </summary>
    Private Sub cmsGeochem_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsGeochem.Opening

        ctrlSourceCMS = cmsGeochem.SourceControl '1.6.1

        If TypeOf (ctrlSourceCMS) Is PictureBox Then '1.6.1
            tsmGeochem_setup.Enabled = True
            Dim pb As PictureBox = TryCast(ctrlSourceCMS, PictureBox)
            If pb.Name = "pbPiper" Or pb.Name = "pbDurov" Then '1.6.5
                tsmDelLegend.Enabled = True
                tsmAddLegend.Enabled = True
                tsmShowLegend.Enabled = True
            Else
                tsmDelLegend.Enabled = False
                tsmAddLegend.Enabled = False
                tsmShowLegend.Enabled = False
            End If
        Else
            tsmGeochem_setup.Enabled = False
            tsmDelLegend.Enabled = False
            tsmAddLegend.Enabled = False
            tsmShowLegend.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Select Case True runs the first branch whose Like pattern matches the box name. "pbStiff*"
    ''' matches any name starting with pbStiff, while the Piper and Durov patterns have no wildcard
    ''' and so match the exact names only.
    ''' </summary>
    Private Sub tsmGeochem_setup_Click(sender As Object, e As EventArgs) Handles tsmGeochem_setup.Click
        'ctrlSourceCMS is image control

        If TypeOf (ctrlSourceCMS) Is PictureBox Then '1.6.1
            Dim pb As PictureBox = DirectCast(ctrlSourceCMS, PictureBox)

            Select Case True
                Case pb.Name Like "pbStiff*" 'Stiff Menu
                    Dim frmStiff As New fStiffMenu

                    ' Each Stiff box keeps its settings as Parameter/Value rows in a DataTable
                    ' stored in its Tag. They are copied into the shared form fields before the
                    ' dialog opens, so the fields always hold the clicked chart's values.
                    Dim tmpTabStiff As DataTable = pb.Tag
                    Dim varFromStiff() As DataRow = tmpTabStiff.Select("Parameter='strTitleStiff'")
                    strTitleStiff = varFromStiff(0).Item("Value")
                    varFromStiff = tmpTabStiff.Select("Parameter='strSubTitleStiff'")
                    strSubTitleStiff = varFromStiff(0)("Value")
                    varFromStiff = tmpTabStiff.Select("Parameter='strDateStiff'")
                    strDateStiff = varFromStiff(0)("Value")
                    varFromStiff = tmpTabStiff.Select("Parameter='fntTitleStiff'")
                    fntTitleStiff = varFromStiff(0)("Value")
                    varFromStiff = tmpTabStiff.Select("Parameter='fntSubTitleStiff'")
                    fntSubTitleStiff = varFromStiff(0)("Value")
                    varFromStiff = tmpTabStiff.Select("Parameter='fntDateStiff'")
                    fntDateStiff = varFromStiff(0)("Value")
                    varFromStiff = tmpTabStiff.Select("Parameter='fntLegendStiff'")
                    fntLegendStiff = varFromStiff(0)("Value")
                    varFromStiff = tmpTabStiff.Select("Parameter='colStiff'")
                    colStiff = varFromStiff(0)("Value")


                    ' After OK, the possibly edited fields are written back into the same Tag
                    ' table, so the box keeps its own settings. The 'Object' row gives the object
                    ' to draw.
                    If frmStiff.ShowDialog() = DialogResult.OK Then

                        varFromStiff = tmpTabStiff.Select("Parameter='Object'")
                        Dim strBHStiff As String = varFromStiff(0)("Value")
                        varFromStiff = tmpTabStiff.Select("Parameter='strTitleStiff'")
                        varFromStiff(0)("Value") = strTitleStiff
                        varFromStiff = tmpTabStiff.Select("Parameter='strSubTitleStiff'")
                        varFromStiff(0)("Value") = strSubTitleStiff
                        varFromStiff = tmpTabStiff.Select("Parameter='strDateStiff'")
                        varFromStiff(0)("Value") = strDateStiff
                        varFromStiff = tmpTabStiff.Select("Parameter='fntTitleStiff'")
                        varFromStiff(0)("Value") = fntTitleStiff
                        varFromStiff = tmpTabStiff.Select("Parameter='fntSubTitleStiff'")
                        varFromStiff(0)("Value") = fntSubTitleStiff
                        varFromStiff = tmpTabStiff.Select("Parameter='fntDateStiff'")
                        varFromStiff(0)("Value") = fntDateStiff
                        varFromStiff = tmpTabStiff.Select("Parameter='fntLegendStiff'")
                        varFromStiff(0)("Value") = fntLegendStiff
                        varFromStiff = tmpTabStiff.Select("Parameter='colStiff'")
                        varFromStiff(0)("Value") = colStiff
                        ' The saved 'myDate' row is used as the date only when sAggregate is
                        ' empty. Otherwise Nothing is passed and CreateTab4GeochemVrt works from
                        ' the aggregate.
                        varFromStiff = tmpTabStiff.Select("Parameter='myDate'")


                        Dim dtEmpty As New DataTable
                        dtEmpty.Clear()

                        If sAggregate = "" Then
                            dtEmpty = CreateTab4GeochemVrt(strBHStiff, sAggregate, varFromStiff(0)("Value"))
                        Else
                            dtEmpty = CreateTab4GeochemVrt(strBHStiff, sAggregate, Nothing)
                        End If

                        ' Redraws the same picture box with the table just built and the updated
                        ' titles, date and fonts.
                        DrawStiff(pb, dtEmpty, strTitleStiff, strSubTitleStiff, strDateStiff, fntTitleStiff, fntSubTitleStiff, fntDateStiff, fntLegendStiff)

                    End If

                Case pb.Name Like "pbPiper" 'Piper menu
                    Dim frmPiper As New fPiperMenu

                    ' DrawPiper draws the diagram first, then one point is added per date and
                    ' object. With an aggregate set, iLimit is 0, so only one pass runs and
                    ' Nothing is passed as the date. Two dates and three objects give up to six
                    ' points.
                    If frmPiper.ShowDialog = DialogResult.OK Then
                        If Not IsNothing(dtData4Geochem) Then
                            Dim iCnt As Integer = 0
                            DrawPiper(strTitlePiper, strDatePiper, fntTitlePiper, fntDatePiper, fntIonPiper, fntPercentPiper)
                            Dim iLimit As Integer = dDatesGeochem.Length - 1
                            If sAggregate <> "" Then
                                iLimit = 0
                            End If
                            iShape = 1 'changing shapes
                            For iO As Integer = 0 To iLimit
                                For iSamp As Integer = 1 To strBHs.Length
                                    Dim dtEmpty As New DataTable
                                    dtEmpty.Clear()
                                    If sAggregate = "" Then
                                        dtEmpty = CreateTab4GeochemVrt(strBHs(iSamp - 1), sAggregate, dDatesGeochem(iO))
                                    Else
                                        dtEmpty = CreateTab4GeochemVrt(strBHs(iSamp - 1), sAggregate, Nothing)
                                    End If

                                    ' A Nothing table adds no point and advances neither iCnt nor
                                    ' iShape, so numbering and shapes stay consecutive across the
                                    ' plotted points.
                                    If Not IsNothing(dtEmpty) Then
                                        iCnt += 1 'each new Piper point
                                        DrawPiperPnts(dtEmpty, iSizePiper, iCnt, fntLegendPiper, True)
                                        iShape += 1
                                    End If
                                Next

                            Next
                        End If
                    End If
                Case pb.Name Like "pbDurov" 'Durov menu
                    Dim frmDurov As New fDurovMenu

                    ' Follows the same flow as the Piper branch: the frame is drawn first, then
                    ' points per date and object, with one pass under an aggregate and counters
                    ' advanced only for non-Nothing tables.
                    If frmDurov.ShowDialog = DialogResult.OK Then
                        If Not IsNothing(dtData4Geochem) Then
                            Dim iCnt As Integer = 0
                            DrawDurov(strTitleDurov, strDateDurov, fntTitleDurov, fntDateDurov, fntIonDurov, fntPercentDurov)
                            Dim iLimit As Integer = dDatesGeochem.Length - 1
                            If sAggregate <> "" Then
                                iLimit = 0
                            End If
                            iShape = 1 'changing shapes
                            For iO As Integer = 0 To iLimit
                                For iSamp As Integer = 1 To strBHs.Length
                                    Dim dtEmpty As New DataTable
                                    dtEmpty.Clear()
                                    If sAggregate = "" Then
                                        dtEmpty = CreateTab4GeochemVrt(strBHs(iSamp - 1), sAggregate, dDatesGeochem(iO))
                                    Else
                                        dtEmpty = CreateTab4GeochemVrt(strBHs(iSamp - 1), sAggregate, Nothing)
                                    End If
                                    If Not IsNothing(dtEmpty) Then
                                        iCnt += 1 'each new Durov point
                                        DrawDurovPnts(dtEmpty, iSizeDurov, iCnt, fntLegendDurov, True)
                                        iShape += 1
                                    End If
                                Next

                            Next
                        End If
                    End If

            End Select
        End If


    End Sub


End Class
