' Builds a date-by-column sample table for the selected objects, parameters and area from a
' per-user MySQL view. The query filters come from form state: strBHs, the checked items of three
' parameter list views, strArea and a date clause from CheckDate. Each result row is turned into
' an ObjDepPar key that names one column, and the distinct dates become the rows. Values are
' placed in a numeric table and a text table in parallel, and only the text table is returned.
Imports MySql.Data.MySqlClient

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    Private Function CreateTab_OP_MN() As DataTable 'все скважины (объекты), глубины и дата для всех проб, параметры и мгновенные значения
        bEditMode = False

        Dim strDate As String = ""
        ' CheckDate gives the date clause that is appended to the WHERE text; an empty result
        ' means no date limit, so the user must confirm before the query runs over all dates.
        strDate = CheckDate("`vSampleValue_" & UserName & "`")
        If strDate = "" Then
            If MsgBox(LocRM.GetString("sMsg9_fBHinfo") & vbNewLine & LocRM.GetString("sMsg30_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.No Then
                Return Nothing
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = LocRM.GetString("Processing")

        Dim lParams As New List(Of MySqlParameter)

        ' Each object gets its own numbered placeholder, for example "In (@obj0,@obj1)". The
        ' number comes from lParams.Count, so names stay unique across the objects, the parameters
        ' and @area.
        Dim inObject As String = "In ("
        For Each sItem As String In strBHs
            inObject = inObject & "@obj" & lParams.Count & ","
            lParams.Add(New MySqlParameter("@obj" & lParams.Count, sItem))
        Next
        ' Drops the trailing comma before closing the list.
        inObject = Strings.Left(inObject, Len(inObject) - 1) & ")"

        Dim inParam As String = "In ("

        ' Only the air, soil and water pages are read, and their checked parameters all go into
        ' one shared IN list. The parameter name is taken from the second subitem of each item.
        For Each page As TabPage In tcParameter.TabPages
            Select Case page.Name
                Case "tpAir"
                    If lvParametr.CheckedItems.Count > 0 Then
                        For Each lvItem As ListViewItem In lvParametr.CheckedItems
                            inParam = inParam & "@par" & lParams.Count & ","
                            lParams.Add(New MySqlParameter("@par" & lParams.Count, lvItem.SubItems(1).Text))
                        Next
                    End If
                Case "tpSoil"
                    If lvParametr_soil.CheckedItems.Count > 0 Then
                        For Each lvItem As ListViewItem In lvParametr_soil.CheckedItems
                            inParam = inParam & "@par" & lParams.Count & ","
                            lParams.Add(New MySqlParameter("@par" & lParams.Count, lvItem.SubItems(1).Text))
                        Next
                    End If

                Case "tpWater"
                    If lvParametr_water.CheckedItems.Count > 0 Then
                        For Each lvItem As ListViewItem In lvParametr_water.CheckedItems
                            inParam = inParam & "@par" & lParams.Count & ","
                            lParams.Add(New MySqlParameter("@par" & lParams.Count, lvItem.SubItems(1).Text))
                        Next
                    End If
            End Select
        Next
        inParam = Strings.Left(inParam, Len(inParam) - 1) & ")"

        lParams.Add(New MySqlParameter("@area", strArea))

        ' The date clause and the view name are joined as text, while the other filter values are
        ' bound through parameters. Ordering by Object, Depth, Parameter and date fixes the order
        ' in which keys are first met.
        Dim sql As String = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` " & _
                            "WHERE Object " & inObject & " AND Area = @area AND Parameter " & inParam & " " & strDate & " " & _
                            "ORDER BY Object, Depth, Parameter, myDate;"

        ' With the short-date option, myDate is returned as 'YYYY-MM-DD' text, which drops the
        ' time of day.
        If chbShortDate.Checked Then sql = "SELECT Object, Depth, Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` " & _
                                           "WHERE Object " & inObject & " AND Area = @area AND Parameter " & inParam & " " & strDate & " " & _
                                           "ORDER BY Object, Depth, Parameter, myDate;"

        Dim adapter As New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddRange(lParams.ToArray())
        Dim dt As New DataTable
        dt.Clear()
        adapter.Fill(dt)

        ' No matches clears the grid and returns Nothing, as the declined date prompt does.
        If dt.Rows.Count = 0 Then
            DataGridView1.DataSource = Nothing
            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg4_fBHinfo")
            StatusStrip1.Refresh()
            Return Nothing
        End If


        Dim lObP As New List(Of ObjDepPar)
        Dim dDates As New List(Of Date)

        For I As Integer = 0 To dt.Rows.Count - 1

            Dim currentRowObP As New ObjDepPar
            currentRowObP.sObject = dt.Rows(I)("Object")
            ' A depth such as 1.5 or 1,5 becomes "1_5", giving a column like "B1_1_5_Cu". Rows
            ' without a depth leave the depth out of the name.
            If IsDBNull(dt.Rows(I)("Depth")) = False Then
                currentRowObP.dDepth = dt.Rows(I)("Depth")
                Dim strDepth As String = dt.Rows(I)("Depth")
                strDepth = strDepth.Replace(","c, "_"c)
                strDepth = strDepth.Replace("."c, "_"c)
                currentRowObP.sColName = dt.Rows(I)("Object") & "_" & strDepth & "_" & dt.Rows(I)("Parameter")
            Else
                ' -999 is written back into dt as well, so the depth comparison in the fill loop
                ' below can match these rows.
                dt.Rows(I)("Depth") = -999
                currentRowObP.dDepth = -999
                currentRowObP.sColName = dt.Rows(I)("Object") & "_" & dt.Rows(I)("Parameter")
            End If
            currentRowObP.sParameter = dt.Rows(I)("Parameter")
            ' Quotes are doubled for the DataTable filter. dtRows(0) assumes the parameter exists
            ' in dtParametry.
            Dim dtRows() As DataRow = dtParametry.Select("Param_name = '" & CStr(dt.Rows(I)("Parameter")).Replace("'", "''") & "'")
            currentRowObP.iPID = dtRows(0)("PID")

            Dim strMat As String = dt.Rows(I)("Material")
            ' The unit is read from the column named "Unit_" plus the lowercase material, for
            ' example Unit_soil.
            If IsDBNull(dtRows(0)("Unit_" & strMat.ToLower)) Then
                currentRowObP.sUnit = ""
            Else
                currentRowObP.sUnit = dtRows(0)("Unit_" & strMat.ToLower)
            End If
            currentRowObP.sMaterial = strMat.ToLower
            lObP.Add(currentRowObP)

            Dim currentRowDate As Date = dt.Rows(I)("myDate")
            dDates.Add(currentRowDate)

        Next

        ' Distinct depends on how ObjDepPar compares. Each remaining entry becomes one column, so
        ' equal keys must collapse to one.
        lObP = lObP.Distinct.ToList
        dDates = dDates.Distinct.ToList

        ' Sorting by year, date and then time of day gives chronological order.
        Dim sorted = From d As Date In dDates Order By d.Year, d.Date, d.TimeOfDay
        dDates = sorted.ToList

        'tdt -> таблица данных
        'sdt -> таблица подстановки
        Dim tdt As New DataTable
        tdt.Clear()
        Dim sdt As New DataTable
        sdt.Clear()

        Dim col As DataColumn

        col = New DataColumn()
        col.ColumnName = "myDate"
        col.DataType = Type.GetType("System.DateTime")
        tdt.Columns.Add(col)

        col = New DataColumn()
        col.ColumnName = "myDate"
        col.DataType = Type.GetType("System.DateTime")
        sdt.Columns.Add(col)


        ' Both tables get the same column names: Double in tdt and String in sdt.
        For J As Integer = 0 To lObP.Count - 1

            col = New DataColumn()
            col.ColumnName = lObP(J).sColName
            col.DataType = Type.GetType("System.Double")
            tdt.Columns.Add(col)

            col = New DataColumn()
            col.ColumnName = lObP(J).sColName
            col.DataType = Type.GetType("System.String")
            sdt.Columns.Add(col)

        Next

        For K As Integer = 0 To dDates.Count - 1
            ' Picks every source row with exactly this timestamp, using a DataTable date literal.
            Dim dtRowM() As DataRow = dt.Select("myDate = #" & dDates(K).ToString("yyyy-MM-dd HH:mm:ss") & "#")

            Dim row As DataRow = tdt.NewRow()
            row("myDate") = dDates(K)

            Dim row2 As DataRow = sdt.NewRow()
            row2("myDate") = dDates(K)

            For J As Integer = 0 To dtRowM.Count - 1

                For I As Integer = 0 To lObP.Count - 1

                    ' A source row goes only into the column whose object, depth and parameter all
                    ' match.
                    If dtRowM(J)("Object") = lObP(I).sObject AndAlso dtRowM(J)("Depth") = lObP(I).dDepth AndAlso dtRowM(J)("Parameter") = lObP(I).sParameter Then

                        If dtRowM(J)("Operator") = "=" Then
                            row(lObP(I).sColName) = dtRowM(J)("ValPar")
                            row2(lObP(I).sColName) = dtRowM(J)("ValPar")
                        ElseIf dtRowM(J)("Operator") = ">" Then
                            Select Case cbLimitValues.SelectedIndex
                                Case 0
                                    row(lObP(I).sColName) = dtRowM(J)("ValPar") * 2
                                Case 1
                                    row(lObP(I).sColName) = dtRowM(J)("ValPar")
                                Case 2
                                    row(lObP(I).sColName) = DBNull.Value
                            End Select
                            row2(lObP(I).sColName) = dtRowM(J)("Operator") & dtRowM(J)("ValPar")
                        Else
                            Select Case cbLimitValues.SelectedIndex
                                Case 0
                                    row(lObP(I).sColName) = dtRowM(J)("ValPar") / 2
                                Case 1
                                    row(lObP(I).sColName) = dtRowM(J)("ValPar")
                                Case 2
                                    row(lObP(I).sColName) = DBNull.Value
                            End Select
                            row2(lObP(I).sColName) = dtRowM(J)("Operator") & dtRowM(J)("ValPar")
                        End If
                    End If
                Next
            Next

            tdt.Rows.Add(row)
            sdt.Rows.Add(row2)

        Next


        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        Cursor.Current = Cursors.Default

        ' Returns the text table, where an operator stays visible next to its value.
        Return sdt

    End Function

End Class
