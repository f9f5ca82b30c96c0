' Builds a pivoted table of sample values for the selected objects: one row per distinct sample
' date and one column per object/depth/parameter combination. The SQL text gets numbered
' placeholders @p0, @p1 and so on for objects and checked parameters, and their values are bound
' afterwards in the same order, plus @Area. Two tables are filled side by side: a numeric one in
' which limit values are adjusted by the cbLimitValues choice, and a string one that keeps the
' operator prefix. Only the string table is returned. The function relies on strBHs, strArea,
' dtParametry and CheckDate being ready before it is called.
Imports MySql.Data.MySqlClient
Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    Private Function CreateTab_OP_1N() As DataTable
        ' Clears the edit flag before the grid data is rebuilt.
        bEditMode = False

        Dim strWhere As String = ""
        ' CheckDate supplies the date condition that goes after the Parameter clause. An empty
        ' result means no date limit, so the user must confirm a query over all dates. Answering
        ' No returns Nothing before the cursor, status label or grid are touched.
        strWhere = CheckDate("`vSampleValue_" & PublicSubsFcsVars.UserName & "`")
        If strWhere = "" Then
            If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg9_fBHinfo") & vbNewLine & PublicSubsFcsVars.LocRM.GetString("sMsg30_fBHinfo"), vbYesNo, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo")) = vbNo Then Exit Function
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing")

        '--------------------------------------------------------------------------------------------

        'Values passed to the query as parameters
        Dim lSqlValues As New List(Of String)

        'Quote for Objects
        Dim strSQLinObj As String = "In ("
        ' Each object gets a placeholder numbered by the current list count, so the placeholder
        ' number and the value's list index stay in step. For example, two objects give "In
        ' (@p0,@p1)" and fill list positions 0 and 1.
        For Each bh As String In strBHs
            strSQLinObj &= "@p" & lSqlValues.Count & ","
            lSqlValues.Add(bh)
        Next
        ' Removes the trailing comma and closes the list.
        strSQLinObj = Strings.Left(strSQLinObj, Len(strSQLinObj) - 1) & ")"

        'Quote for parameters
        Dim strSQLinParam As String = "In ("
        Dim lvPrw As ListViewItem

        ' All three parameter tabs are scanned, not only the visible one. Each tab name maps to
        ' its own list view, and the second subitem holds the parameter name. Numbering continues
        ' after the objects: two objects and three checked parameters give @p2 to @p4.
        For Each tp As TabPage In tcParameter.TabPages
            Select Case tp.Name
                Case "tpAir"
                    If lvParametr.CheckedItems.Count > 0 Then
                        For Each lvPrw In lvParametr.CheckedItems
                            strSQLinParam &= "@p" & lSqlValues.Count & ","
                            lSqlValues.Add(lvPrw.SubItems(1).Text)
                        Next
                    End If
                Case "tpSoil"
                    If lvParametr_soil.CheckedItems.Count > 0 Then
                        For Each lvPrw In lvParametr_soil.CheckedItems
                            strSQLinParam &= "@p" & lSqlValues.Count & ","
                            lSqlValues.Add(lvPrw.SubItems(1).Text)
                        Next
                    End If
                Case "tpWater"
                    If lvParametr_water.CheckedItems.Count > 0 Then
                        For Each lvPrw In lvParametr_water.CheckedItems
                            strSQLinParam &= "@p" & lSqlValues.Count & ","
                            lSqlValues.Add(lvPrw.SubItems(1).Text)
                        Next
                    End If
            End Select
        Next
        ' Trims the trailing comma, as for the object list.
        strSQLinParam = Strings.Left(strSQLinParam, Len(strSQLinParam) - 1) & ")"

        'SQL--------------------------------------------------------------------------------------
        Dim strDepth As String = ""
        Dim strSQL As String
        ' A depth is accepted if it is numeric as shown, with commas as dots, or with dots as
        ' commas. It is always stored with dots because it is pasted into the SQL text as a
        ' numeric literal, so "2,5" becomes 2.5. A non-numeric item leaves strDepth empty and
        ' applies no depth filter.
        If Not IsNothing(cbDepth.SelectedItem) Then
            If IsNumeric(cbDepth.SelectedItem) Then
                strDepth = cbDepth.SelectedItem.ToString.Replace(",", ".")
            ElseIf IsNumeric(cbDepth.SelectedItem.ToString.Replace(",", ".")) Then
                strDepth = cbDepth.SelectedItem.ToString.Replace(",", ".")
            ElseIf IsNumeric(cbDepth.SelectedItem.ToString.Replace(".", ",")) Then
                strDepth = cbDepth.SelectedItem.ToString.Replace(",", ".")
            End If
        End If

        ' There are four variants: with or without the depth condition, and with myDate as a full
        ' datetime or, when chbShortDate is checked, formatted by DATE_FORMAT as a date-only
        ' string.
        If strDepth = "" Then
            strSQL = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` WHERE Object " & strSQLinObj & " AND Area = @Area AND Parameter " & strSQLinParam & " " & strWhere & " ORDER BY Object, Depth, Parameter, myDate;"
            If chbShortDate.Checked Then strSQL = "SELECT Object, Depth, Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` WHERE Object " & strSQLinObj & " AND Area = @Area AND Parameter " & strSQLinParam & " " & strWhere & " ORDER BY Object, Depth, Parameter, myDate;"
        Else
            strSQL = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` WHERE Object " & strSQLinObj & " AND Depth = " & strDepth & " AND Area = @Area AND Parameter " & strSQLinParam & " " & strWhere & " ORDER BY Object, Depth, Parameter, myDate;"
            If chbShortDate.Checked Then strSQL = "SELECT Object, Depth, Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate, Operator, ValPar, Material, myComment FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` WHERE Object " & strSQLinObj & " AND Depth = " & strDepth & " AND Area = @Area AND Parameter " & strSQLinParam & " " & strWhere & " ORDER BY Object, Depth, Parameter, myDate;"
        End If

        ' Placeholders are bound by index, so lSqlValues must keep the order in which the names
        ' were written into the SQL.
        Dim myAdapter = New MySqlDataAdapter(strSQL, PublicSubsFcsVars.conn)
        For p = 0 To lSqlValues.Count - 1
            myAdapter.SelectCommand.Parameters.AddWithValue("@p" & p, lSqlValues(p))
        Next
        myAdapter.SelectCommand.Parameters.AddWithValue("@Area", strArea)
        Dim SourceTable = New DataTable
        SourceTable.Clear()
        myAdapter.Fill(SourceTable)

        ' With no rows, the grid is cleared, the not-found message is shown and Nothing is
        ' returned.
        If SourceTable.Rows.Count = 0 Then
            DataGridView1.DataSource = Nothing
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sMsg4_fBHinfo")
            Me.StatusStrip1.Refresh()
            Return Nothing
        End If

        'Create dictionary object--------------------------
        Dim lObjDepPar As New List(Of ObjDepPar)
        Dim lDates As New List(Of DateTime) 'List of dates

        'For parametry to get units------------------------
        Dim lParam As New List(Of PIDParamName)

        ' Each source row becomes an ObjDepPar key. With no depth filter and a real depth, the
        ' column name is the parameter plus the depth with separators turned into underscores, so
        ' "Pb" at 2.5 gives "Pb_2_5".
        For i = 0 To SourceTable.Rows.Count - 1
            Dim ODP As New ObjDepPar
            ODP.sObject = SourceTable.Rows(i).Item("Object")
            If strDepth = "" Then
                If Not IsDBNull(SourceTable.Rows(i).Item("Depth")) Then
                    ODP.dDepth = SourceTable.Rows(i).Item("Depth")
                    'Replace "," and "." in Depth
                    Dim strHelper As String = SourceTable.Rows(i).Item("Depth")
                    strHelper = strHelper.Replace(",", "_")
                    strHelper = strHelper.Replace(".", "_")
                    ODP.sColName = SourceTable.Rows(i).Item("Parameter") & "_" & strHelper
                Else
                    ' The -999 marker is written into the source row as well as the key, so the
                    ' Depth comparison in the matching loop below still finds equal values for
                    ' rows whose depth was null.
                    SourceTable.Rows(i).Item("Depth") = -999
                    ODP.dDepth = -999
                    ODP.sColName = SourceTable.Rows(i).Item("Parameter")
                End If
            Else
                ' With a depth filter all rows share one depth, so the depth is left out of the
                ' column name and -999 is used as the common marker.
                SourceTable.Rows(i).Item("Depth") = -999
                ODP.dDepth = -999
                ODP.sColName = SourceTable.Rows(i).Item("Parameter")
            End If

            ODP.sParameter = SourceTable.Rows(i).Item("Parameter")

            'Parametry scan for Unit----------------------------
            Dim rPar() As DataRow = dtParametry.Select("Param_name = '" & SourceTable.Rows(i).Item("Parameter").ToString.Replace("'", "''") & "'")
            ODP.iPID = rPar(0).Item("PID")
            Dim PIDPA As New PIDParamName
            PIDPA.iPID = rPar(0).Item("PID") : PIDPA.sParamName = SourceTable.Rows(i).Item("Parameter")
            lParam.Add(PIDPA)

            Dim strMaterial As String
            strMaterial = SourceTable.Rows(i).Item("Material")
            ' The unit column is chosen by the lower-cased material, so material "Soil" reads
            ' "Unit_soil". A null unit becomes an empty string.
            If IsDBNull(rPar(0).Item("Unit_" & strMaterial.ToLower)) Then
                ODP.sUnit = ""
            Else
                ODP.sUnit = rPar(0).Item("Unit_" & strMaterial.ToLower)
            End If
            'End Parametry --------------------------------------
            ODP.sMaterial = strMaterial.ToLower

            lObjDepPar.Add(ODP)
            lDates.Add(SourceTable.Rows(i).Item("myDate"))
        Next

        'List of unique values
        lObjDepPar = lObjDepPar.Distinct.ToList
        ' Duplicate dates are removed, then the rest are sorted by year, date and time of day,
        ' which gives chronological order.
        lDates = lDates.Distinct.ToList
        lDates = lDates.OrderBy(Function(x) x.Year).ThenBy(Function(x) x.Date).ThenBy(Function(x) x.TimeOfDay).ToList

        'BuldDataTable 
        Dim DestTable1 As New DataTable
        DestTable1.Clear()

        Dim DestTable2 As New DataTable ' Edit mode table
        DestTable2.Clear()

        ' Both tables start with Object and myDate and end with myComment. The value columns are
        ' Double in the report table and String in the edit table, so text such as "<0.5" fits.
        Dim DestColumn As DataColumn
        DestColumn = New DataColumn
        DestColumn.ColumnName = "Object"
        DestColumn.DataType = System.Type.GetType("System.String")
        DestTable1.Columns.Add(DestColumn)
        DestColumn = New DataColumn
        DestColumn.ColumnName = "myDate"
        DestColumn.DataType = System.Type.GetType("System.DateTime")
        DestTable1.Columns.Add(DestColumn)

        DestColumn = New DataColumn
        DestColumn.ColumnName = "Object"
        DestColumn.DataType = System.Type.GetType("System.String")
        DestTable2.Columns.Add(DestColumn)
        DestColumn = New DataColumn
        DestColumn.ColumnName = "myDate"
        DestColumn.DataType = System.Type.GetType("System.DateTime")
        DestTable2.Columns.Add(DestColumn)

        For i = 0 To lObjDepPar.Count - 1
            'DestTable
            DestColumn = New DataColumn
            DestColumn.ColumnName = lObjDepPar(i).sColName
            DestColumn.DataType = System.Type.GetType("System.Double")
            DestTable1.Columns.Add(DestColumn)

            'Edit mode table
            DestColumn = New DataColumn
            DestColumn.ColumnName = lObjDepPar(i).sColName
            DestColumn.DataType = System.Type.GetType("System.String")
            DestTable2.Columns.Add(DestColumn)
        Next

        'Add comment column for cell 
        DestColumn = New DataColumn
        DestColumn.ColumnName = "myComment"
        DestColumn.DataType = System.Type.GetType("System.String")
        DestTable1.Columns.Add(DestColumn)

        DestColumn = New DataColumn
        DestColumn.ColumnName = "myComment"
        DestColumn.DataType = System.Type.GetType("System.String")
        DestTable2.Columns.Add(DestColumn)

        For d = 0 To lDates.Count - 1
            ' Picks all source rows for this date with a DataTable date literal in an
            ' invariant-style format.
            Dim DestRowDat() As DataRow = SourceTable.Select("myDate = #" & lDates(d).ToString("yyyy-MM-dd HH:mm:ss") & "#")
            Dim DestRow1 As DataRow
            DestRow1 = DestTable1.NewRow
            DestRow1("myDate") = lDates(d)
            ' Each output row is labelled with the first selected object only.
            DestRow1("Object") = strBHs(0)

            Dim DestRow2 As DataRow
            DestRow2 = DestTable2.NewRow
            DestRow2("myDate") = lDates(d)
            DestRow2("Object") = strBHs(0)

            'Loop between elements in myDate group ------------------------------
            For s = 0 To DestRowDat.Count - 1
                'Loop for combinations of object, depth, parameter
                For i = 0 To lObjDepPar.Count - 1
                    ' A source row fills a column only when its object, depth and parameter all
                    ' match that column's key. This is a nested scan over the date group and all
                    ' keys.
                    If DestRowDat(s)("Object") = lObjDepPar(i).sObject AndAlso DestRowDat(s)("Depth") = lObjDepPar(i).dDepth AndAlso DestRowDat(s)("Parameter") = lObjDepPar(i).sParameter Then

                        ' For "=", the plain value goes into both tables.
                        If DestRowDat(s)("Operator") = "=" Then
                            'Report table ------------------------------------     
                            DestRow1(lObjDepPar(i).sColName) = DestRowDat(s)("ValPar")  'Value Acutal
                            'Edit mode table-----------------------------------
                            DestRow2(lObjDepPar(i).sColName) = DestRowDat(s)("ValPar")  'Value Acutal

                        ElseIf DestRowDat(s)("Operator") = ">" Then
                            'Report table ------------------------------------
                            Select Case cbLimitValues.SelectedIndex
                                ' For ">", cbLimitValues index 0 doubles the value, 1 keeps it and
                                ' 2 leaves the cell empty, so ">10" gives 20, 10 or null. The edit
                                ' table stores the text ">10". Any other index leaves the report
                                ' cell unset.
                                Case 0
                                    DestRow1(lObjDepPar(i).sColName) = DestRowDat(s)("ValPar") * 2 'Value *2
                                Case 1
                                    DestRow1(lObjDepPar(i).sColName) = DestRowDat(s)("ValPar") 'Value
                                Case 2
                                    DestRow1(lObjDepPar(i).sColName) = DBNull.Value 'DBNull
                            End Select
                            'Edit mode table----------------------------------
                            DestRow2(lObjDepPar(i).sColName) = DestRowDat(s)("Operator") & DestRowDat(s)("ValPar")
                        Else
                            'Report table ------------------------------------
                            Select Case cbLimitValues.SelectedIndex
                                ' Any operator other than "=" and ">" takes this branch: index 0
                                ' halves the value, so "<0.4" gives 0.2 in the report table, while
                                ' the edit table keeps "<0.4".
                                Case 0
                                    DestRow1(lObjDepPar(i).sColName) = DestRowDat(s)("ValPar") / 2 'Value /2
                                Case 1
                                    DestRow1(lObjDepPar(i).sColName) = DestRowDat(s)("ValPar") 'Value
                                Case 2
                                    DestRow1(lObjDepPar(i).sColName) = DBNull.Value 'DBNull
                            End Select
                            'Edit mode table----------------------------------
                            DestRow2(lObjDepPar(i).sColName) = DestRowDat(s)("Operator") & DestRowDat(s)("ValPar")
                        End If
                    End If
                Next
                'Fill myComment column
                If s = 0 Then
                    ' Only the first source row of the date group supplies the comment, so
                    ' comments on later rows for the same date are not shown.
                    If Not IsDBNull(DestRowDat(s)("myComment")) Then
                        DestRow1("myComment") = DestRowDat(s)("myComment")
                        DestRow2("myComment") = DestRowDat(s)("myComment")
                    End If
                End If
            Next
            'End Loop between elements in myDate group -------------------------
            DestTable1.Rows.Add(DestRow1)
            ' Rows are appended in lDates order, so both tables are chronological.
            DestTable2.Rows.Add(DestRow2)
        Next

        ' Restores the status label and cursor only on the path that builds a table.
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Returns the string edit-mode table, where limit values keep their operator prefix.
        Return DestTable2
    End Function

End Class
