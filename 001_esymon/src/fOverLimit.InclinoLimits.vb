' Checks inclinometer readings in a chosen area, monitoring type and date range against per-object
' movement limits, and renders the over-limit rows as an HTML table. It also fills the convergence
' area and type combo boxes and the recipient list. CheckLimitValuesInclino resolves the CumA and
' CumB parameter names and the point OIDs. It then reads the limits, builds an empty result table
' with SestavVystTabKontrolyLimitu and loads the readings with ZiskejTabulkuDatZDB. getHtmlInclino
' expects a table with that column layout. All queries share the form's conn connection, and
' several read views whose names end in UserName.
Imports MySql.Data.MySqlClient

Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the rows whose movement since the previous reading reaches the limit. It returns
    ''' Nothing when the selected area and type have no points, or when those points have no limit
    ''' rows. When limits exist but no reading reaches them, it returns an empty table instead.
    ''' </summary>
    Private Function CheckLimitValuesInclino() As DataTable
        'kontrola prekrocenia prahovej hodnoty pre nulove merania inklinometrov
        Dim StringSelect As String
        StringSelect = "SELECT PID, Param_orig, Param_name, Uni_name, Unit_soil " &
            "FROM Parameter_" & sLangInclino & " WHERE Uni_name In('CumA', 'CumB', 'IncA', 'IncB', 'displacement', 'displacement_discrete', 'displacement_cumulative');"

        Dim da As New MySqlDataAdapter(StringSelect, conn)
        Dim dtpom As New DataTable
        Dim dpom As DataTable
        Dim drow() As DataRow
        Dim spomA, spomB As String

        dtpom.Clear()
        da.Fill(dtpom)

        drow = dtpom.Select("Uni_name = 'CumA'")
        ' At least one row with Uni_name CumA and one with CumB must exist, because drow(0) on an
        ' empty Select result throws. These Param_name values are the parameter names used in the
        ' limit and data queries.
        spomA = drow(0).Item("Param_name")

        drow = dtpom.Select("Uni_name = 'CumB'")
        spomB = drow(0).Item("Param_name")

        StringSelect = "SELECT OID FROM Objects_pnts WHERE " &
            "Area = @Area AND " &
            "Type = @Type;"
        da = New MySqlDataAdapter(StringSelect, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbInclinoArea.SelectedItem)
        da.SelectCommand.Parameters.AddWithValue("@Type", cbInclinoMonit.SelectedItem)
        dtpom = New DataTable
        dtpom.Clear()
        da.Fill(dtpom)

        Dim drowslh As DataRow() 'select in datarow pre hodnoty z databazy
        Dim drowslo As DataRow()
        Dim hodnota As Double

        If dtpom.Rows.Count > 0 Then
            Dim sOID As String = "In ("
            Dim objOID As New List(Of Integer)
            Dim mySelect As String

            For i = 0 To dtpom.Rows.Count - 1
                objOID.Add(dtpom.Rows(i).Item("OID"))
                sOID += dtpom.Rows(i).Item("OID") & ", "
            Next

            ' The loop leaves a trailing ", ", so for OIDs 4 and 7 the text "In (4, 7, " becomes
            ' "In (4, 7)". The Rows.Count check above guarantees the list is not empty.
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"

            ' Limits are read only under the CumA parameter name, and that single Max is later
            ' compared with the combined A/B movement.
            mySelect = "SELECT OID, Short_name, Max FROM ParamObjectLimit WHERE " &
                "OID " & sOID & " AND Param_name = @ParamName;" 'str. limity pre polohove celky

            Dim dtablim As New DataTable
            Dim daLim As MySqlDataAdapter
            daLim = New MySqlDataAdapter(mySelect, conn)
            daLim.SelectCommand.Parameters.AddWithValue("@ParamName", spomA)
            dtablim.Clear()
            daLim.Fill(dtablim)

            If dtablim.Rows.Count > 0 Then
                Cursor.Current = Cursors.WaitCursor
                myStatusLabel.Text = LocRM.GetString("sMsg40_fInklinoEdit")
                StatusStrip1.Refresh()

                dpom = SestavVystTabKontrolyLimitu()

                Dim dHodA, dHodB As Double

                Dim dpomHod As New DataTable
                Dim dvalO As Date

                dpomHod = ZiskejTabulkuDatZDB(objOID, spomA, spomB)
                ProgressBar1.Minimum = 0
                ' The bar starts a tenth of the way in and reaches its maximum after one increment
                ' per row. For 25 rows, Maximum is 25 + CInt(2.5) = 27 and Value starts at 2, so
                ' 25 increments end at 27.
                ProgressBar1.Maximum = dpomHod.Rows.Count + CInt(dpomHod.Rows.Count / 10)
                ProgressBar1.Value = dpomHod.Rows.Count / 10
                StatusStrip1.Refresh()

                For i = 0 To dpomHod.Rows.Count - 1
                    'nacitaj OID
                    sOID = dpomHod.Rows(i).Item("Object")
                    dvalO = dpomHod.Rows(i).Item("myDate")

                    drowslo = dtablim.Select("Short_name = '" & sOID & "'")

                    ' Only CumA rows start a check, so each object, date and depth is evaluated
                    ' once even though the CumB row sits in the same table. Objects without a
                    ' limit row are skipped.
                    If drowslo.Count > 0 AndAlso dpomHod.Rows(i).Item("Parameter") = spomA Then
                        ' Every row of the object dated before the current row's date, newest
                        ' first, so element 0 carries the previous reading date. The lookup runs
                        ' again for the CumA row of every depth.
                        drowslh = dpomHod.Select("Object = '" & sOID & "' AND myDate < '" & Format(dvalO, "yyyy-MM-dd HH:mm:ss") & "'", "myDate DESC")
                        ' Nothing for a Date is Date.MinValue, so the test below passes only when
                        ' an earlier date was found. The first date in the chosen range has no
                        ' earlier row in dpomHod and is never checked.
                        Dim dvalOp As Date = Nothing
                        If drowslh.Count > 0 Then
                            dvalOp = Date.Parse(drowslh(0).Item("myDate"))
                        End If
                        If dvalOp > Nothing Then
                            ' Depth is turned into text for the filter expression, which needs "."
                            ' as the decimal separator. Under a culture that writes 2,5 the
                            ' expression gets 2.5.
                            drowslh = dpomHod.Select("Object = '" & sOID & "' AND myDate = '" & Format(dvalOp, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " &
                                                     dpomHod.Rows(i).Item("Depth").ToString.Replace(",", "."))
                            ' Exactly one CumA and one CumB row must exist at that depth on the
                            ' previous date. With a missing or duplicated reading, the depth is
                            ' skipped.
                            If drowslh.Count = 2 Then
                                Dim drowA, drowB As DataRow()
                                'najprv vyber predosly datum a cislo parametra cum_A
                                'potom vyber predosly datum a cislo parametra cum_B
                                'ak su obidva vyplnene, tak mozno pokracujem v tom, ze najdem rovnaku hlbku pre akt. datum cum_A čo chcem zratať a odpočítam od predošlého datumu a dtto cum_B
                                drowA = dpomHod.Select("Object = '" & sOID & "' AND myDate = '" & Format(dvalOp, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " &
                                                     dpomHod.Rows(i).Item("Depth").ToString.Replace(",", ".") & " AND Parameter = '" & spomA & "'")
                                drowB = dpomHod.Select("Object = '" & sOID & "' AND myDate = '" & Format(dvalOp, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " &
                                                     dpomHod.Rows(i).Item("Depth").ToString.Replace(",", ".") & " AND Parameter = '" & spomB & "'")

                                If drowA.Count > 0 Then
                                    If drowB.Count > 0 Then
                                        Dim drowNowA, drowNowB As DataRow()
                                        ' The current CumA and CumB values are looked up by date
                                        ' and depth rather than taken from row i, so both
                                        ' components come from the same search.
                                        drowNowA = dpomHod.Select("Object = '" & sOID & "' AND myDate = '" & Format(dvalO, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " &
                                                             dpomHod.Rows(i).Item("Depth").ToString.Replace(",", ".") & " AND Parameter = '" & spomA & "'")
                                        drowNowB = dpomHod.Select("Object = '" & sOID & "' AND myDate = '" & Format(dvalO, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " &
                                                             dpomHod.Rows(i).Item("Depth").ToString.Replace(",", ".") & " AND Parameter = '" & spomB & "'")

                                        If drowNowA.Count > 0 Then
                                            If drowNowB.Count > 0 Then
                                                'tu nasleduje vypocet
                                                ' Aktualny rozdiel hodnôt CumA nového meraného snímača a rovnakého snímača z predchádzajúceho merania
                                                dHodA = drowA(0).Item("ValPar") - drowNowA(0).Item("ValPar")
                                                ' Aktualny rozdiel hodnôt CumB nového meraného snímača a rovnakého snímača z predchádzajúceho merania

                                                dHodB = drowB(0).Item("ValPar") - drowNowB(0).Item("ValPar")

                                                ' The movement is the length of the change vector,
                                                ' so the signs do not matter. For example, a CumA
                                                ' change from 12.0 to 9.0 gives dHodA = 3. A CumB
                                                ' change from 5.0 to 9.0 gives dHodB = -4. Together
                                                ' they give a movement of 5.
                                                hodnota = Math.Sqrt(dHodA ^ 2 + dHodB ^ 2)

                                                ' Reaching the limit counts: with Max 5, a movement
                                                ' of exactly 5 is reported.
                                                If hodnota >= drowslo(0).Item("Max") Then
                                                    ' The indexes follow the column order of
                                                    ' SestavVystTabKontrolyLimitu, whose column names
                                                    ' are localized, so the row is filled by position.
                                                    Dim dRowInsert As DataRow = dpom.NewRow
                                                    dRowInsert(0) = sOID
                                                    dRowInsert(1) = cbInclinoMonit.SelectedItem
                                                    dRowInsert(2) = cbInclinoArea.SelectedItem
                                                    dRowInsert(3) = dvalO
                                                    dRowInsert(4) = dpomHod.Rows(i).Item("Depth")
                                                    dRowInsert(5) = drowslo(0).Item("Max")
                                                    ' The row stores a rounded value, while the
                                                    ' comparison above used the unrounded one. A
                                                    ' movement of 4.96 against a Max of 5 is therefore
                                                    ' not reported, even though it would show as 5.0.
                                                    dRowInsert(6) = Math.Round(hodnota, 1)
                                                    dRowInsert(7) = LocRM.GetString("sMsg39_fInklinoEdit")
                                                    dpom.Rows.Add(dRowInsert)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ProgressBar1.Increment(1)
                    StatusStrip1.Refresh()
                Next
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                ProgressBar1.Value = 0
                StatusStrip1.Refresh()
                Return dpom
            End If
        End If
        ' This path is reached when there are no points or no limits. It resets the cursor and bar
        ' in the same way as the success path.
        Cursor.Current = Cursors.Default
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the empty result table with eight typed columns. getHtmlInclino writes the same
    ''' localized labels in the same order as its header.
    ''' </summary>
    Private Function SestavVystTabKontrolyLimitu() As DataTable

        Dim dpom As New DataTable
        Dim ColNam As DataColumn

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("myObject")
        ColNam.DataType = System.Type.GetType("System.String")
        dpom.Columns.Add(ColNam)

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("TypMon")
        ColNam.DataType = System.Type.GetType("System.String")
        dpom.Columns.Add(ColNam)

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("Area")
        ColNam.DataType = System.Type.GetType("System.String")
        dpom.Columns.Add(ColNam)

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("myDate")
        ColNam.DataType = System.Type.GetType("System.DateTime")
        dpom.Columns.Add(ColNam)

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("Depth")
        ColNam.DataType = System.Type.GetType("System.Double")
        dpom.Columns.Add(ColNam)

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("LimitValue")
        ColNam.DataType = System.Type.GetType("System.Double")
        dpom.Columns.Add(ColNam)

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("Movement")
        ColNam.DataType = System.Type.GetType("System.Double")
        dpom.Columns.Add(ColNam)

        ColNam = New DataColumn
        ColNam.ColumnName = LocRM.GetString("myComment")
        ColNam.DataType = System.Type.GetType("System.String")
        dpom.Columns.Add(ColNam)

        Return dpom

    End Function

    ''' <summary>
    ''' Returns every CumA and CumB reading of the given objects within the date pickers' range,
    ''' sorted by OID, date, parameter and depth. lOID must hold at least one OID, because the trim
    ''' below removes the last two characters of the built text.
    ''' </summary>
    Private Function ZiskejTabulkuDatZDB(lOID As List(Of Integer), ParName_CumA As String, ParName_CumB As String) As DataTable

        'nacitanie vsetkych datovych hodnot pre vsetky objekty medzi zvolenymi datumami z databazy
        Dim dpom As New DataTable
        Dim sOID As String
        Dim StringSelect As String
        Dim da As MySqlDataAdapter

        sOID = "In ("

        For Each iOID In lOID
            sOID += iOID & ", "
        Next

        sOID = Strings.Left(sOID, Len(sOID) - 2)
        sOID = sOID & ")"

        ' Only the date part of both pickers is used in the filter. The range includes both whole
        ' days, from 0:00:00 of From to 23:59:59 of To, as SestavWhere does.
        StringSelect = "SELECT OID, Object, myDate, Parameter, Depth, ValPar FROM vSampleValue_" & UserName &
        " WHERE OID " & sOID & " AND Parameter In (@CumA, @CumB) AND myDate >= '" & Format(dtpInclinoFrom.Value, "yyyy-MM-dd") &
        "' AND myDate <= '" & Format(dtpInclinoTo.Value, "yyyy-MM-dd") & " 23:59:59' ORDER BY OID, myDate, Parameter, Depth;"

        ' The parameter names go in as command parameters, while the OID list and the dates are
        ' written into the text.
        da = New MySqlDataAdapter(StringSelect, conn)
        da.SelectCommand.Parameters.AddWithValue("@CumA", ParName_CumA)
        da.SelectCommand.Parameters.AddWithValue("@CumB", ParName_CumB)
        dpom.Clear()
        da.Fill(dpom)

        Return dpom

    End Function

    ''' <summary>
    ''' Shared, so it uses no form state. It always starts with the localized message, and for an
    ''' empty table it returns just that message. Any exception, including one from a Nothing table,
    ''' makes it return Nothing instead of partial HTML.
    ''' </summary>
    Public Shared Function getHtmlInclino(dt As DataTable) As String

        Try
            Dim sResult As String
            sResult = "<font>" & LocRM.GetString("sMsg2_fOverLimit") & " </font><br><br>"
            If dt.Rows.Count = 0 Then Return sResult

            Dim sTabBeg = "<table style=""border-collapse:collapse; text-align:center;"" >"
            Dim sTabEnd = "</table>"
            Dim sRowBeg = "<tr style =""background-color:#6FA1D2; color:#ffffff;"">"
            Dim sRowEnd = "</tr>"
            Dim sRowContentBeg = "<tr style =""color:#555555;"">"
            Dim sRowContentEnd = "</tr>"
            Dim sColBeg = "<td style="" border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;"">"
            Dim sColEnd = "</td>"

            'Append Header
            sResult += sTabBeg
            sResult += sRowBeg

            sResult += sColBeg + LocRM.GetString("myObject") + sColEnd
            sResult += sColBeg + LocRM.GetString("TypMon") + sColEnd
            sResult += sColBeg + LocRM.GetString("Area") + sColEnd
            sResult += sColBeg + LocRM.GetString("myDate") + sColEnd
            sResult += sColBeg + LocRM.GetString("Depth") + sColEnd
            sResult += sColBeg + LocRM.GetString("LimitValue") + sColEnd
            sResult += sColBeg + LocRM.GetString("Movement") + sColEnd
            sResult += sColBeg + LocRM.GetString("myComment") + sColEnd
            sResult += sRowEnd

            'Append Body
            For Each row As DataRow In dt.Rows
                sResult += sRowContentBeg
                ' Every column is written in table order. The body lines up with the eight header
                ' cells only for tables shaped by SestavVystTabKontrolyLimitu.
                For i As Integer = 0 To dt.Columns.Count - 1
                    sResult = sResult & sColBeg & row(i) & sColEnd
                Next
                sResult += sRowContentEnd
            Next

            'Close tags
            sResult += sTabEnd

            Return sResult

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads the areas that have a monitoring type written by fConvergence into the dtArea field
    ''' and adds their names to the area combo box. When exactly one row comes back, it selects that
    ''' area and locks the box.
    ''' </summary>
    Private Sub ConvergReadArea()
        ' The LEFT JOINs keep areas whose Proj matches neither projection table, with those
        ' columns left null. The INNER JOIN drops areas without an fConvergence type.
        Dim strSQL = "SELECT `vUser_areas_" & UserName & "`.Area, " &
                     "epsg.EPSG AS epsgE, epsg.Descript AS epsgD, " &
                     "esri.EPSG AS esriE, esri.Descript AS esriD, " &
                     "myType AS TypMonit, Lang FROM " &
                    "`vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG " &
                    "INNER JOIN vTypMon_" & UserName & " ON `vUser_areas_" & UserName & "`.Area = vTypMon_" & UserName & ".Area " &
                    "WHERE FormWrite = 'fConvergence' " &
                    "GROUP BY Area, epsgE, epsgD, esriE, esriD, myType, Lang;"

        Dim da As New MySqlDataAdapter(strSQL, conn)
        dtArea = New DataTable
        dtArea.Clear()
        da.Fill(dtArea)

        'And populate Combobox with areas
        For i = 0 To dtArea.Rows.Count - 1
            ' An area can appear in several rows, one for each type or language, and the box is
            ' not cleared here. The Contains check keeps each name listed once, even when this
            ' method is called more than once.
            If Not cbConvergArea.Items.Contains(dtArea.Rows(i).Item("Area").ToString) Then cbConvergArea.Items.Add(dtArea.Rows(i).Item("Area").ToString)
        Next

        ' The lock depends on the row count, not on distinct areas. An area with two convergence
        ' types returns two rows and leaves the box enabled.
        If dtArea.Rows.Count = 1 Then
            cbConvergArea.SelectedItem = dtArea.Rows(0).Item("Area")
            cbConvergArea.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Refills the monitoring-type combo box with the fConvergence types of sArea, ordered by TID.
    ''' </summary>
    Private Sub ConvergReadTypMonit(sArea As String)
        Dim strSQL As String
        Dim da As MySqlDataAdapter

        ' Načítanie objektov/postov zvolenej oblasti zvoleného typu monitoringu
        strSQL = "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs FROM vTypMon_" & UserName &
                 " INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type " &
                 "AND vTypMon_" & UserName & ".Area = Objects_pnts.Area " &
                 "WHERE vTypMon_" & UserName & ".Area = @Area AND FormWrite = 'fConvergence'" &
                 "GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"

        Dim myTable As New DataTable  'datová tabuľka pre naplnenie obsahom z databázy

        ' The INNER JOIN with Objects_pnts lists only types that have at least one point in the
        ' area. NumObjs holds that count.
        da = New MySqlDataAdapter(strSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(myTable)

        ' The selection is cleared before the items, so no earlier type stays selected after the
        ' list is refilled.
        cbConvergMonit.SelectedItem = Nothing
        cbConvergMonit.Items.Clear()
        For i = 0 To myTable.Rows.Count - 1
            cbConvergMonit.Items.Add(myTable.Rows(i).Item("myType"))
        Next

        ' A single type is selected and locked. Otherwise the box is enabled again, which also
        ' undoes a lock left from a previously chosen area.
        If myTable.Rows.Count = 1 Then
            cbConvergMonit.SelectedItem = myTable.Rows(0).Item("myType")
            cbConvergMonit.Enabled = False
        Else
            cbConvergMonit.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Shows the alert recipients stored for the given area and monitoring type as checkable rows
    ''' in the list view.
    ''' </summary>
    Private Sub ConvergReadRecipients(ByVal sArea As String, ByVal sType As String)
        Dim strSQL = "SELECT AlertRecipients.Name, AlertRecipients.Email  
                FROM AlertRecipients WHERE AlertRecipients.Area = @Area AND AlertRecipients.TypMon = @TypMon;"

        Dim da As New MySqlDataAdapter(strSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@TypMon", sType)
        Dim dta As New DataTable()
        dta.Clear()
        da.Fill(dta)

        Dim imgListSmall = New ImageList()
        Dim imgListLarge = New ImageList()

        ' Clear removes the columns as well as the items, so the settings and both columns are set
        ' up again on each call.
        lvConvergRecipients.Clear()
        lvConvergRecipients.View = View.Details
        lvConvergRecipients.LabelEdit = False
        lvConvergRecipients.AllowColumnReorder = True
        lvConvergRecipients.CheckBoxes = True
        lvConvergRecipients.FullRowSelect = True
        lvConvergRecipients.GridLines = True

        lvConvergRecipients.SmallImageList = imgListSmall
        lvConvergRecipients.LargeImageList = imgListLarge
        lvConvergRecipients.MultiSelect = True

        lvConvergRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvConvergRecipients.Columns.Add("Email")

        If dta.Rows.Count > 0 Then
            For i = 0 To dta.Rows.Count - 1
                Dim LVitem As New ListViewItem(dta.Rows(i).Item("Name").ToString)
                Dim lvsub As New ListViewItem.ListViewSubItem()
                ' The e-mail address becomes the second column of the row, after the name column.
                lvsub.Text = dta.Rows(i).Item("Email")
                LVitem.SubItems.Add(lvsub)
                lvConvergRecipients.Items.AddRange(New ListViewItem() {LVitem})
            Next
        End If
        ' The columns are sized to their content after the rows are added, so the widths follow
        ' the longest name and address.
        lvConvergRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

End Class
