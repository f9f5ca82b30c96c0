' Checks the rows pasted into the dgvImportData grid before import, using row 0 as a row of combo
' cells whose values name each column's role (object, date, time and others). Each routine first
' sets the data start row from chbHeader and finds role columns by searching row 0. It then reads
' data rows from that start up to the row before the grid's last one. KontrolaMultiObjektDateTime
' and KontrolaHodnot colour faulty cells, give them tooltips and report through message boxes,
' while myColorObjects only shades the object column. KontrolaPocatecnihoData queries conn,
' filtered by the area, type, tube and mouth combo boxes and the vSampleValue_ table for the
' current UserName, to list points whose first date in the file is later than their earliest
' stored date.
Imports AxMapWinGIS
Imports MapWinGIS
Imports MySql.Data.MySqlClient

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False and marks cells when two data rows share the same object, date and time.
    ''' Repeats are found by comparing the full list with its distinct copy, so the grid is walked
    ''' for marking only when a repeat exists.
    ''' </summary>
    Private Function KontrolaMultiObjektDateTime() As Boolean
        Dim bAllOK As Boolean = True
        Dim nObj As Integer = 0, nDate As Integer = 0, nTime As Integer = 0
        ' Row 0 holds the role combo cells, so data starts at row 1, or at row 2 when chbHeader
        ' says row 1 is a header line.
        Dim iStart As Integer = 1
        Dim listOfObjDT1 As List(Of myObjDateTime)
        Dim listOfObjDT2 As List(Of myObjDateTime)
        Dim myCbo As DataGridViewComboBoxCell

        If chbHeader.Checked = True Then
            iStart = 2
        End If

        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚLY BYT OBJECTY
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            ' Role labels are matched as lower-case substrings, so the leftmost column whose role
            ' contains the localized object label wins; if none matches, nObj stays 0 and column 0
            ' is read as the object column.
            myCbo = New DataGridViewComboBoxCell
            myCbo = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCbo.Value) = False Then
                If myCbo.Value.ToString.ToLower.Contains(LocRM.GetString("myObject").ToLower) = True Then
                    nObj = i
                    Exit For
                End If
            End If
        Next i

        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚLA BÝT DATA
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            ' The date and time columns are searched the same way, with the same fallback to
            ' column 0.
            myCbo = New DataGridViewComboBoxCell
            myCbo = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCbo.Value) = False Then
                If myCbo.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) = True Then
                    nDate = i
                    Exit For
                End If
            End If
        Next i

        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚL BÝT ČAS
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            myCbo = New DataGridViewComboBoxCell
            myCbo = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCbo.Value) = False Then
                If myCbo.Value.ToString.ToLower.Contains(LocRM.GetString("myTime").ToLower) = True Then
                    nTime = i
                    Exit For
                End If
            End If
        Next i

        '**** ZJIŠTĚNÍ DUPLICITNÍCH POZOROVÁNÍ
        listOfObjDT1 = New List(Of myObjDateTime)
        ' The loop stops at Count - 2, so the grid's last row is never read; raw cell values are
        ' passed, and how they compare is left to myObjDateTime.
        For i As Integer = iStart To dgvImportData.Rows.Count - 2
            listOfObjDT1.Add(New myObjDateTime(dgvImportData.Rows(i).Cells(nObj).Value, dgvImportData.Rows(i).Cells(nDate).Value, dgvImportData.Rows(i).Cells(nTime).Value))
        Next i
        listOfObjDT2 = New List(Of myObjDateTime)
        ' Distinct relies on myObjDateTime's own equality; for example, five rows with one
        ' repeated triple give counts 5 and 4, which sends control into the marking block.
        listOfObjDT2 = listOfObjDT1.Distinct.ToList

        If listOfObjDT1.Count <> listOfObjDT2.Count Then
            ' Sorting needs myObjDateTime to be comparable and brings equal triples next to each
            ' other, which the neighbour test below depends on.
            listOfObjDT1.Sort()

            For i As Integer = 1 To listOfObjDT1.Count - 1
                ' Neighbours in the sorted list are compared on point, date and time, and the grid
                ' rows marked below are those that equal item i on point, date and time together.
                If listOfObjDT1.Item(i).ObjData = listOfObjDT1.Item(i - 1).ObjData _
                    AndAlso listOfObjDT1.Item(i).DateData = listOfObjDT1.Item(i - 1).DateData _
                    AndAlso listOfObjDT1.Item(i).TimeData = listOfObjDT1.Item(i - 1).TimeData Then

                    ' Each matching neighbour pair triggers a full pass over the grid; with three
                    ' equal rows the pass runs twice and paints the same cells again.
                    For j As Integer = iStart To dgvImportData.Rows.Count - 2
                        ' A failure while comparing one row's values is swallowed, so that row is
                        ' left unmarked and the scan goes on.
                        Try

                            If dgvImportData.Rows(j).Cells(nObj).Value = listOfObjDT1.Item(i).ObjData AndAlso
                            dgvImportData.Rows(j).Cells(nDate).Value = listOfObjDT1.Item(i).DateData AndAlso
                            dgvImportData.Rows(j).Cells(nTime).Value = listOfObjDT1.Item(i).TimeData Then
                                dgvImportData.Rows(j).Cells(nObj).Style.BackColor = Color.OrangeRed
                                dgvImportData.Rows(j).Cells(nDate).Style.BackColor = Color.OrangeRed
                                dgvImportData.Rows(j).Cells(nTime).Style.BackColor = Color.OrangeRed

                                dgvImportData.Rows(j).Cells(nObj).ToolTipText = LocRM.GetString("sMsg23_fConvergence")
                                dgvImportData.Rows(j).Cells(nDate).ToolTipText = LocRM.GetString("sMsg23_fConvergence")
                                dgvImportData.Rows(j).Cells(nTime).ToolTipText = LocRM.GetString("sMsg23_fConvergence")
                                bAllOK = False
                            End If
                        Catch ex As Exception

                        End Try

                    Next j
                End If
            Next i
        End If

        ' The summary warning appears once, after all marking, and only when some repeat was
        ' found.
        If bAllOK = False Then MsgBox(LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly,
               LocRM.GetString("sLbl1_fConvergence"))
        Return bAllOK

    End Function

    ''' <summary>
    ''' Requires every cell to be numeric in each column whose role is set but is not object, date,
    ''' time, comment or the sLbl13_fASCIIDataImportOption label; columns with an empty role cell
    ''' are skipped. With sTyp = "import" the user may accept the faults, while any other value only
    ''' informs.
    ''' </summary>
    Private Function KontrolaHodnot(sTyp As String) As Boolean

        Dim bAllOK As Boolean = True
        Dim iStart As Integer = 1
        Dim myCbo As DataGridViewComboBoxCell

        If chbHeader.Checked = True Then
            iStart = 2
        End If
        '**** MÁME TO, CO POTŘEBUJEM? TAK SE PODÍVÁME DO JEDNOTLIVÝCH SLOUPCŮ, JESTLI JSOU VŠECHNY VALIDNÍ
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            myCbo = New DataGridViewComboBoxCell
            myCbo = dgvImportData.Rows(0).Cells(i)

            If IsNothing(myCbo.Value) = False Then
                ' Unlike the column searches elsewhere, these are exact lower-case matches plus
                ' one case-sensitive comparison with the sLbl13 label; a match falls into the
                ' empty Then branch, so only the Else branch checks values.
                If Not (myCbo.Value.ToString.ToLower <> LocRM.GetString("myObject").ToLower AndAlso
                        myCbo.Value.ToString.ToLower <> LocRM.GetString("myDate").ToLower AndAlso
                         myCbo.Value.ToString.ToLower <> LocRM.GetString("myTime").ToLower AndAlso
                            myCbo.Value.ToString.ToLower <> "comment") OrElse
                                myCbo.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then

                Else
                    For j As Integer = iStart To dgvImportData.Rows.Count - 2
                        ' A cell that IsNumeric rejects is painted yellow and gets a tooltip, but
                        ' the scan goes on so that every faulty cell in the column is marked.
                        If Not IsNumeric(dgvImportData.Rows(j).Cells(i).Value) Then
                            dgvImportData.Rows(j).Cells(i).Style.BackColor = Color.Yellow
                            dgvImportData.Rows(j).Cells(i).ToolTipText = LocRM.GetString("sMsg24_fConvergence")
                            bAllOK = False
                        End If
                    Next j
                End If

            End If
        Next i

        '**** ZOBRAZENÍ INFORMACE, POKUD JE NĚCO NEOK
        If bAllOK = False Then

            If sTyp = "import" Then
                ' Answering Yes turns the result back to True, so the import may go on even though
                ' the yellow cells stay marked.
                If MsgBox(LocRM.GetString("sMsg26_fConvergence"), MsgBoxStyle.YesNo,
                      LocRM.GetString("sLbl1_fConvergence")) = vbYes Then bAllOK = True
            Else
                ' For other callers the message only informs, and the method still returns False.
                MsgBox(LocRM.GetString("sMsg27_fConvergence"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fConvergence"))
            End If
        End If

        Return bAllOK

    End Function

    ''' <summary>
    ''' Gives each run of consecutive rows with the same object a background colour drawn at random
    ''' from the named colours, so blocks belonging to one point stand out.
    ''' </summary>
    Private Sub myColorObjects()
        Dim nObj As Integer = 0
        Dim iStart As Integer = 1

        If chbHeader.Checked = True Then
            iStart = 2
        End If

        Dim myCbo As DataGridViewComboBoxCell

        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚLY BYT OBJECTY
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            myCbo = New DataGridViewComboBoxCell
            myCbo = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCbo.Value) = False Then
                If myCbo.Value.ToString.ToLower.Contains(LocRM.GetString("myObject").ToLower) = True Then
                    nObj = i
                    Exit For
                End If
            End If
        Next i

        Dim myColorList As List(Of String)

        'pro každý object jedna barva
        myColorList = New List(Of String)

        ' Reflection over Color collects the names of its Color-typed properties, which are the
        ' named colours, leaving out Transparent so that every pick is visible.
        Dim type As Type = GetType(System.Drawing.Color)
        Dim properties() As System.Reflection.PropertyInfo = type.GetProperties()

        For Each col As System.Reflection.PropertyInfo In properties
            If col.PropertyType.Name = "Color" And col.Name <> "Transparent" Then myColorList.Add(col.Name)
        Next

        Dim sObjName As String = dgvImportData.Rows(iStart).Cells(nObj).Value
        Dim myRandom As Random = New Random()
        ' Random.Next(0, Count) yields an index from 0 to Count - 1, so any named colour can be
        ' drawn.
        Dim myAbsColor As System.Drawing.Color = System.Drawing.Color.FromName(myColorList.Item(myRandom.Next(0, myColorList.Count)))
        Dim myTempColor As Color

        ' Dark colours are lightened: each channel becomes (value + 50) * 1.25, capped at 255. A
        ' channel of 0 gives 62.5, stored as 62 because Integer conversion rounds half to even,
        ' and 160 gives 262.5, capped to 255; a brightness of 0.75 or more keeps the colour as it
        ' is.
        If myAbsColor.GetBrightness < 0.75 Then
            myTempColor = Color.FromArgb(myAbsColor.A,
                    Math.Min((myAbsColor.R + 50) * 1.25, 255),
                    Math.Min((myAbsColor.G + 50) * 1.25, 255),
                    Math.Min((myAbsColor.B + 50) * 1.25, 255))
        Else
            myTempColor = myAbsColor
        End If

        ' Rows are compared only with the previous object name, so an object that reappears after
        ' another one gets a fresh colour, and two neighbouring blocks may by chance draw the same
        ' colour.
        For i As Integer = iStart To dgvImportData.Rows.Count - 2
            If sObjName = dgvImportData.Rows(i).Cells(nObj).Value Then
                dgvImportData.Rows(i).Cells(nObj).Style.BackColor = myTempColor
            Else
                ' Refresh repaints the grid before and after each new colour, so the shading shows
                ' while the loop is still running.
                dgvImportData.Refresh()
                myRandom = New Random(myRandom.Next())
                myAbsColor = System.Drawing.Color.FromName(myColorList.Item(myRandom.Next(0, myColorList.Count)))

                If myAbsColor.GetBrightness < 0.75 Then
                    myTempColor = Color.FromArgb(myAbsColor.A,
                        Math.Min((myAbsColor.R + 50) * 1.25, 255),
                        Math.Min((myAbsColor.G + 50) * 1.25, 255),
                        Math.Min((myAbsColor.B + 50) * 1.25, 255))
                Else
                    myTempColor = myAbsColor
                End If

                sObjName = dgvImportData.Rows(i).Cells(nObj).Value
                dgvImportData.Rows(i).Cells(nObj).Style.BackColor = myTempColor
                dgvImportData.Refresh()
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns a table with one row per point whose first date in the grid is later than its
    ''' earliest stored date. The table's TableName carries the overall verdict: Can_FIX, or NO_FIX
    ''' when a listed point has a single distinct SID or no count at all. bShowTable decides whether
    ''' a non-empty result is shown in a modal fViewTable_mini window.
    ''' </summary>
    Private Function KontrolaPocatecnihoData(bShowTable As Boolean) As DataTable

        Dim nObj As Integer = 0, nZero As Integer = 0, nDate As Integer = 0, nTime As Integer = 0
        Dim iStart As Integer = 1, nFCSPoints As Integer = 0
        Dim dFirstDate As Date
        Dim myCboAll As DataGridViewComboBoxCell
        Dim dtImportFromExcel As DataTable
        Dim myDataColumn As DataColumn
        Dim listOfObject As List(Of String)
        Dim list2OfObjects As List(Of String)

        If chbHeader.Checked = True Then
            iStart = 2
        End If

        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚLY BYT OBJECTY
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            myCboAll = New DataGridViewComboBoxCell
            myCboAll = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCboAll.Value) = False Then
                If myCboAll.Value.ToString.ToLower.Contains(LocRM.GetString("myObject").ToLower) = True Then
                    nObj = i
                    Exit For
                End If
            End If
        Next i

        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚLY BYT ZERO FLAGY
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            myCboAll = New DataGridViewComboBoxCell
            myCboAll = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCboAll.Value) = False Then
                If myCboAll.Value.ToString.ToLower.Contains("zero_flag") = True Then
                    nZero = i
                    Exit For
                End If
            End If
        Next i

        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚLY BYT DATUM
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            myCboAll = New DataGridViewComboBoxCell
            myCboAll = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCboAll.Value) = False Then
                If myCboAll.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) = True Then
                    nDate = i
                    Exit For
                End If
            End If
        Next i


        '**** ZJISTĚNÍ SLOUPCE V NĚM BY MĚLY BYT ČAS
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            myCboAll = New DataGridViewComboBoxCell
            myCboAll = dgvImportData.Rows(0).Cells(i)
            If IsNothing(myCboAll.Value) = False Then
                If myCboAll.Value.ToString.ToLower.Contains(LocRM.GetString("myTime").ToLower) = True Then
                    nTime = i
                    Exit For
                End If
            End If
        Next i

        '**** VYTVOŘENÍ TABULKY S POČÁTKY, kde se přidávají data potřebná pro import
        dtImportFromExcel = New DataTable
        dtImportFromExcel.Clear()

        ' Columns are added in this order because rows are later filled by index 0 to 4: point
        ' name, OID, earliest stored date, first date in the file, and the distinct-SID count. The
        ' last column is a String so that it can also hold "n/a".
        myDataColumn = New DataColumn
        myDataColumn.ColumnName = "Bod"
        myDataColumn.DataType = System.Type.GetType("System.String")
        dtImportFromExcel.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn
        myDataColumn.ColumnName = "OID"
        myDataColumn.DataType = System.Type.GetType("System.Double")
        dtImportFromExcel.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn
        myDataColumn.ColumnName = "Datum_v_DB"
        myDataColumn.DataType = System.Type.GetType("System.String")
        dtImportFromExcel.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn
        myDataColumn.ColumnName = "Datum_v_souboru"
        myDataColumn.DataType = System.Type.GetType("System.String")
        dtImportFromExcel.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn
        myDataColumn.ColumnName = "Pocet_zaznamu_v_SampleTab"
        myDataColumn.DataType = System.Type.GetType("System.String")
        dtImportFromExcel.Columns.Add(myDataColumn)


        '********* připrava listu na kompresi s where do readeru pro načtení OID
        listOfObject = New List(Of String)

        ' Object names from every data row are collected and reduced with Distinct, so each point
        ' appears once in the SQL filter and in the final loop.
        For i As Integer = iStart To dgvImportData.Rows.Count - 2
            listOfObject.Add(dgvImportData.Rows(i).Cells(nObj).Value)
        Next

        list2OfObjects = New List(Of String)
        list2OfObjects = listOfObject.Distinct.ToList

        '**** vytvoření where podmínky, která je použita zde i dále
        Dim sWhere As String = "In ("

        For n As Integer = 0 To list2OfObjects.Count - 1
            ' One named parameter is listed per distinct object; two objects give "In (@Obj0,
            ' @Obj1, ", and the next statement trims the final comma and space to "In (@Obj0,
            ' @Obj1)".
            sWhere = sWhere & "@Obj" & n & ", "
        Next n

        'zde odtranit posledí dvojici znaků
        sWhere = Microsoft.VisualBasic.Left(sWhere, Len(sWhere) - 2) & ")"


        '**** Tabulka pro nalezení objects OID, abky se pak mohla reálně najit data
        Dim dtDBObjects As DataTable
        Dim myAdapter As MySqlDataAdapter
        Dim sSQLString As String

        dtDBObjects = New DataTable

        sSQLString = "SELECT OID, Short_name " &
            "FROM Objects_pnts " &
            "WHERE Short_name " & sWhere & " AND " &
                "Area = @Area AND " &
                "Type = @Type AND " &
                "Tube = @Tube AND " &
                "Mouth = @Mouth;"

        myAdapter = New MySqlDataAdapter(sSQLString, conn)
        For n As Integer = 0 To list2OfObjects.Count - 1
            ' Parameters are bound by the same index n used to build the placeholders, and a
            ' Nothing name is sent as an empty string.
            myAdapter.SelectCommand.Parameters.AddWithValue("@Obj" & n, If(list2OfObjects.Item(n), ""))
        Next n
        ' Points are found only when they also match the currently selected area, monitoring type,
        ' tube and mouth.
        myAdapter.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        myAdapter.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))
        myAdapter.SelectCommand.Parameters.AddWithValue("@Tube", Convert.ToString(cbTunnelTube.SelectedItem))
        myAdapter.SelectCommand.Parameters.AddWithValue("@Mouth", Convert.ToString(cbTunnelMouth.SelectedItem))

        dtDBObjects.Clear()
        myAdapter.Fill(dtDBObjects)

        ' The status starts as Can_FIX and only ever changes to NO_FIX, so a single weak point
        ' decides the whole result.
        Dim sStatus As String = "Can_FIX"

        'Provadění pouze v případě, že nejaké body existují
        If dtDBObjects.Rows.Count > 0 Then
            sWhere = "In ("

            For n As Integer = 0 To dtDBObjects.Rows.Count - 1
                ' The OIDs come from the database and are inserted as literals; OIDs 12 and 15
                ' give "In (12, 15)" after trimming.
                sWhere += dtDBObjects.Rows(n).Item("OID") & ", "
            Next

            'zde odtranit posledí dvojici znaků
            sWhere = Microsoft.VisualBasic.Left(sWhere, Len(sWhere) - 2) & ")"

            '**** PŘED ZAČÁTKEM SE ZÍSKÁ KOMPLETNÍ ŘEZ PŮVODNÍCH DAT
            Dim dtDBSampleValue As DataTable

            ' The inner query finds each OID's earliest myDate as Prvni, and the outer query joins
            ' it back by OID and groups by OID and Object, giving one row per point with its first
            ' stored date.
            sSQLString = "SELECT vSampleValue_" & UserName & ".OID, Object, FirstDate.Prvni " &
                "FROM vSampleValue_" & UserName & ", " &
                    "(SELECT vSampleValue_" & UserName & ".OID, Min(myDate) AS Prvni FROM vSampleValue_" & UserName & " " &
                        "WHERE vSampleValue_" & UserName & ".OID " & sWhere & " " &
                        "GROUP BY vSampleValue_" & UserName & ".OID) AS FirstDate " &
                "WHERE vSampleValue_" & UserName & ".OID " & sWhere & " AND " &
                    "vSampleValue_" & UserName & ".OID = FirstDate.OID " &
                "GROUP BY vSampleValue_" & UserName & ".OID, vSampleValue_" & UserName & ".Object;"

            myAdapter = New MySqlDataAdapter(sSQLString, conn)

            dtDBSampleValue = New DataTable
            dtDBSampleValue.Clear()
            myAdapter.Fill(dtDBSampleValue)

            '**** POČET ZÁZNAMŮ PRO JEDNOTLIVÉ BODY
            Dim dtDBInPointsValue As DataTable

            dtDBInPointsValue = New DataTable

            ' Counts distinct SID values per point; the count is read below as Num.
            sSQLString = "SELECT OID, Object, Count(Distinct SID) AS Num " &
                "FROM vSampleValue_" & UserName & " " &
                "WHERE OID " & sWhere & " " &
                "GROUP BY OID, Object;"

            myAdapter = New MySqlDataAdapter(sSQLString, conn)

            dtDBInPointsValue.Clear()
            myAdapter.Fill(dtDBInPointsValue)

            For j As Integer = 0 To list2OfObjects.Count - 1
                ' nFCSPoints starts at -1 and becomes the first matching row index, so only the
                ' first grid row of each object sets dFirstDate, even if later rows carry earlier
                ' dates.
                nFCSPoints = -1
                For i As Integer = iStart To dgvImportData.Rows.Count - 2
                    If list2OfObjects.Item(j) = dgvImportData.Rows(i).Cells(nObj).Value And nFCSPoints < 0 Then
                        nFCSPoints = i
                        ' Date.Parse reads the date and time cells joined by a space, using the
                        ' current culture; a pair it cannot read throws and ends the method.
                        dFirstDate = Date.Parse(dgvImportData.Rows(i).Cells(nDate).Value & " " & dgvImportData.Rows(i).Cells(nTime).Value)
                    End If
                Next i

                If dtDBSampleValue.Rows.Count > 0 Then
                    Dim dtTemp4 As DataRow()
                    ' Single quotes are doubled so that a name containing an apostrophe does not
                    ' break the DataTable.Select filter expression.
                    dtTemp4 = dtDBSampleValue.Select("Object = '" & Replace(list2OfObjects.Item(j), "'", "''") & "'")
                    If dtTemp4.Count > 0 Then
                        ' A point is reported only when the file starts strictly after the stored
                        ' data; a start later by even one second qualifies, while an equal or
                        ' earlier start does not.
                        If dFirstDate > CDate(dtTemp4(0).Item("Prvni")) Then
                            Dim newDataRow As DataRow = dtImportFromExcel.NewRow
                            newDataRow(0) = list2OfObjects.Item(j)
                            newDataRow(1) = dtTemp4(0).Item("OID")
                            newDataRow(2) = CDate(dtTemp4(0).Item("Prvni")).ToString("yyyy-MM-dd HH:mm:ss")
                            newDataRow(3) = dFirstDate.ToString("yyyy-MM-dd HH:mm:ss")

                            If dtDBInPointsValue.Rows.Count > 0 Then
                                Dim dtTemp2 As DataRow()
                                dtTemp2 = dtDBInPointsValue.Select("Object = '" & Replace(list2OfObjects.Item(j), "'", "''") & "'")
                                If dtTemp2.Count > 0 Then
                                    newDataRow(4) = dtTemp2(0).Item("Num")
                                    ' A point with just one distinct SID turns the whole result to
                                    ' NO_FIX, while its row is still added.
                                    If dtTemp2(0).Item("Num") = 1 Then
                                        sStatus = "NO_FIX"
                                    End If
                                Else
                                    ' Without a count for the point, the cell gets "n/a" and the
                                    ' status becomes NO_FIX as well.
                                    newDataRow(4) = "n/a"
                                    sStatus = "NO_FIX"
                                End If
                            Else
                                newDataRow(4) = "n/a"
                                sStatus = "NO_FIX"
                            End If

                            dtImportFromExcel.Rows.Add(newDataRow)
                        End If
                    End If
                End If
            Next j
        End If

        ' TableName carries the status to the caller along with the rows.
        dtImportFromExcel.TableName = sStatus

        If dtImportFromExcel.Rows.Count > 0 Then
            ' The preview is modal, so the method returns only after the user closes it.
            If bShowTable = True Then
                Dim f As fViewTable_mini
                f = New fViewTable_mini(dtImportFromExcel)
                f.ShowDialog()
            End If
        End If

        Return dtImportFromExcel

    End Function

End Class
