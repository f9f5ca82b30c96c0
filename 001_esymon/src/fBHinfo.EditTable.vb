' Loads the measured values for the selected objects and checked parameters, turns them into an
' editable grid and redraws the graph from the same data. ReadEditTable builds a parameterised
' MySQL query over the per-user sample view and reads the result, which has one row per object,
' depth, parameter and date. It pivots these rows into one row per date with one column per
' parameter (or parameter and depth). It keeps a numeric copy with limit values adjusted and a
' text copy that keeps the "<" or ">" operator. The text copy becomes the form-level dtEditTable,
' which is passed to CreateGraphPar and bound to DataGridView1 with its first three columns
' locked.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.ComponentModel
Imports System.Xml.Serialization
Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each output row takes strBHs(0) as its Object, so the pivot expects strBHs to hold at least
    ''' one object.
    ''' </summary>
    Private Sub ReadEditTable()

        Dim strParams As String 'string s vybranymi parametry

        'zjisteni vybranych parametru
        strParams = ""
        ' CheckDate's text is added unchanged after the parameter list in the WHERE clause. When
        ' it is empty, the user is asked whether to continue, and answering No returns before
        ' anything is changed.
        strParams = CheckDate("`vSampleValue_" & UserName & "`")
        If strParams = "" Then
            If MsgBox(LocRM.GetString("sMsg9_fBHinfo") & vbNewLine & LocRM.GetString("sMsg30_fBHinfo"), vbYesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = vbNo Then Exit Sub
        End If

        ' The flag is set before the query runs, so it stays True even when no rows come back
        ' further down.
        bEditMode = True

        ' dtPuvodHodn only gets its schema here (SID, parameter, old and new text, date and the
        ' double columns Icko and Jcko); no rows are added in this method.
        dtPuvodHodn = New DataTable
        dtPuvodHodn.Clear()
        Dim newColum As New DataColumn()
        newColum.ColumnName = "SID"
        newColum.DataType = Type.GetType("System.Double")
        dtPuvodHodn.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "Parameter"
        newColum.DataType = Type.GetType("System.String")
        dtPuvodHodn.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "Old"
        newColum.DataType = Type.GetType("System.String")
        dtPuvodHodn.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "myNew"
        newColum.DataType = Type.GetType("System.String")
        dtPuvodHodn.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "myDate"
        newColum.DataType = Type.GetType("System.DateTime")
        dtPuvodHodn.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "Icko"
        newColum.DataType = Type.GetType("System.Double")
        dtPuvodHodn.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "Jcko"
        newColum.DataType = Type.GetType("System.Double")
        dtPuvodHodn.Columns.Add(newColum)

        Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = LocRM.GetString("Processing")

        ' One counter numbers every placeholder in the command, so parameter names carry on from
        ' the object names. For example, two objects and three parameters give @obj0, @obj1,
        ' @par2, @par3 and @par4, and no two names can clash.
        Dim mySQLCmd As New MySqlCommand()
        Dim iParNum As Integer = 0

        Dim strObjs As String = "In ("
        For Each sBH As String In strBHs
            strObjs &= "@obj" & iParNum & ","
            mySQLCmd.Parameters.AddWithValue("@obj" & iParNum, sBH)
            iParNum += 1
        Next
        ' Removes the trailing comma and closes the list, so "In (@obj0,@obj1," becomes "In
        ' (@obj0,@obj1)".
        strObjs = Microsoft.VisualBasic.Left(strObjs, Microsoft.VisualBasic.Len(strObjs) - 1) & ")"


        Dim strParametry As String = "In ("

        ' The name of each tab page decides which list view's checked items are read. Checked
        ' items from all three tabs go into the one list, and the parameter name comes from the
        ' second column, SubItems(1).
        For Each xPage As TabPage In tcParameter.TabPages

            Select Case xPage.Name

                Case "tpAir"
                    For Each xItem As ListViewItem In lvParametr.CheckedItems
                        strParametry &= "@par" & iParNum & ","
                        mySQLCmd.Parameters.AddWithValue("@par" & iParNum, xItem.SubItems(1).Text)
                        iParNum += 1
                    Next

                Case "tpSoil"
                    For Each xItem As ListViewItem In lvParametr_soil.CheckedItems
                        strParametry &= "@par" & iParNum & ","
                        mySQLCmd.Parameters.AddWithValue("@par" & iParNum, xItem.SubItems(1).Text)
                        iParNum += 1
                    Next

                Case "tpWater"
                    For Each xItem As ListViewItem In lvParametr_water.CheckedItems
                        strParametry &= "@par" & iParNum & ","
                        mySQLCmd.Parameters.AddWithValue("@par" & iParNum, xItem.SubItems(1).Text)
                        iParNum += 1
                    Next
            End Select

        Next

        strParametry = Microsoft.VisualBasic.Left(strParametry, Microsoft.VisualBasic.Len(strParametry) - 1) & ")"

        ' A depth is accepted if it is numeric as it stands, or after swapping comma and point in
        ' either direction. In every case commas become points, so "1,5" becomes the SQL literal
        ' 1.5; otherwise the string stays empty and no depth filter is used.
        Dim strDepthToRead As String = ""
        If Not IsNothing(cbDepth.SelectedItem) Then
            If IsNumeric(cbDepth.SelectedItem) Then
                strDepthToRead = cbDepth.SelectedItem.ToString.Replace(",", ".")
            ElseIf IsNumeric(cbDepth.SelectedItem.ToString.Replace(",", ".")) Then
                strDepthToRead = cbDepth.SelectedItem.ToString.Replace(",", ".")
            ElseIf IsNumeric(cbDepth.SelectedItem.ToString.Replace(".", ",")) Then
                strDepthToRead = cbDepth.SelectedItem.ToString.Replace(",", ".")
            End If
        End If
        Dim strSQL As String
        ' Without a depth filter, every depth is read and later gets its own column; with a
        ' filter, only rows with that exact Depth are returned.
        If strDepthToRead = "" Then
            strSQL = "SELECT SID, Object, Depth, Parameter, myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE Object " & strObjs &
               " AND Area = @area AND Parameter " & strParametry & " " & strParams & " ORDER BY Object, Depth, Parameter, myDate;"
        Else
            strSQL = "SELECT SID, Object, Depth, Parameter, myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE Object " & strObjs &
               " AND Depth = " & strDepthToRead & " AND Area = @area AND Parameter " & strParametry & " " & strParams & " ORDER BY Object, Depth, Parameter, myDate;"
        End If
        ' @area is added after all @obj and @par names, so it cannot clash with the numbered
        ' placeholders.
        mySQLCmd.Parameters.AddWithValue("@area", strArea)
        mySQLCmd.CommandText = strSQL
        mySQLCmd.Connection = conn


        Dim mySQLAdapter = New MySqlDataAdapter(mySQLCmd)

        Dim dtVlastni As New DataTable
        dtVlastni.Clear()
        mySQLAdapter.Fill(dtVlastni)

        'vymazani grafu
        Dim xPane As ZedGraph.GraphPane = zg1.GraphPane
        ' With no rows, the graph is reset to a single empty Y and Y2 axis and the grid is unbound
        ' before returning. dtEditTable and lColumns4Graf keep whatever they held before.
        If dtVlastni.Rows.Count = 0 Then
            xPane.Title.Text = ""
            xPane.IsFontsScaled = False
            xPane.XAxis.Title.Text = ""

            xPane.CurveList.Clear()
            xPane.YAxisList.Clear()
            xPane.Y2AxisList.Clear()

            xPane.YAxisList.Add(New ZedGraph.YAxis)
            xPane.Y2AxisList.Add(New ZedGraph.Y2Axis)

            xPane.GraphObjList.Clear()
            zg1.MasterPane.GraphObjList.Clear()
            zg1.Refresh()

            DataGridView1.DataSource = Nothing

            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg4_fBHinfo") '"Data pro vykreslení grafu nejsou!"
            StatusStrip1.Refresh()

            Exit Sub
        End If

        ' Each result row becomes an ObjDepPar key whose column name is the parameter plus the
        ' depth, with commas and points turned into underscores. For example, parameter Cl at
        ' depth 2.5 gives the column Cl_2_5.
        lColumns4Graf = New List(Of ObjDepPar) 'list, do ktereho se nactou nazvy sloupcu pouzivane ve vykresleni grafu
        Dim lDates As New List(Of DateTime)

        Dim lPIDParam As New List(Of PIDParamName)

        For i = 0 To dtVlastni.Rows.Count - 1

            Dim tmpClass As New ObjDepPar
            tmpClass.sObject = dtVlastni.Rows(i).Item("Object")

            If strDepthToRead = "" Then
                If Not IsDBNull(dtVlastni.Rows(i).Item("Depth")) Then

                    tmpClass.dDepth = dtVlastni.Rows(i).Item("Depth")
                    Dim strDepth As String = dtVlastni.Rows(i).Item("Depth")
                    strDepth = strDepth.Replace(","c, "_"c)
                    strDepth = strDepth.Replace("."c, "_"c)
                    tmpClass.sColName = dtVlastni.Rows(i).Item("Parameter") & "_" & strDepth
                Else
                    ' A null depth, or any row read under a depth filter, gets -999 both in the
                    ' key and in the row itself. This keeps the equality test in the pivot loop
                    ' matching, and the column is then named after the parameter alone.
                    dtVlastni.Rows(i).Item("Depth") = -999
                    tmpClass.dDepth = -999
                    tmpClass.sColName = dtVlastni.Rows(i).Item("Parameter")
                End If
            Else
                dtVlastni.Rows(i).Item("Depth") = -999
                tmpClass.dDepth = -999
                tmpClass.sColName = dtVlastni.Rows(i).Item("Parameter")

            End If
            tmpClass.sParameter = dtVlastni.Rows(i).Item("Parameter")


            ' Finds the parameter in dtParametry by Param_name, doubling single quotes so names
            ' containing them still work in the Select filter. The first match supplies both the
            ' PID and the unit.
            Dim drTrendRows() = dtParametry.Select("Param_name = '" & dtVlastni.Rows(i).Item("Parameter").ToString.Replace("'", "''") & "'")
            tmpClass.iPID = drTrendRows(0).Item("PID")

            Dim tmpPID As New PIDParamName
            tmpPID.iPID = drTrendRows(0).Item("PID")
            tmpPID.sParamName = dtVlastni.Rows(i).Item("Parameter")
            lPIDParam.Add(tmpPID)


            'unit 
            Dim strMaterial As String = dtVlastni.Rows(i).Item("Material")
            tmpClass.sMaterial = strMaterial
            ' The unit column is chosen by the row's material in lower case, so Material "Water"
            ' reads Unit_water; a null unit is shown as empty text.
            If IsDBNull(drTrendRows(0).Item("Unit_" & strMaterial.ToLower)) Then
                tmpClass.sUnit = ""
            Else
                tmpClass.sUnit = drTrendRows(0).Item("Unit_" & strMaterial.ToLower)
            End If

            lColumns4Graf.Add(tmpClass)
            lDates.Add(dtVlastni.Rows(i).Item("myDate"))

        Next
        'srpojeni duplicit
        lColumns4Graf = lColumns4Graf.Distinct.ToList
        lDates = lDates.Distinct.ToList
        ' Sorting by year, then date, then time of day gives plain chronological order, which
        ' becomes the row order of both tables.
        lDates = lDates.OrderBy(Function(x) x.Year).ThenBy(Function(x) x.Date).ThenBy(Function(x) x.TimeOfDay).ToList

        Dim dtVystup As New DataTable
        dtVystup.Clear()

        ' dtVystup gets Double columns with limit values turned into numbers, while dtEdit gets
        ' String columns that keep the operator. Both use the same column names, in the order of
        ' lColumns4Graf.
        Dim dtEdit As New DataTable 'sem si ulozim vsechny hodnoty i s >, < HDL a LDL
        dtEdit.Clear()
        newColum = New DataColumn()
        newColum.ColumnName = "SID"
        newColum.DataType = Type.GetType("System.Double")
        dtVystup.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "Object"
        newColum.DataType = Type.GetType("System.String")
        dtVystup.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "myDate"
        newColum.DataType = Type.GetType("System.DateTime")
        dtVystup.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "SID"
        newColum.DataType = Type.GetType("System.Double")
        dtEdit.Columns.Add(newColum)
        newColum = New DataColumn()
        newColum.ColumnName = "Object"
        newColum.DataType = Type.GetType("System.String")
        dtEdit.Columns.Add(newColum)
        newColum = New DataColumn()
        newColum.ColumnName = "myDate"
        newColum.DataType = Type.GetType("System.DateTime")
        dtEdit.Columns.Add(newColum)

        For j = 0 To lColumns4Graf.Count - 1
            newColum = New DataColumn()
            newColum.ColumnName = lColumns4Graf(j).sColName
            newColum.DataType = Type.GetType("System.Double")
            dtVystup.Columns.Add(newColum)
            newColum = New DataColumn()
            newColum.ColumnName = lColumns4Graf(j).sColName
            newColum.DataType = Type.GetType("System.String")
            dtEdit.Columns.Add(newColum)
        Next

        'dohledani vsech promennych radku v cyklu
        For i = 0 To lDates.Count - 1
            ' Every source row with exactly this timestamp, to the second, goes into one output
            ' row. SID is taken from the first of those rows, so rows that share a time but have
            ' different SIDs show only one SID.
            Dim drVstupRows() = dtVlastni.Select("myDate = #" & lDates(i).ToString("yyyy-MM-dd HH:mm:ss") & "#")

            Dim dRowVystup = dtVystup.NewRow
            dRowVystup.Item("SID") = drVstupRows(0).Item("SID")
            dRowVystup.Item("Object") = strBHs(0)
            dRowVystup.Item("myDate") = lDates(i)

            Dim dRowEdit = dtEdit.NewRow
            dRowEdit.Item("SID") = drVstupRows(0).Item("SID")
            dRowEdit.Item("Object") = strBHs(0)
            dRowEdit.Item("myDate") = lDates(i)

            ' Each source row is written into the single column whose object, depth and parameter
            ' all match it. Rows that match no key are skipped, and cells with no value stay
            ' DBNull.
            For j = 0 To drVstupRows.Count - 1
                For k = 0 To lColumns4Graf.Count - 1
                    If drVstupRows(j).Item("Object") = lColumns4Graf(k).sObject AndAlso drVstupRows(j).Item("Depth") = lColumns4Graf(k).dDepth AndAlso
                            drVstupRows(j).Item("Parameter") = lColumns4Graf(k).sParameter Then
                        ' "=" values are copied as they are. For ">", cbLimitValues index 0
                        ' doubles the value, 1 keeps it and 2 leaves the cell empty; for any other
                        ' operator, index 0 halves it. For example, ">10" gives 20 and "<0.4"
                        ' gives 0.2, while dtEdit stores the text "<0.4".
                        If drVstupRows(j).Item("Operator") = "=" Then
                            dRowVystup.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("ValPar")
                            dRowEdit.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("ValPar")
                        ElseIf drVstupRows(j).Item("Operator") = ">" Then
                            Select Case cbLimitValues.SelectedIndex
                                Case 0
                                    dRowVystup.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("ValPar") * 2
                                Case 1
                                    dRowVystup.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("ValPar")
                                Case 2
                                    dRowVystup.Item(lColumns4Graf(k).sColName) = DBNull.Value
                            End Select
                            dRowEdit.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("Operator") & drVstupRows(j).Item("ValPar")
                        Else
                            Select Case cbLimitValues.SelectedIndex
                                Case 0
                                    dRowVystup.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("ValPar") / 2
                                Case 1
                                    dRowVystup.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("ValPar")
                                Case 2
                                    dRowVystup.Item(lColumns4Graf(k).sColName) = DBNull.Value
                            End Select
                            dRowEdit.Item(lColumns4Graf(k).sColName) = drVstupRows(j).Item("Operator") & drVstupRows(j).Item("ValPar")
                        End If

                    End If


                Next
            Next
            dtVystup.Rows.Add(dRowVystup)
            dtEdit.Rows.Add(dRowEdit)
        Next


        ' Separate axis numbering is built only when axis fusing is unchecked, and it uses the
        ' distinct PID and parameter pairs gathered above.
        If chbAxfuse.Checked = False Then

            CreateAxesNumTab(lPIDParam.Distinct.ToList)

        End If

        ' dtEditTable copies dtEdit column by column. The first three columns keep their types,
        ' and every column from index 3 on is text, so the values are copied by column name.
        dtEditTable = New DataTable
        dtEditTable.Clear()
        newColum = New DataColumn()
        newColum.ColumnName = "SID"
        newColum.DataType = Type.GetType("System.Double")
        dtEditTable.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "Object"
        newColum.DataType = Type.GetType("System.String")
        dtEditTable.Columns.Add(newColum)

        newColum = New DataColumn()
        newColum.ColumnName = "myDate"
        newColum.DataType = Type.GetType("System.DateTime")
        dtEditTable.Columns.Add(newColum)

        For j = 3 To dtEdit.Columns.Count - 1
            newColum = New DataColumn()
            newColum.ColumnName = dtEdit.Columns(j).ColumnName
            newColum.DataType = Type.GetType("System.String")
            dtEditTable.Columns.Add(newColum)
        Next

        For Each xrow As DataRow In dtEdit.Rows

            Dim newRow = dtEditTable.NewRow

            For j = 0 To dtEdit.Columns.Count - 1
                newRow.Item(dtEdit.Columns(j).ColumnName) = xrow.Item(dtEdit.Columns(j).ColumnName)
            Next

            dtEditTable.Rows.Add(newRow)


        Next

        ' The graph is drawn from the text table, the same data the grid shows.
        CreateGraphPar(zg1, dtEditTable, False)

        SetSize(zg1)


        ' Any error while clearing the old grid contents is ignored, so the new binding always
        ' goes ahead.
        Try
            DataGridView1.DataSource = Nothing 'maže tabulku
            DataGridView1.Columns.Clear()
            DataGridView1.Rows.Clear()


        Catch ex As Exception

        End Try
        DataGridView1.DataSource = dtEditTable
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")

        Cursor.Current = Cursors.Default
        ' Sorting is turned off for every column, so the grid keeps the chronological row order.
        ' Only the date and object columns get a format and localized headers.
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            If Col.Name = "myDate" Then
                Col.DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
                Col.HeaderText = LocRM.GetString("myDate")
            End If
            If Col.Name = "Object" Then
                Col.HeaderText = LocRM.GetString("myObject")
            End If
        Next

        DataGridView1.ReadOnly = False
        ' The first three bound columns follow dtEditTable's order (SID, Object, myDate), so only
        ' the value columns can be edited.
        DataGridView1.Columns(0).ReadOnly = True
        DataGridView1.Columns(1).ReadOnly = True
        DataGridView1.Columns(2).ReadOnly = True


        ' Runs after binding and column setup, once the grid holds its final rows.
        GenerateNumOfRows(DataGridView1)

    End Sub

End Class
