' Loads sample values for the chosen objects and the parameters checked on the air, soil and water
' tabs from a per-user view. It reshapes them into one row per distinct date and one column per
' object, depth and parameter combination, then adds constant columns for limit values read from
' ParamObjectLimit. Two parallel tables are built with the same layout. The numeric one goes to
' the chart and the text one, which keeps operators such as "<", goes to the grid. One parameter
' dictionary is filled first and then bound to both queries, so the same placeholders serve the
' sample query and the limit query.
Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the form-level lColumns4Graf and both tables on every call. Each In list is built
    ''' by appending placeholders and trimming the final comma, so the method expects at least one
    ''' entry in strBHs and at least one checked parameter.
    ''' </summary>
    Private Sub ShowTabGraf_OP_1N()
        Dim lColumns4Limits As List(Of ObjDepPar)
        Dim iWhereObjects, iWhereParams As String
        Dim sqlParams As New Dictionary(Of String, Object)
        Dim sParName As String

        ' The chart produced here is view-only; grid and graph editing are also switched off at
        ' the end.
        bEditMode = False

        Dim sDateCriterium As String
        sDateCriterium = ""
        ' The returned criterion is spliced verbatim after the parameter list. An empty result
        ' means no date restriction, so the user is asked whether to continue over all dates, and
        ' answering No returns before any query runs.
        sDateCriterium = CheckDate("`vSampleValue_" & UserName & "`")
        If sDateCriterium = "" Then
            If MsgBox(LocRM.GetString("sMsg9_fBHinfo") & vbCrLf & LocRM.GetString("sMsg30_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = LocRM.GetString("Processing")

        ' Placeholder names come from the dictionary's current size, so numbering continues across
        ' objects and parameters without collisions. For example, two objects and three parameters
        ' give @p0 and @p1 for objects and @p2 to @p4 for parameters.
        iWhereObjects = "In ("
        For Each item In strBHs
            sParName = "@p" & sqlParams.Count
            iWhereObjects = iWhereObjects & sParName & ","
            sqlParams.Add(sParName, item)
        Next
        ' Drops the trailing comma and closes the list, turning "In (@p0,@p1," into "In
        ' (@p0,@p1)".
        iWhereObjects = Strings.Left(iWhereObjects, Len(iWhereObjects) - 1) & ")"

        iWhereParams = "In ("
        ' Every tab page is visited, not only the selected one, so checked parameters on all three
        ' material tabs end up in one list. SubItems(1) holds the parameter name that is matched
        ' against Parameter here and against Param_name in the limit query.
        For Each tab As TabPage In tcParameter.TabPages
            Select Case tab.Name
                Case "tpAir"
                    If lvParametr.CheckedItems.Count > 0 Then
                        For Each item As ListViewItem In lvParametr.CheckedItems
                            sParName = "@p" & sqlParams.Count
                            iWhereParams = iWhereParams & sParName & ","
                            sqlParams.Add(sParName, item.SubItems(1).Text)
                        Next
                    End If
                Case "tpSoil"
                    If lvParametr_soil.CheckedItems.Count > 0 Then
                        For Each item As ListViewItem In lvParametr_soil.CheckedItems
                            sParName = "@p" & sqlParams.Count
                            iWhereParams = iWhereParams & sParName & ","
                            sqlParams.Add(sParName, item.SubItems(1).Text)
                        Next
                    End If
                Case "tpWater"
                    If lvParametr_water.CheckedItems.Count > 0 Then
                        For Each item As ListViewItem In lvParametr_water.CheckedItems
                            sParName = "@p" & sqlParams.Count
                            iWhereParams = iWhereParams & sParName & ","
                            sqlParams.Add(sParName, item.SubItems(1).Text)
                        Next
                    End If
            End Select
        Next
        iWhereParams = Strings.Left(iWhereParams, Len(iWhereParams) - 1) & ")"
        ' @Area is added last, after all list placeholders. The whole dictionary is bound again to
        ' the limit query, which uses the same names.
        sqlParams.Add("@Area", strArea)

        Dim iDepth As String
        iDepth = ""
        ' Accepts a depth written with either a comma or a dot and always stores it with a dot,
        ' because it is concatenated into the SQL text as a numeric literal; "1,5" becomes "1.5".
        ' If no test passes, iDepth stays empty and every depth is queried.
        If Not IsNothing(cbDepth.SelectedItem) Then
            If IsNumeric(cbDepth.SelectedItem) Then
                iDepth = cbDepth.SelectedItem.ToString().Replace(",", ".")
            ElseIf IsNumeric(cbDepth.SelectedItem.ToString().Replace(",", ".")) Then
                iDepth = cbDepth.SelectedItem.ToString().Replace(",", ".")
            ElseIf IsNumeric(cbDepth.SelectedItem.ToString().Replace(".", ",")) Then
                iDepth = cbDepth.SelectedItem.ToString().Replace(",", ".")
            End If
        End If

        Dim iSQL As String
        ' Four query variants cover with or without a depth filter and full or day-only dates.
        ' DATE_FORMAT cuts the time, so samples from the same day collapse into one date after
        ' CDate and Distinct below.
        If iDepth = "" Then
            iSQL = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & UserName & "` WHERE Object " & iWhereObjects & " AND Area = @Area AND Parameter " & iWhereParams & " " & sDateCriterium & " ORDER BY Object, Depth, Parameter, myDate;"
            If chbShortDate.Checked Then
                iSQL = "SELECT Object, Depth, Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & UserName & "` WHERE Object " & iWhereObjects & " AND Area = @Area AND Parameter " & iWhereParams & " " & sDateCriterium & " ORDER BY Object, Depth, Parameter, myDate;"
            End If
        Else
            iSQL = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & UserName & "` WHERE Object " & iWhereObjects & " AND Depth = " & iDepth & " AND Area = @Area AND Parameter " & iWhereParams & " " & sDateCriterium & " ORDER BY Object, Depth, Parameter, myDate;"
            If chbShortDate.Checked Then
                iSQL = "SELECT Object, Depth, Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & UserName & "` WHERE Object " & iWhereObjects & " AND Depth = " & iDepth & " AND Area = @Area AND Parameter " & iWhereParams & " " & sDateCriterium & " ORDER BY Object, Depth, Parameter, myDate;"
            End If
        End If
        ' Every collected placeholder, including @Area, is bound by name. Fill opens the
        ' connection itself if it is closed and leaves it in its previous state.
        Dim vSampleValue_Adapter As New MySqlDataAdapter(iSQL, conn)
        For Each sqlParam In sqlParams
            vSampleValue_Adapter.SelectCommand.Parameters.AddWithValue(sqlParam.Key, sqlParam.Value)
        Next
        Dim vSampleValue_DATA As New DataTable
        vSampleValue_DATA.Clear()
        vSampleValue_Adapter.Fill(vSampleValue_DATA)
        ' No rows: the pane is reset to a blank state with one fresh Y and one Y2 axis, the grid
        ' is unbound and the status bar shows the no-data message.
        If vSampleValue_DATA.Rows.Count = 0 Then
            With zg1.GraphPane
                .Title.Text = ""
                .IsFontsScaled = False
                .XAxis.Title.Text = ""
                .CurveList.Clear()
                .YAxisList.Clear()
                .Y2AxisList.Clear()
                .YAxisList.Add(New YAxis())
                .Y2AxisList.Add(New Y2Axis())
                .GraphObjList.Clear()
                zg1.MasterPane.GraphObjList.Clear()
                zg1.Refresh()
            End With
            DataGridView1.DataSource = Nothing
            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg4_fBHinfo")
            StatusStrip1.Refresh()
        Else
            ' One entry is added per result row; duplicates are removed after the loop.
            lColumns4Graf = New List(Of ObjDepPar)
            Dim lDates As New List(Of Date)
            Dim lPIDParamName As New List(Of PIDParamName)

            Dim iTemp4ObjDepPar As ObjDepPar
            ' Column naming: without a depth filter and with a depth present, the name is
            ' Parameter plus the depth with separators replaced by underscores, so "pH" at "2.5"
            ' becomes "pH_2_5". Otherwise the name is just the parameter.
            For i As Integer = 0 To vSampleValue_DATA.Rows.Count - 1
                iTemp4ObjDepPar = Nothing

                iTemp4ObjDepPar.sObject = vSampleValue_DATA.Rows(i).Item("Object")
                If iDepth = "" Then
                    If Not IsDBNull(vSampleValue_DATA.Rows(i).Item("Depth")) Then
                        iTemp4ObjDepPar.dDepth = CDbl(vSampleValue_DATA.Rows(i).Item("Depth"))
                        Dim newDepth As String = vSampleValue_DATA.Rows(i).Item("Depth")
                        newDepth = newDepth.Replace(",", "_")
                        newDepth = newDepth.Replace(".", "_")
                        iTemp4ObjDepPar.sColName = vSampleValue_DATA.Rows(i).Item("Parameter") & "_" & newDepth
                    Else
                        ' -999 is written back into the source row as well as the entry, so the
                        ' Depth comparison in the pivot loop compares two numbers instead of a
                        ' null.
                        vSampleValue_DATA.Rows(i).Item("Depth") = -999
                        iTemp4ObjDepPar.dDepth = -999
                        iTemp4ObjDepPar.sColName = vSampleValue_DATA.Rows(i).Item("Parameter")
                    End If
                Else
                    vSampleValue_DATA.Rows(i).Item("Depth") = -999
                    iTemp4ObjDepPar.dDepth = -999
                    iTemp4ObjDepPar.sColName = vSampleValue_DATA.Rows(i).Item("Parameter")
                End If
                iTemp4ObjDepPar.sParameter = vSampleValue_DATA.Rows(i).Item("Parameter")
                ' Quotes are doubled for DataTable filter syntax. Only the first match is used,
                ' for PID and unit, so every returned parameter must exist in dtParametry.
                Dim drParamRows() As DataRow = dtParametry.Select("Param_name = '" & CStr(vSampleValue_DATA.Rows(i).Item("Parameter")).Replace("'", "''") & "'")
                iTemp4ObjDepPar.iPID = drParamRows(0).Item("PID")
                Dim oPIDParamName As PIDParamName
                oPIDParamName = Nothing
                oPIDParamName.iPID = drParamRows(0).Item("PID")
                oPIDParamName.sParamName = vSampleValue_DATA.Rows(i).Item("Parameter")
                lPIDParamName.Add(oPIDParamName)
                Dim iMaterial As String
                iMaterial = vSampleValue_DATA.Rows(i).Item("Material")
                ' The unit column is picked by material: "Soil" reads Unit_soil. A null unit
                ' becomes an empty string.
                If IsDBNull(drParamRows(0).Item("Unit_" & iMaterial.ToLower())) Then
                    iTemp4ObjDepPar.sUnit = ""
                Else
                    iTemp4ObjDepPar.sUnit = drParamRows(0).Item("Unit_" & iMaterial.ToLower())
                End If
                ' Material is stored lower-case; the limit merge below switches on "air", "soil"
                ' and "water" in this form.
                iTemp4ObjDepPar.sMaterial = iMaterial.ToLower()

                lColumns4Graf.Add(iTemp4ObjDepPar)
                lDates.Add(CDate(vSampleValue_DATA.Rows(i).Item("myDate")))
            Next

            ' ObjDepPar is a structure (fields are set on a Nothing value), so Distinct compares
            ' all fields and keeps one entry per distinct combination. Entries that differ only in
            ' unit or material stay separate.
            lColumns4Graf = lColumns4Graf.Distinct.ToList
            lDates = lDates.Distinct.ToList
            ' Year, then date, then time of day gives plain chronological order.
            lDates = lDates.OrderBy(Function(x) x.Year).ThenBy(Function(x) x.Date).ThenBy(Function(x) x.TimeOfDay).ToList()

            ' Both tables share the layout Object, myDate, one column per graph entry in
            ' lColumns4Graf order, then myComment. vNewData holds doubles for plotting and
            ' vNewData_Text holds strings for display.
            Dim vNewData As New DataTable
            vNewData.Clear()
            Dim vNewData_Text As New DataTable
            vNewData_Text.Clear()
            Dim myColumn As DataColumn
            myColumn = New DataColumn()
            myColumn.ColumnName = "Object"
            myColumn.DataType = Type.GetType("System.String")
            vNewData.Columns.Add(myColumn)
            myColumn = New DataColumn()
            myColumn.ColumnName = "myDate"
            myColumn.DataType = Type.GetType("System.DateTime")
            vNewData.Columns.Add(myColumn)

            myColumn = New DataColumn()
            myColumn.ColumnName = "Object"
            myColumn.DataType = Type.GetType("System.String")
            vNewData_Text.Columns.Add(myColumn)
            myColumn = New DataColumn()
            myColumn.ColumnName = "myDate"
            myColumn.DataType = Type.GetType("System.DateTime")
            vNewData_Text.Columns.Add(myColumn)

            For i As Integer = 0 To lColumns4Graf.Count - 1
                myColumn = New DataColumn()
                myColumn.ColumnName = lColumns4Graf(i).sColName
                myColumn.DataType = Type.GetType("System.Double")
                vNewData.Columns.Add(myColumn)

                myColumn = New DataColumn()
                myColumn.ColumnName = lColumns4Graf(i).sColName
                myColumn.DataType = Type.GetType("System.String")
                vNewData_Text.Columns.Add(myColumn)
            Next

            myColumn = New DataColumn()
            myColumn.ColumnName = "myComment"
            myColumn.DataType = Type.GetType("System.String")
            vNewData.Columns.Add(myColumn)
            myColumn = New DataColumn()
            myColumn.ColumnName = "myComment"
            myColumn.DataType = Type.GetType("System.String")
            vNewData_Text.Columns.Add(myColumn)

            ' For each date, the source rows with exactly that timestamp are pulled using a # date
            ' literal in the filter. The Object column of every built row always carries
            ' strBHs(0).
            For i As Integer = 0 To lDates.Count - 1
                Dim iRows() As DataRow
                iRows = vSampleValue_DATA.Select("myDate = #" & lDates(i).ToString("yyyy-MM-dd HH:mm:ss") & "#")
                Dim newRow As DataRow = vNewData.NewRow()
                newRow.Item("myDate") = lDates(i)
                newRow.Item("Object") = strBHs(0)

                Dim newRow_Text As DataRow = vNewData_Text.NewRow()
                newRow_Text.Item("myDate") = lDates(i)
                newRow_Text.Item("Object") = strBHs(0)

                For j As Integer = 0 To iRows.Count - 1
                    For k As Integer = 0 To lColumns4Graf.Count - 1
                        ' A source row fills a column only when object, depth (including the -999
                        ' sentinel) and parameter all match that column's entry.
                        If iRows(j).Item("Object") = lColumns4Graf(k).sObject AndAlso iRows(j).Item("Depth") = lColumns4Graf(k).dDepth AndAlso iRows(j).Item("Parameter") = lColumns4Graf(k).sParameter Then
                            If iRows(j).Item("Operator") = "=" Then
                                newRow.Item(lColumns4Graf(k).sColName) = iRows(j).Item("ValPar")
                                newRow_Text.Item(lColumns4Graf(k).sColName) = iRows(j).Item("ValPar")
                            ElseIf iRows(j).Item("Operator") = ">" Then
                                ' For values reported above a limit, cbLimitValues decides what is
                                ' plotted. Index 0 doubles the value, index 1 keeps it, and index
                                ' 2 leaves the cell null so no point is drawn. Any other index
                                ' leaves the cell unset.
                                Select Case cbLimitValues.SelectedIndex
                                    Case 0
                                        newRow.Item(lColumns4Graf(k).sColName) = iRows(j).Item("ValPar") * 2
                                    Case 1
                                        newRow.Item(lColumns4Graf(k).sColName) = iRows(j).Item("ValPar")
                                    Case 2
                                        newRow.Item(lColumns4Graf(k).sColName) = DBNull.Value
                                End Select
                                ' The text table always shows the operator and the raw value, for
                                ' example ">10", whatever the plotted number is.
                                newRow_Text.Item(lColumns4Graf(k).sColName) = iRows(j).Item("Operator") & iRows(j).Item("ValPar")
                            Else
                                ' Any operator other than "=" or ">" is handled here. Index 0
                                ' halves the value, so "<0.5" plots as 0.25 while the grid still
                                ' shows "<0.5".
                                Select Case cbLimitValues.SelectedIndex
                                    Case 0
                                        newRow.Item(lColumns4Graf(k).sColName) = iRows(j).Item("ValPar") / 2
                                    Case 1
                                        newRow.Item(lColumns4Graf(k).sColName) = iRows(j).Item("ValPar")
                                    Case 2
                                        newRow.Item(lColumns4Graf(k).sColName) = DBNull.Value
                                End Select
                                newRow_Text.Item(lColumns4Graf(k).sColName) = iRows(j).Item("Operator") & iRows(j).Item("ValPar")
                            End If
                        End If
                    Next
                    ' Only the first source row for a date supplies the comment; comments on later
                    ' rows at the same timestamp are not shown.
                    If j = 0 Then
                        If Not IsDBNull(iRows(j).Item("myComment")) Then
                            newRow.Item("myComment") = iRows(j).Item("myComment")
                            newRow_Text.Item("myComment") = iRows(j).Item("myComment")
                        End If
                    End If
                Next
                vNewData.Rows.Add(newRow)
                vNewData_Text.Rows.Add(newRow_Text)
            Next

            'Updates/Initializes zedGraph1
            If chbAxfuse.Checked = False Then CreateAxesNumTab(lPIDParamName.Distinct.ToList)

            'Adds limit values to the vNewData and updates lColumns4Graf
            iSQL = "SELECT LID, PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max FROM ParamObjectLimit WHERE Short_name " & iWhereObjects & " AND Param_name " & iWhereParams & " AND Area = @Area;"
            ' The limit query reuses the same placeholder dictionary, so Short_name is filtered by
            ' the same objects and Param_name by the same parameters.
            vSampleValue_Adapter = New MySqlDataAdapter(iSQL, conn)
            For Each sqlParam In sqlParams
                vSampleValue_Adapter.SelectCommand.Parameters.AddWithValue(sqlParam.Key, sqlParam.Value)
            Next
            vSampleValue_DATA = New DataTable
            vSampleValue_DATA.Clear()
            vSampleValue_Adapter.Fill(vSampleValue_DATA)

            ' Limit entries are collected separately and appended to lColumns4Graf only after the
            ' merge step, so the loops below see just the sample columns.
            lColumns4Limits = New List(Of ObjDepPar)
            If vSampleValue_DATA.Rows.Count > 0 Then
                Dim iTempObjDepPar As ObjDepPar
                iTempObjDepPar = Nothing
                For i As Integer = 0 To lColumns4Graf.Count - 1
                    Dim iRows() As DataRow
                    ' Positive depths filter limits by depth, written with the invariant culture
                    ' so the filter gets a dot decimal. Columns with the -999 sentinel match a
                    ' limit at any depth. Only the first matching limit row is used.
                    If lColumns4Graf(i).dDepth > 0 Then
                        iRows = vSampleValue_DATA.Select("Short_name = '" & lColumns4Graf(i).sObject & "' AND Param_name = '" & lColumns4Graf(i).sParameter.Replace("'", "''") & "' AND Depth = " & lColumns4Graf(i).dDepth.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    Else
                        iRows = vSampleValue_DATA.Select("Short_name = '" & lColumns4Graf(i).sObject & "' AND Param_name = '" & lColumns4Graf(i).sParameter.Replace("'", "''") & "'")
                    End If
                    If iRows.Count > 0 Then
                        If Not IsDBNull(iRows(0).Item("Min")) Then
                            ' Min entry names are built from the limit type and the lower-case
                            ' localized "Min". With type "A" and column "pH_2_5", the column
                            ' becomes "A_min_pH_2_5" (localized). The structure is reused across
                            ' iterations; Add stores a copy, so later assignments don't change
                            ' stored entries.
                            iTempObjDepPar.sObject = lColumns4Graf(i).sObject & "_" & iRows(0).Item("Limit_type") & "_" & LocRM.GetString("Min").ToLower
                            iTempObjDepPar.dDepth = lColumns4Graf(i).dDepth
                            iTempObjDepPar.sParameter = lColumns4Graf(i).sParameter
                            iTempObjDepPar.iPID = lColumns4Graf(i).iPID
                            iTempObjDepPar.sUnit = lColumns4Graf(i).sUnit
                            iTempObjDepPar.sMaterial = lColumns4Graf(i).sMaterial
                            iTempObjDepPar.sColName = iRows(0).Item("Limit_type") & "_" & LocRM.GetString("Min").ToLower & "_" & lColumns4Graf(i).sColName
                            iTempObjDepPar.dMyValue = iRows(0).Item("Min")
                            iTempObjDepPar.sMyType = iRows(0).Item("Limit_type")
                            iTempObjDepPar.sDescription = LocRM.GetString("Min")
                            lColumns4Limits.Add(iTempObjDepPar)
                        End If
                        ' Max is handled the same way as Min, so one limit row can add zero, one
                        ' or two entries.
                        If Not IsDBNull(iRows(0).Item("Max")) Then
                            iTempObjDepPar.sObject = lColumns4Graf(i).sObject & "_" & iRows(0).Item("Limit_type") & "_" & LocRM.GetString("Max").ToLower
                            iTempObjDepPar.dDepth = lColumns4Graf(i).dDepth
                            iTempObjDepPar.sParameter = lColumns4Graf(i).sParameter
                            iTempObjDepPar.iPID = lColumns4Graf(i).iPID
                            iTempObjDepPar.sUnit = lColumns4Graf(i).sUnit
                            iTempObjDepPar.sMaterial = lColumns4Graf(i).sMaterial
                            iTempObjDepPar.sColName = iRows(0).Item("Limit_type") & "_" & LocRM.GetString("Max").ToLower & "_" & lColumns4Graf(i).sColName
                            iTempObjDepPar.dMyValue = iRows(0).Item("Max")
                            iTempObjDepPar.sMyType = iRows(0).Item("Limit_type")
                            iTempObjDepPar.sDescription = LocRM.GetString("Max")
                            lColumns4Limits.Add(iTempObjDepPar)
                        End If
                    End If
                Next
                Dim myDoubleLimits As List(Of ObjDepPar)
                ' Keeps limit entries whose PID occurs among the sample columns; any match
                ' switches to the merging path.
                myDoubleLimits = lColumns4Limits.Where(Function(a) lColumns4Graf.Any(Function(b) b.iPID = a.iPID)).Distinct.ToList
                If myDoubleLimits.Count > 0 Then
                    ' Sorting by parameter, then material, type, Min or Max and value places
                    ' identical limits for the same parameter next to each other, which the
                    ' adjacent-pair scan below relies on.
                    Dim mtmpList As List(Of ObjDepPar) = lColumns4Limits.OrderBy(Function(a) a.sParameter). _
                        ThenByDescending(Function(b) b.sMaterial).ThenByDescending(Function(c) c.sMyType). _
                        ThenByDescending(Function(d) d.sDescription).ThenByDescending(Function(e) e.dMyValue). _
                        ToList
                    Dim mystructAddColName As New List(Of ObjDepPar)
                    Dim mysAddColName As New ObjDepPar
                    'Kontrola listu
                    mysAddColName.sObject = mtmpList(0).sObject
                    mysAddColName.dDepth = mtmpList(0).dDepth
                    mysAddColName.sParameter = mtmpList(0).sParameter
                    mysAddColName.iPID = mtmpList(0).iPID
                    mysAddColName.sUnit = mtmpList(0).sUnit
                    mysAddColName.sMaterial = mtmpList(0).sMaterial
                    mysAddColName.sColName = mtmpList(0).sColName
                    mysAddColName.dMyValue = mtmpList(0).dMyValue
                    mysAddColName.sMyType = mtmpList(0).sMyType
                    mysAddColName.sDescription = mtmpList(0).sDescription
                    mystructAddColName.Add(mysAddColName)

                    For i As Integer = 1 To mtmpList.Count - 1
                        ' When two neighbours match on parameter, material, value, type and
                        ' description, both lines would be drawn at the same height. The last kept
                        ' entry is replaced by a copy with a generic name without object or depth,
                        ' and the current entry is dropped.
                        If mtmpList(i - 1).sParameter = mtmpList(i).sParameter And mtmpList(i - 1).sMaterial = mtmpList(i).sMaterial And mtmpList(i - 1).dMyValue = mtmpList(i).dMyValue And mtmpList(i - 1).sMyType = mtmpList(i).sMyType And mtmpList(i - 1).sDescription = mtmpList(i).sDescription Then
                            Dim mysNullAddColName As New ObjDepPar
                            mysNullAddColName.sObject = mystructAddColName(mystructAddColName.Count - 1).sObject
                            mysNullAddColName.dDepth = mystructAddColName(mystructAddColName.Count - 1).dDepth
                            mysNullAddColName.sParameter = mystructAddColName(mystructAddColName.Count - 1).sParameter
                            mysNullAddColName.iPID = mystructAddColName(mystructAddColName.Count - 1).iPID
                            mysNullAddColName.sUnit = mystructAddColName(mystructAddColName.Count - 1).sUnit
                            mysNullAddColName.sMaterial = mystructAddColName(mystructAddColName.Count - 1).sMaterial
                            mysNullAddColName.dMyValue = mystructAddColName(mystructAddColName.Count - 1).dMyValue
                            mysNullAddColName.sMyType = mystructAddColName(mystructAddColName.Count - 1).sMyType
                            mysNullAddColName.sDescription = mystructAddColName(mystructAddColName.Count - 1).sDescription
                            ' The generic name is type, Max or Min, parameter and localized
                            ' material. Two soil columns of "pH" sharing max limit 10 of type "A"
                            ' collapse into one column named like "A_max_pH_soil". Matching "air",
                            ' "soil" and "water" works because sMaterial was lower-cased earlier.
                            Select Case mystructAddColName(mystructAddColName.Count - 1).sMaterial
                                Case "air"
                                    If mystructAddColName(mystructAddColName.Count - 1).sDescription = LocRM.GetString("Max") Then
                                        mysNullAddColName.sColName = mystructAddColName(mystructAddColName.Count - 1).sMyType & "_" & LocRM.GetString("Max").ToLower & "_" & mystructAddColName(mystructAddColName.Count - 1).sParameter & "_" & LocRM.GetString("Air").ToLower
                                    Else
                                        mysNullAddColName.sColName = mystructAddColName(mystructAddColName.Count - 1).sMyType & "_" & LocRM.GetString("Min").ToLower & "_" & mystructAddColName(mystructAddColName.Count - 1).sParameter & "_" & LocRM.GetString("Air").ToLower
                                    End If
                                Case "soil"
                                    If mystructAddColName(mystructAddColName.Count - 1).sDescription = LocRM.GetString("Max") Then
                                        mysNullAddColName.sColName = mystructAddColName(mystructAddColName.Count - 1).sMyType & "_" & LocRM.GetString("Max").ToLower & "_" & mystructAddColName(mystructAddColName.Count - 1).sParameter & "_" & LocRM.GetString("Soil").ToLower
                                    Else
                                        mysNullAddColName.sColName = mystructAddColName(mystructAddColName.Count - 1).sMyType & "_" & LocRM.GetString("Min").ToLower & "_" & mystructAddColName(mystructAddColName.Count - 1).sParameter & "_" & LocRM.GetString("Soil").ToLower
                                    End If
                                Case "water"
                                    If mystructAddColName(mystructAddColName.Count - 1).sDescription = LocRM.GetString("Max") Then
                                        mysNullAddColName.sColName = mystructAddColName(mystructAddColName.Count - 1).sMyType & "_" & LocRM.GetString("Max").ToLower & "_" & mystructAddColName(mystructAddColName.Count - 1).sParameter & "_" & LocRM.GetString("Water").ToLower
                                    Else
                                        mysNullAddColName.sColName = mystructAddColName(mystructAddColName.Count - 1).sMyType & "_" & LocRM.GetString("Min").ToLower & "_" & mystructAddColName(mystructAddColName.Count - 1).sParameter & "_" & LocRM.GetString("Water").ToLower
                                    End If
                            End Select
                            mystructAddColName(mystructAddColName.Count - 1) = mysNullAddColName
                        Else
                            ' A limit different from its predecessor is kept with its own object
                            ' and depth specific column name.
                            Dim mysAddColName2 As New ObjDepPar
                            mysAddColName2.sObject = mtmpList(i).sObject
                            mysAddColName2.dDepth = mtmpList(i).dDepth
                            mysAddColName2.sParameter = mtmpList(i).sParameter
                            mysAddColName2.iPID = mtmpList(i).iPID
                            mysAddColName2.sUnit = mtmpList(i).sUnit
                            mysAddColName2.sMaterial = mtmpList(i).sMaterial
                            mysAddColName2.sColName = mtmpList(i).sColName
                            mysAddColName2.dMyValue = mtmpList(i).dMyValue
                            mysAddColName2.sMyType = mtmpList(i).sMyType
                            mysAddColName2.sDescription = mtmpList(i).sDescription
                            mystructAddColName.Add(mysAddColName2)
                        End If

                    Next


                    ' Each kept limit becomes a graph entry and a constant column. The value is
                    ' passed as an expression string, so 10 becomes expression "10" and every row
                    ' reads it.
                    For i As Integer = 0 To mystructAddColName.Count - 1
                        lColumns4Graf.Add(mystructAddColName(i))
                        Try
                            vNewData.Columns.Add(mystructAddColName(i).sColName, Type.GetType("System.Double"), mystructAddColName(i).dMyValue)
                        Catch ex As Exception
                            Dim iColN As New DataColumn
                            iColN.ColumnName = mystructAddColName(i).sColName
                            iColN.DataType = Type.GetType("System.Double")
                            vNewData.Columns.Add(iColN)
                            For j As Integer = 0 To vNewData.Rows.Count - 1
                                vNewData.Rows(j).Item(mystructAddColName(i).sColName) = mystructAddColName(i).dMyValue
                            Next
                        End Try
                        ' Moves the new column one place left so myComment stays the last column
                        ' after every addition.
                        vNewData.Columns(vNewData.Columns.Count - 1).SetOrdinal(vNewData.Columns.Count - 2)
                    Next
                Else
                    ' Same column creation as above, applied to the unmerged limit entries.
                    For i As Integer = 0 To lColumns4Limits.Count - 1
                        lColumns4Graf.Add(lColumns4Limits(i))
                        Try
                            vNewData.Columns.Add(lColumns4Limits(i).sColName, Type.GetType("System.Double"), lColumns4Limits(i).dMyValue)
                        Catch ex As Exception
                            Dim iColN As New DataColumn
                            iColN.ColumnName = lColumns4Limits(i).sColName
                            iColN.DataType = Type.GetType("System.Double")
                            vNewData.Columns.Add(iColN)
                            For j As Integer = 0 To vNewData.Rows.Count - 1
                                vNewData.Rows(j).Item(lColumns4Limits(i).sColName) = lColumns4Limits(i).dMyValue
                            Next
                        End Try
                        vNewData.Columns(vNewData.Columns.Count - 1).SetOrdinal(vNewData.Columns.Count - 2)
                    Next
                End If
            End If

            ' Only the numeric table is charted; the limit columns added above exist in vNewData
            ' only, not in the text table.
            CreateGraphPar(zg1, vNewData, True)
            SetSize(zg1)

            ' A failure while clearing the grid only resets the status text and cursor; binding
            ' the new table still follows.
            Try
                DataGridView1.DataSource = Nothing
                DataGridView1.Columns.Clear()
                DataGridView1.Rows.Clear()
            Catch ex As Exception
                ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
                Cursor.Current = Cursors.Default
            End Try

            DataGridView1.DataSource = vNewData_Text
            ' Sorting is turned off on every column. The three fixed columns get localized
            ' headers, and myDate gets a full timestamp format.
            For Each column As DataGridViewColumn In DataGridView1.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                If column.Name = "myDate" Then
                    column.DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
                    column.HeaderText = LocRM.GetString("myDate")
                End If
                If column.Name = "myComment" Then
                    column.HeaderText = LocRM.GetString("myComment")
                End If
                If column.Name = "Object" Then
                    column.HeaderText = LocRM.GetString("myObject")
                End If
            Next

            ' Grid and graph are left read-only: grid editing, point selection and vertical point
            ' editing are all turned off.
            DataGridView1.ReadOnly = True
            GenerateNumOfRows(DataGridView1)
            bEditSave = False
            zg1.IsEnableSelection = False
            zg1.IsEnableVEdit = False

            ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
