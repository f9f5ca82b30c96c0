' Reads measurements for the borehole info form from the per-user view `vSampleValue_<UserName>`,
' always filtered by area. CreateTab_OP_M1 takes the selected objects and the first selected
' parameter on each parameter tab, and pivots their values into a wide table with one row per
' measurement time and one column per object and depth. ReadParam_BHInfo lists the parameter and
' material pairs measured at given object IDs, then fills in order, ID, original name and units
' from the language-specific parameter tables. Both methods use the shared connection conn and the
' form fields UserName and LangName. CreateTab_OP_M1 also needs dtParametry filled beforehand with
' Param_name, PID and Unit_* columns.
Imports MySql.Data.MySqlClient

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the display table objDT, whose values are text that keeps the operator. Returns
    ''' Nothing if the user declines to load without a date filter, or if the query finds no rows.
    ''' </summary>
    Private Function CreateTab_OP_M1() As DataTable
        bEditMode = False
        Dim sFilterDate As String = ""

        ' CheckDate returns an SQL fragment that is appended after the Parameter condition. An
        ' empty result adds no date condition, so the user must confirm loading without one.
        sFilterDate = CheckDate("`vSampleValue_" & UserName & "`")
        If sFilterDate = "" Then
            If MsgBox(LocRM.GetString("sMsg9_fBHinfo") & vbNewLine & LocRM.GetString("sMsg30_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = vbNo Then Return Nothing
        End If

        Cursor.Current = Cursors.WaitCursor
        Me.ToolStripStatusLabel1.Text = LocRM.GetString("Processing")

        ' Placeholders @bh0, @bh1 and so on are numbered from the list's count as it grows, so
        ' @bhN always pairs with lBHs(N) when the values are bound further down.
        Dim lBHs As New List(Of String)
        Dim strBHsIn As String = "In ("
        For Each strBH As String In Me.strBHs
            strBHsIn = strBHsIn & "@bh" & lBHs.Count & ","
            lBHs.Add(strBH)
        Next
        ' Cuts the trailing comma, so two objects give "In (@bh0,@bh1)".
        strBHsIn = Microsoft.VisualBasic.Left(strBHsIn, Len(strBHsIn) - 1) + ")"

        Dim lSelParams As New List(Of String)
        Dim sSelectedParam As String = "In ("
        ' Each tab adds at most one parameter: the second column of the first selected row in its
        ' list. A tab whose list has no selection adds nothing.
        For Each page As TabPage In Me.tcParameter.TabPages
            Select Case page.Name
                Case "tpAir"
                    If Me.lvParametr.SelectedItems.Count > 0 Then
                        sSelectedParam = sSelectedParam & "@par" & lSelParams.Count & ","
                        lSelParams.Add(Me.lvParametr.SelectedItems(0).SubItems(1).Text)
                    End If
                Case "tpSoil"
                    If Me.lvParametr_soil.SelectedItems.Count > 0 Then
                        sSelectedParam = sSelectedParam & "@par" & lSelParams.Count & ","
                        lSelParams.Add(Me.lvParametr_soil.SelectedItems(0).SubItems(1).Text)
                    End If
                Case "tpWater"
                    If Me.lvParametr_water.SelectedItems.Count > 0 Then
                        sSelectedParam = sSelectedParam & "@par" & lSelParams.Count & ","
                        lSelParams.Add(Me.lvParametr_water.SelectedItems(0).SubItems(1).Text)
                    End If
            End Select
        Next
        sSelectedParam = Microsoft.VisualBasic.Left(sSelectedParam, Len(sSelectedParam) - 1) + ")"

        Dim sSQL As String = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE Object " & strBHsIn &
            " AND Area = @area AND Parameter " & sSelectedParam & " " & sFilterDate & " ORDER BY Object, Depth, Parameter, myDate;"
        ' With short dates the query returns myDate as date text without time. CDate below reads
        ' that text as midnight, so all measurements from one day share one output row.
        If Me.chbShortDate.Checked Then
            sSQL = "SELECT Object, Depth, Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE Object " & strBHsIn &
            " AND Area = @area AND Parameter " & sSelectedParam & " " & sFilterDate & " ORDER BY Object, Depth, Parameter, myDate;"
        End If

        ' Values are bound by name, so each name built above must match a placeholder in sSQL.
        Dim myDatAdapt As New MySqlDataAdapter(sSQL, conn)
        For iPar = 0 To lBHs.Count - 1
            myDatAdapt.SelectCommand.Parameters.AddWithValue("@bh" & iPar, lBHs(iPar))
        Next
        For iPar = 0 To lSelParams.Count - 1
            myDatAdapt.SelectCommand.Parameters.AddWithValue("@par" & iPar, lSelParams(iPar))
        Next
        myDatAdapt.SelectCommand.Parameters.AddWithValue("@area", Me.strArea)
        Dim myDataTable As New DataTable
        myDataTable.Clear()
        myDatAdapt.Fill(myDataTable)
        If myDataTable.Rows.Count = 0 Then
            Me.DataGridView1.DataSource = Nothing
            Me.ToolStripStatusLabel1.Text = LocRM.GetString("sMsg4_fBHinfo")
            Me.StatusStrip1.Refresh()
            Return Nothing
        End If

        'Verze 1.8.4.4
        Dim lObjDepPar As New List(Of ObjDepPar)   ' seznam objekt x depth x parameter
        Dim iObj As ObjDepPar
        Dim qD As DataRow()                         ' data az od 1.82
        Dim sMaterial As String                     ' data az od 1.82
        Dim lDistinctDates As New List(Of DateTime)     ' seznam unikatnich casu mereni - bere v uvahu i datumy  bez casu
        ' Builds one object/depth/parameter key per source row and collects every measurement
        ' time.
        For i = 0 To myDataTable.Rows.Count - 1
            iObj = New ObjDepPar
            iObj.sObject = myDataTable.Rows(i).Item("Object")

            If Not IsDBNull(myDataTable.Rows(i).Item("Depth")) Then
                iObj.dDepth = myDataTable.Rows(i).Item("Depth")
                ' The column name joins the object and depth with the decimal mark replaced. For
                ' example, object BH1 at depth 2.5 gives "BH1_2_5", whether the depth text uses a
                ' comma or a dot.
                Dim sHelp As String = myDataTable.Rows(i).Item("Depth")
                sHelp = sHelp.Replace(","c, "_"c)
                sHelp = sHelp.Replace("."c, "_"c)
                iObj.sColName = myDataTable.Rows(i).Item("Object") & "_" & sHelp
            Else
                ' A null depth is also written back into the source row as -999. This lets the
                ' depth equality test in the fill loop match those rows. The column is then named
                ' by the object alone.
                myDataTable.Rows(i).Item("Depth") = -999
                iObj.dDepth = -999
                iObj.sColName = myDataTable.Rows(i).Item("Object")
            End If

            iObj.sParameter = myDataTable.Rows(i).Item("Parameter")
            ' Single quotes are doubled to fit the DataTable.Select filter syntax. The first
            ' matching catalog row supplies the PID.
            qD = Me.dtParametry.Select("Param_name = '" & CStr(myDataTable.Rows(i).Item("Parameter")).Replace("'", "''") & "'")
            If qD.Length > 0 Then iObj.iPID = qD(0).Item("PID")
            sMaterial = myDataTable.Rows(i).Item("Material")
            ' The unit column is chosen by the lower-cased material, for example "Soil" reads
            ' Unit_soil. A parameter missing from dtParametry, or a null unit, gives an empty
            ' string.
            If qD.Length = 0 OrElse IsDBNull(qD(0).Item("Unit_" & sMaterial.ToLower())) Then
                iObj.sUnit = ""
            Else
                iObj.sUnit = qD(0).Item("Unit_" & sMaterial.ToLower())
            End If
            ' objekt - parametr - jednotka
            iObj.sMaterial = sMaterial.ToLower()

            lObjDepPar.Add(iObj)

            lDistinctDates.Add(CDate(myDataTable.Rows(i).Item("myDate")))
        Next

        ' Distinct removes keys that ObjDepPar's equality treats as the same. Each remaining key
        ' becomes one column, and Columns.Add throws on a repeated column name.
        lObjDepPar = lObjDepPar.Distinct().ToList
        lDistinctDates = lDistinctDates.Distinct.ToList
        ' The ordering by year, then date, then time of day gives chronological rows.
        lDistinctDates = lDistinctDates.OrderBy(Function(x) x.Year).ThenBy(Function(x) x.Date).ThenBy(Function(x) x.TimeOfDay).ToList

        'dtb 1
        Dim objDT0d As New DataTable
        ' Two parallel tables are built. objDT0d holds Double values with limit values converted
        ' by cbLimitValues. objDT holds text that keeps the operator, and is the one returned.
        objDT0d.Clear()
        ' dtb 2
        Dim objDT As New DataTable
        objDT.Clear()
        Dim objDC As DataColumn
        objDC = New DataColumn
        objDC.ColumnName = "Parameter"
        objDC.DataType = Type.GetType("System.String")
        objDT0d.Columns.Add(objDC)
        objDC = New DataColumn
        objDC.ColumnName = "myDate"
        objDC.DataType = Type.GetType("System.DateTime")
        objDT0d.Columns.Add(objDC)

        objDC = New DataColumn
        objDC.ColumnName = "Parameter"
        objDC.DataType = Type.GetType("System.String")
        objDT.Columns.Add(objDC)
        objDC = New DataColumn
        objDC.ColumnName = "myDate"
        objDC.DataType = Type.GetType("System.DateTime")
        objDT.Columns.Add(objDC)

        ' Adds one column per object/depth key to both tables: Double in objDT0d and String in
        ' objDT.
        For i = 0 To lObjDepPar.Count - 1
            objDC = New DataColumn
            objDC.ColumnName = lObjDepPar(i).sColName
            objDC.DataType = Type.GetType("System.Double")
            objDT0d.Columns.Add(objDC)
            objDC = New DataColumn
            objDC.ColumnName = lObjDepPar(i).sColName
            objDC.DataType = Type.GetType("System.String")
            objDT.Columns.Add(objDC)
        Next

        For i = 0 To lDistinctDates.Count - 1
            ' Picks the source rows whose time equals this distinct time, using a date literal
            ' precise to the second.
            Dim qVyhovujici As DataRow() = myDataTable.Select("myDate = #" & lDistinctDates(i).ToString("yyyy-MM-dd HH:mm:ss") & "#")
            Dim objDRInsert As DataRow = objDT0d.NewRow
            objDRInsert.Item("myDate") = lDistinctDates(i)
            ' The Parameter cell always takes the first key's parameter, so when several
            ' parameters are selected each row names only that one.
            objDRInsert.Item("Parameter") = lObjDepPar(0).sParameter
            Dim objDRInsert2 As DataRow = objDT.NewRow
            objDRInsert2.Item("myDate") = lDistinctDates(i)
            objDRInsert2.Item("Parameter") = lObjDepPar(0).sParameter
            For j = 0 To qVyhovujici.Count - 1
                For k = 0 To lObjDepPar.Count - 1
                    ' A cell is filled only when object, depth and parameter all match its
                    ' column's key. A later matching row for the same time overwrites an earlier
                    ' one.
                    If qVyhovujici(j).Item("Object") = lObjDepPar(k).sObject AndAlso qVyhovujici(j).Item("Depth") = lObjDepPar(k).dDepth AndAlso qVyhovujici(j).Item("Parameter") = lObjDepPar(k).sParameter Then
                        ' An exact value goes unchanged into both tables.
                        If qVyhovujici(j).Item("Operator") = "=" Then
                            objDRInsert.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("ValPar")
                            objDRInsert2.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("ValPar")
                        ElseIf qVyhovujici(j).Item("Operator") = ">" Then
                            ' For an above-limit value the numeric cell depends on cbLimitValues.
                            ' Index 0 doubles it, so ">10" stores 20. Index 1 stores 10. Index 2
                            ' stores null. Any other index leaves the cell unset, while the text
                            ' table always gets ">10".
                            Select Case cbLimitValues.SelectedIndex
                                Case 0
                                    objDRInsert.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("ValPar") * 2
                                Case 1
                                    objDRInsert.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("ValPar")
                                Case 2
                                    objDRInsert.Item(lObjDepPar(k).sColName) = DBNull.Value
                            End Select
                            objDRInsert2.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("Operator") & qVyhovujici(j).Item("ValPar")
                        Else
                            ' Any operator other than "=" or ">" is handled as below the limit.
                            ' With index 0, "<0.4" stores 0.2 in the numeric table and "<0.4" in
                            ' the text table.
                            Select Case cbLimitValues.SelectedIndex
                                Case 0
                                    objDRInsert.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("ValPar") / 2
                                Case 1
                                    objDRInsert.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("ValPar")
                                Case 2
                                    objDRInsert.Item(lObjDepPar(k).sColName) = DBNull.Value
                            End Select
                            objDRInsert2.Item(lObjDepPar(k).sColName) = qVyhovujici(j).Item("Operator") & qVyhovujici(j).Item("ValPar")
                        End If
                    End If
                Next
            Next
            objDT0d.Rows.Add(objDRInsert)
            objDT.Rows.Add(objDRInsert2)
        Next

        Me.ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        Cursor.Current = Cursors.Default
        Return objDT

    End Function

    ''' <summary>
    ''' Returns one row per distinct parameter and material pair measured at the objects in lOIDs
    ''' within sArea. The columns run Ord, PID, Param_name, Param_orig, Unit_water, Unit_air,
    ''' Unit_soil, Material.
    ''' </summary>
    Private Function ReadParam_BHInfo(ByVal lOIDs As List(Of Integer), sArea As String) As DataTable
        Dim lvItem As New ListViewItem
        Dim image_list As New ImageList
        Dim image_list2 As New ImageList

        Dim myDataRows As DataRow()
        Dim sSQL, sWhere, sArea2 As String
        sWhere = "Objects_pnts.Short_name In ("
        ' The integer IDs are written straight into the text. Cutting the last ", " gives, for {3,
        ' 7}, "OID In (3, 7)".
        sWhere = "OID In ("
        For Each iOID As Integer In lOIDs
            sWhere = sWhere & iOID & ", "
        Next
        sWhere = Microsoft.VisualBasic.Left(sWhere, Len(sWhere) - 2) + ")"
        ' @area is bound to sArea on every adapter that uses this condition.
        sArea2 = " AND `vSampleValue_" & UserName & "`.Area=@area"

        sSQL = "SELECT OrderParam_" & LangName & ".Ord, Parameter_" & LangName & ".PID, Parameter_" & LangName & ".Param_name, Parameter_" & LangName &
           ".Param_orig, Parameter_" & LangName & ".Unit_water, Parameter_" & LangName & ".Unit_air, Parameter_" & LangName &
           ".Unit_soil FROM `vSampleValue_" & UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.Object = Objects_pnts.Short_name INNER JOIN Parameter_" & LangName &
           " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & LangName & ".Param_name INNER JOIN OrderParam_" & LangName &
           " ON Parameter_" & LangName & ".PID = OrderParam_" & LangName & ".PID WHERE `vSampleValue_" & UserName & "`.ValPar Is Not Null " & sWhere & sArea2 &
           "GROUP BY OrderParam_" & LangName & ".Ord, Parameter_" & LangName & ".PID, Parameter_" & LangName & ".Param_name, Parameter_" & LangName &
           ".Param_orig, Parameter_" & LangName & ".Unit_water, Parameter_" & LangName &
           ".Unit_air, Parameter_" & LangName & ".Unit_soil ORDER BY OrderParam_" &
                   LangName & ".Ord;"

        sSQL = "SELECT distinct Parameter as Param_name, Material FROM `vSampleValue_" &
                  UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.Object = Objects_pnts.Short_name WHERE " & sWhere & sArea2 & ";"
        sSQL = "SELECT distinct Parameter as Param_name, Material FROM `vSampleValue_" &
                  UserName & "` WHERE " & sWhere & sArea2 & ";"
        sSQL = "SELECT Parameter as Param_name, Material FROM `vSampleValue_" &
                 UserName & "` WHERE " & sWhere & sArea2 & " LIMIT " & iLimitAgregace & ";"
        Dim myDataTable As New DataTable
        myDataTable.Clear()


        '*** Note 12.08.2021 Problem je ten, ze pokud udelam casovy filtr, tak ten filtr je proveden podle nejnovejsich mereni, takze pokud se na objektu dlouho neprovadelo mereni, 
        '               'pak neni co aktualizovat a neodpadne parametry, ktere se jiz davno mereny nebyly (to je CIL aktualizace)
        '           'Je to lepsi rozdel pro kazdy objekt zvlast a to na zaklade datumu posledniho mereni
        If bAggregateWithLimit Then
            ' In limited mode, raw rows are read up to iLimitAgregace, including repeated pairs,
            ' which are removed further down. There is no ORDER BY, so which rows fall within the
            ' limit is decided by the server.
            sSQL = "SELECT Parameter as Param_name, Material FROM `vSampleValue_" &
                 UserName & "` WHERE " & sWhere & sArea2 & " LIMIT " & iLimitAgregace & ";"
            Dim myDatAdaptx As New MySqlDataAdapter(sSQL, conn)
            myDatAdaptx.SelectCommand.Parameters.AddWithValue("@area", sArea)
            myDatAdaptx.Fill(myDataTable)
        Else
            ' Otherwise each object gets its own time window ending at its latest measurement. A
            ' parameter is kept only if the object measured it within iDaysBackwards days of that
            ' last sample.
            Dim dtxx As New DataTable
            dtxx.Clear()
            Dim dcLimit As DataColumn
            dcLimit = New DataColumn
            dcLimit.ColumnName = "Param_name"
            dcLimit.DataType = Type.GetType("System.String")
            dtxx.Columns.Add(dcLimit)

            dcLimit = New DataColumn
            dcLimit.ColumnName = "Material"
            dcLimit.DataType = Type.GetType("System.String")
            dtxx.Columns.Add(dcLimit)

            For Each OID As Integer In lOIDs
                sSQL = "SELECT Max(myDate) as MaxDatum FROM `vSampleValue_" &
                 UserName & "` WHERE OID = " & OID & " And Area = @area;"

                Dim myDtx As New DataTable
                myDtx.Clear()
                Dim dtx As New MySqlDataAdapter(sSQL, conn)
                dtx.SelectCommand.Parameters.AddWithValue("@area", sArea)
                dtx.Fill(myDtx)
                ' Objects with no rows, or a null latest date, add nothing.
                If myDtx.Rows.Count > 0 AndAlso Not IsDBNull(myDtx.Rows(0).Item("MaxDatum")) Then
                    Dim dDonor As Date, dRamec As Date, sRamec As String
                    dDonor = myDtx.Rows(0).Item("MaxDatum")
                    ' For example, a latest measurement of 2021-06-30 10:00 with iDaysBackwards
                    ' 365 gives the lower bound '2020-06-30 10:00:00'.
                    dRamec = dDonor.AddDays(-1 * iDaysBackwards)
                    sRamec = dRamec.ToString("yyyy-MM-dd HH:mm:ss")


                    sSQL = "SELECT distinct Parameter as Param_name, Material FROM `vSampleValue_" &
                 UserName & "` WHERE OID = " & OID & " And Area = @area And myDate >= '" & sRamec & "';"
                    myDtx = New DataTable
                    myDtx.Clear()
                    dtx = New MySqlDataAdapter(sSQL, conn)
                    dtx.SelectCommand.Parameters.AddWithValue("@area", sArea)
                    dtx.Fill(myDtx)

                    If myDtx.Rows.Count > 0 Then
                        For i = 0 To myDtx.Rows.Count - 1
                            Dim dvrl As DataRow
                            dvrl = dtxx.NewRow
                            dvrl.Item("Param_name") = myDtx.Rows(i).Item("Param_name")
                            dvrl.Item("Material") = myDtx.Rows(i).Item("Material")

                            dtxx.Rows.Add(dvrl)
                        Next
                    End If

                End If


            Next
            ' ToTable with distinct set to True merges the per-object results into unique pairs
            ' across all objects.
            dtxx = dtxx.DefaultView.ToTable(True, "Param_name", "Material")
            myDataTable = dtxx.Copy

        End If

        Dim myDataTable2 As New DataTable
        myDataTable2.Clear()
        ' Clone copies the two-column schema without rows. Items 0 and 1 below are therefore
        ' Param_name and Material.
        myDataTable2 = myDataTable.Clone
        Dim p As New List(Of ParamMaterial)
        For i = 0 To myDataTable.Rows.Count - 1

            Dim d As New ParamMaterial(myDataTable.Rows(i).Item("Param_name"), myDataTable.Rows(i).Item("Material"))
            p.Add(d)
        Next

        ' Distinct relies on ParamMaterial's equality to drop repeated pairs.
        p = p.Distinct().ToList   ' tady mam seznam parametru z prislusneho objektu
        For Each pp As ParamMaterial In p
            Dim myDataRow As DataRow = myDataTable2.NewRow
            myDataRow.Item(0) = pp.sParam
            myDataRow.Item(1) = pp.sMater
            myDataTable2.Rows.Add(myDataRow)
        Next

        ' After these steps the column order is Ord, PID, Param_name, Param_orig, Unit_water,
        ' Unit_air, Unit_soil, with Material moved last.
        myDataTable2.Columns.Add("Ord", GetType(Double)).SetOrdinal(0)
        myDataTable2.Columns.Add("PID", GetType(Double)).SetOrdinal(1)
        myDataTable2.Columns.Add("Param_orig", GetType(String))
        myDataTable2.Columns.Add("Unit_water", GetType(String))
        myDataTable2.Columns.Add("Unit_air", GetType(String))
        myDataTable2.Columns.Add("Unit_soil", GetType(String))
        myDataTable2.Columns("Material").SetOrdinal(myDataTable2.Columns.Count - 1)

        ' Loads the whole parameter catalog joined with its display order, to use as a lookup
        ' table.
        sSQL = "SELECT OrderParam_" & LangName & ".Ord, Parameter_" & LangName & ".PID, Parameter_" & LangName & ".Param_name, Parameter_" & LangName &
           ".Param_orig, Parameter_" & LangName & ".Unit_water, Parameter_" & LangName & ".Unit_air, Parameter_" & LangName &
           ".Unit_soil FROM Parameter_" & LangName & " INNER JOIN OrderParam_" & LangName &
           " ON Parameter_" & LangName & ".PID = OrderParam_" & LangName & ".PID ORDER BY OrderParam_" &
                   LangName & ".Ord;"

        myDataTable = New DataTable
        Dim myDatAdapt2 As New MySqlDataAdapter(sSQL, conn)
        myDataTable.Clear()
        myDatAdapt2.Fill(myDataTable)
        For i = 0 To myDataTable2.Rows.Count - 1
            ' Parameters are matched by name, with quotes doubled for the filter, and the first
            ' match's non-null fields are copied. A name missing from the catalog keeps null Ord,
            ' PID and unit cells. Rows stay in the order of p, not in Ord order.
            myDataRows = myDataTable.Select("Param_name = '" & CStr(myDataTable2.Rows(i).Item("Param_name")).Replace("'", "''") & "'")
            If myDataRows.Count > 0 Then
                If Not IsDBNull(myDataRows(0).Item("Ord")) Then
                    myDataTable2.Rows(i).Item("Ord") = myDataRows(0).Item("Ord")
                End If
                If Not IsDBNull(myDataRows(0).Item("PID")) Then
                    myDataTable2.Rows(i).Item("PID") = myDataRows(0).Item("PID")
                End If
                If Not IsDBNull(myDataRows(0).Item("Param_orig")) Then
                    myDataTable2.Rows(i).Item("Param_orig") = myDataRows(0).Item("Param_orig")
                End If
                If Not IsDBNull(myDataRows(0).Item("Unit_water")) Then
                    myDataTable2.Rows(i).Item("Unit_water") = myDataRows(0).Item("Unit_water")
                End If
                If Not IsDBNull(myDataRows(0).Item("Unit_air")) Then
                    myDataTable2.Rows(i).Item("Unit_air") = myDataRows(0).Item("Unit_air")
                End If
                If Not IsDBNull(myDataRows(0).Item("Unit_soil")) Then
                    myDataTable2.Rows(i).Item("Unit_soil") = myDataRows(0).Item("Unit_soil")
                End If
            End If

        Next
        Return myDataTable2
    End Function
End Class
