' Finds the sampling dates on which the selected boreholes (strBHs) in area strArea have every
' geochemistry parameter a caller needs, and fills the lvDates list with those dates. It can also
' load the measured values for chosen dates. Both paths query the user's vSampleValue view joined
' to the language's Parameter table in MySQL. Borehole and area values are bound as @bhN and @area
' placeholders by AddBHAreaParams. The placeholder list and the binding loop must walk strBHs in
' the same order, so each query string is built and bound from the same strBHs.
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one row per date and borehole listing the parameters present, marks the rows that
    ''' cover sNecessaryParams, and merges usable rows that share a date. It then shows each usable
    ''' date with its boreholes as a checkable lvDates item and sets the status label.
    ''' </summary>
    Private Sub CreateTabAvail4Geochem(ByVal sNecessaryParams As String())
        Dim dtTmp As New DataTable
        Dim dbAdapt As MySqlDataAdapter
        Dim strSQL As String

        'select sector
        Dim sSector As String = "In ("
        ' Sorts the caller's array in place.
        Array.Sort(sNecessaryParams)

        Dim iBH As Integer = 0
        ' Placeholders are numbered from @bh0 in strBHs order, which is the order AddBHAreaParams
        ' binds them.
        For Each stmBH As String In strBHs
            sSector = sSector & "@bh" & iBH & ","
            iBH += 1
        Next

        ' Drops the trailing comma, so two boreholes give "In (@bh0,@bh1)".
        sSector = Microsoft.VisualBasic.Left(sSector, Len(sSector) - 1) & ")"

        ' Returns one row per date and borehole, with the distinct matching parameter names joined
        ' by ";" in ParamsAvail. ORDER BY myDate keeps rows of one date next to each other, which
        ' the date merge below relies on. The LIMIT counts date-borehole rows, not dates.
        strSQL = "SELECT myDate, Object, group_concat(distinct Uni_name separator ';') As ParamsAvail FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` INNER JOIN Parameter_" & PublicSubsFcsVars.LangName & " ON `vSampleValue_" & PublicSubsFcsVars.UserName & "`.Parameter = Parameter_" & PublicSubsFcsVars.LangName & ".Param_name WHERE Object " & sSector & " And Area = @area And (Uni_name='Na' Or Uni_name='K' Or Uni_name='Ca' Or Uni_name='Mg' Or Uni_name ='Cl' Or Uni_name='NO3-N' Or Uni_name='NO3' Or Uni_name='HCO3' Or Uni_name='SO4' Or Uni_name='pH' Or Uni_name='pH_lab' Or Uni_name='pH_field' Or Uni_name='TDS' Or Uni_name='TDS_lab' Or Uni_name='TDS_field' Or Uni_name='N_Ammonium' Or Uni_name='NH4') GROUP BY myDate, Object ORDER BY myDate LIMIT " & PublicSubsFcsVars.iLimitAgregace & ";"

        dtTmp.Clear()
        dbAdapt = New MySqlDataAdapter(strSQL, PublicSubsFcsVars.conn)
        AddBHAreaParams(dbAdapt)
        dbAdapt.Fill(dtTmp)

        'adding column - ObjCount
        Dim tmpDataColumn As DataColumn
        tmpDataColumn = New System.Data.DataColumn()
        tmpDataColumn.ColumnName = "ObjCount"
        tmpDataColumn.DataType = System.Type.GetType("System.Double")
        dtTmp.Columns.Add(tmpDataColumn)

        'adding column - ObjAvail
        tmpDataColumn = New System.Data.DataColumn()
        tmpDataColumn.ColumnName = "ObjAvail"
        tmpDataColumn.DataType = System.Type.GetType("System.String")
        dtTmp.Columns.Add(tmpDataColumn)

        'adding column - CanBeUsed as per needed params
        tmpDataColumn = New System.Data.DataColumn()
        tmpDataColumn.ColumnName = "CanBeUsed"
        tmpDataColumn.DataType = System.Type.GetType("System.Double")
        ' Rows start as unusable (0) until every needed parameter is found.
        tmpDataColumn.DefaultValue = 0
        dtTmp.Columns.Add(tmpDataColumn)

        Dim splitter(0) As Char
        Dim DateFirst As Date
        Dim aParams() As String
        splitter(0) = ";"
        For i As Integer = 0 To dtTmp.Rows.Count - 1
            aParams = dtTmp.Rows(i)("ParamsAvail").ToString.Split(splitter)

            Dim lAvailParams As New List(Of String)(aParams)
            lAvailParams.Sort()

            Dim lNecessaryParams As New List(Of String)(sNecessaryParams)
            lNecessaryParams.Sort()

            ' ToArray iterates over snapshots, so removing from lNecessaryParams inside the loops
            ' does not disturb the enumeration.
            For Each stmPAvail As String In lAvailParams.ToArray
                For Each stmPNec As String In lNecessaryParams.ToArray
                    If stmPAvail = stmPNec Then
                        lNecessaryParams.Remove(stmPNec)

                        ' When the caller lists several variants of one quantity, finding any one
                        ' of them removes the others. Example: needed {Ca, NO3, NO3-N}, available
                        ' "Ca;NO3-N": Ca is removed, then NO3-N removes itself and NO3, leaving 0,
                        ' so the row is usable. A variant the caller did not list never counts.
                        Select Case stmPNec
                            Case "NO3"
                                lNecessaryParams.Remove("NO3-N")
                            Case "NO3-N"
                                lNecessaryParams.Remove("NO3")
                            Case "NH4"
                                lNecessaryParams.Remove("N_Ammonium")
                            Case "N_Ammonium"
                                lNecessaryParams.Remove("NH4")
                            Case "pH"
                                lNecessaryParams.Remove("pH_lab")
                                lNecessaryParams.Remove("pH_field")
                            Case "pH_lab"
                                lNecessaryParams.Remove("pH")
                                lNecessaryParams.Remove("pH_field")
                            Case "pH_field"
                                lNecessaryParams.Remove("pH")
                                lNecessaryParams.Remove("pH_lab")
                            Case "TDS"
                                lNecessaryParams.Remove("TDS_lab")
                                lNecessaryParams.Remove("TDS_field")
                            Case "TDS_lab"
                                lNecessaryParams.Remove("TDS")
                                lNecessaryParams.Remove("TDS_field")
                            Case "TDS_field"
                                lNecessaryParams.Remove("TDS")
                                lNecessaryParams.Remove("TDS_lab")
                        End Select

                        ' Each available name can satisfy at most one needed entry.
                        Exit For
                    End If
                Next
            Next

            ' Empty list means every needed parameter, or one of its listed variants, is present.
            If lNecessaryParams.Count = 0 Then
                dtTmp.Rows(i)("CanBeUsed") = 1
            End If
        Next

        Dim drRowsCanBeUsed As DataRow()
        Dim dtTmpFinal As New DataTable
        drRowsCanBeUsed = dtTmp.Select("CanBeUsed = 1")
        ' With two or more usable rows, rows of the same date are merged. One usable row gets its
        ' own fields filled. With none, nothing is listed.
        If drRowsCanBeUsed.Count > 1 Then
            ' Clone copies only the schema, so dtTmpFinal starts empty.
            dtTmpFinal = dtTmp.Clone
            ' Runs backwards over the rows. Delete only marks each row, and AcceptChanges removes
            ' them, leaving just the usable rows in date order.
            For iii As Integer = dtTmp.Rows.Count - 1 To 0 Step -1
                With dtTmp.Rows(iii)
                    If .Item("CanBeUsed") = 0 Then
                        .Delete()
                    End If
                End With
            Next
            dtTmp.AcceptChanges()

            ' Seeding with the first row's date makes that row join the first group instead of
            ' flushing an empty one.
            DateFirst = CDate(dtTmp.Rows(0).Item("myDate"))
            Dim lObjAvail As New List(Of String)
            Dim lParAvail As New List(Of String)
            For Each rowt As DataRow In dtTmp.Rows
                ' Same date as the previous row: collect its borehole and parameters into the
                ' current group.
                If rowt.Item("myDate") = DateFirst Then
                    lObjAvail.Add(rowt.Item("Object"))
                    Dim aParA() As String
                    aParA = rowt.Item("ParamsAvail").ToString.Split(";")
                    For Each stmPar As String In aParA
                        lParAvail.Add(stmPar)
                    Next
                Else
                    ' A new date closes the previous group. Example: (d1,A,"Ca;Na"),
                    ' (d1,B,"Ca;K"), then d2 gives a d1 row with ObjCount 2, ObjAvail "A,B" and
                    ' ParamsAvail "Ca;Na;K".
                    lObjAvail = lObjAvail.Distinct.ToList
                    Dim sObjAvail As String = ""
                    For Each stmOA As String In lObjAvail
                        sObjAvail = sObjAvail & stmOA & ","
                    Next
                    sObjAvail = Microsoft.VisualBasic.Left(sObjAvail, Len(sObjAvail) - 1)

                    lParAvail = lParAvail.Distinct.ToList
                    Dim sParAvail As String = ""
                    For Each stmPA As String In lParAvail
                        sParAvail = sParAvail & stmPA & ";"
                    Next
                    sParAvail = Microsoft.VisualBasic.Left(sParAvail, Len(sParAvail) - 1)

                    Dim rwNew As DataRow
                    rwNew = dtTmpFinal.NewRow
                    rwNew.Item("myDate") = DateFirst
                    rwNew.Item("ObjCount") = lObjAvail.Count
                    rwNew.Item("ObjAvail") = sObjAvail
                    rwNew.Item("ParamsAvail") = sParAvail
                    rwNew.Item("CanBeUsed") = 1
                    ' The Object column stays empty in merged rows. ObjAvail carries the boreholes
                    ' instead.
                    dtTmpFinal.Rows.Add(rwNew)

                    ' Starts the next group with the current row.
                    lParAvail = New List(Of String)
                    lObjAvail = New List(Of String)
                    lObjAvail.Add(rowt.Item("Object"))

                    Dim aParA() As String
                    aParA = rowt.Item("ParamsAvail").ToString.Split(";")
                    For Each stmPar As String In aParA
                        lParAvail.Add(stmPar)
                    Next
                End If
                ' Keeps the date of the row just handled, so the next row is compared against it.
                DateFirst = CDate(rowt.Item("myDate"))
            Next
            ' The last date has no later row to close its group, so it is written here.
            dtTmpFinal.Rows.Add(DateFirst, Nothing, String.Join(";", lParAvail.Distinct), lObjAvail.Distinct.Count, String.Join(",", lObjAvail.Distinct), 1)

        ElseIf drRowsCanBeUsed.Count = 1 Then
            ' Copy keeps every row in order, so the index found in dtTmp points to the same row in
            ' dtTmpFinal. Unusable rows stay but are skipped when listing.
            dtTmpFinal = dtTmp.Copy
            Dim iUsed As Integer = dtTmp.Rows.IndexOf(drRowsCanBeUsed(0))
            dtTmpFinal.Rows(iUsed).Item("ObjCount") = 1
            dtTmpFinal.Rows(iUsed).Item("ObjAvail") = dtTmpFinal.Rows(iUsed).Item("Object")
        Else
            ' No usable rows: the copy is kept, but nothing passes the CanBeUsed filter below.
            dtTmpFinal = dtTmp.Copy
        End If

        ' Clear removes both items and columns, so repeated calls do not stack duplicate columns.
        lvDates.Clear()
        ' Use the View property to specify the View style.
        lvDates.View = View.Details

        ' Do not allow the user to edit item text.
        lvDates.LabelEdit = False

        ' Allow the user to rearrange columns.
        lvDates.AllowColumnReorder = True

        ' Show the check boxes.
        lvDates.CheckBoxes = True

        ' Select the item and subitems when the user selects it.
        lvDates.FullRowSelect = True

        ' Show gridlines when in Details view.
        lvDates.GridLines = True

        ' Create columns for the items and subitems.    
        lvDates.Columns.Add(PublicSubsFcsVars.LocRM.GetString("myDate"), 100, HorizontalAlignment.Left)
        lvDates.Columns.Add(PublicSubsFcsVars.LocRM.GetString("sMsg23_fBHinfo"), 200, HorizontalAlignment.Left)

        Dim bAtLeastOneDate As Boolean = False

        ' Only rows marked usable are listed, and each of them has ObjAvail set by the branches
        ' above.
        For iii As Integer = 0 To dtTmpFinal.Rows.Count - 1
            If dtTmpFinal.Rows(iii)("CanBeUsed") = 1 Then
                ' Same date format that CreateTab4GeochemVse writes into its date literals.
                Dim it As New System.Windows.Forms.ListViewItem(Format(CDate(dtTmpFinal.Rows(iii)("myDate")), "yyyy-MM-dd HH:mm:ss"))
                Dim si As New System.Windows.Forms.ListViewItem.ListViewSubItem
                si.Text = CStr(dtTmpFinal.Rows(iii)("ObjAvail"))
                it.SubItems.Add(si)

                lvDates.Items.AddRange(New System.Windows.Forms.ListViewItem() {it})
                bAtLeastOneDate = True
            End If
        Next

        ' The status label is changed only while bAssociatedFiles is False. Otherwise its text is
        ' left as it is.
        If bAtLeastOneDate Then
            If bAssociatedFiles = False Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            End If
        Else
            If bAssociatedFiles = False Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo")
            End If
        End If

        ' Both image lists are empty, so items show no icons.
        Dim il16 As New ImageList
        Dim il32 As New ImageList

        lvDates.SmallImageList = il16
        lvDates.LargeImageList = il32
    End Sub

    ''' <summary>
    ''' Loads geochemistry values for the given dates and the selected boreholes into a DataSet with
    ''' two tables. "Geochemie" holds either raw rows or per-borehole aggregates. "MinMax" holds the
    ''' value range of each parameter across all of them.
    ''' </summary>
    Public Function CreateTab4GeochemVse(ByVal dDate() As Date) As DataSet
        Dim dtTmp As New DataTable
        Dim dbAdapt As MySqlDataAdapter
        Dim strSQL As String

        Dim mDs As New DataSet

        'select sector
        Dim sSector As String = "In ("
        Dim iBH As Integer = 0
        For Each stmBH As String In strBHs
            sSector = sSector & "@bh" & iBH & ","
            iBH += 1
        Next
        sSector = Microsoft.VisualBasic.Left(sSector, Len(sSector) - 1) & ")"

        'select date
        Dim sDate As String = "In ("
        For Each stmDate As Date In dDate
            ' Dates are written as quoted literals, e.g. "In ('2020-01-05 10:00:00')", so they
            ' must match stored myDate values to the second.
            sDate = sDate & "'" & Format(stmDate, "yyyy-MM-dd HH:mm:ss") & "',"
        Next
        sDate = Microsoft.VisualBasic.Left(sDate, Len(sDate) - 1) & ")"

        'modify query with respect to cbAggregate
        If (dDate.Length > 1) AndAlso (cbAggregate.SelectedIndex >= 1) Then
            ' Per borehole and parameter: values with Operator '<' count as 0 in min, average and
            ' max. First and last values are taken from date-ordered GROUP_CONCAT lists by keeping
            ' the part before the first comma.
            strSQL = "SELECT Object, Uni_name AS Parameter, Min(myDate) AS MinOfDate, Max(myDate) AS MaxOfDate, Min(Case when Operator='<' Then 0 Else ValPar end) As MinValPar, Avg(Case when Operator='<' Then 0 Else ValPar end) As AvgValPar, Max(Case when Operator='<' Then 0 Else ValPar end) As MaxValPar, SUBSTRING_INDEX(GROUP_CONCAT(CAST(ValPar AS CHAR) ORDER BY myDate),',',1) As FirstValPar, SUBSTRING_INDEX(GROUP_CONCAT(CAST(ValPar AS CHAR) ORDER BY myDate Desc),',',1) As LastValPar FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` INNER JOIN Parameter_" & PublicSubsFcsVars.LangName & " ON `vSampleValue_" & PublicSubsFcsVars.UserName & "`.Parameter = Parameter_" & PublicSubsFcsVars.LangName & ".Param_name WHERE (Object " & sSector & " And Area = @area And myDate " & sDate & ") GROUP BY Object, Uni_name;"
        Else
            ' Raw rows alias myDate as MinOfDate and MaxOfDate, so both modes expose the same date
            ' columns.
            strSQL = "SELECT Object, myDate, myDate AS MinOfDate, myDate AS MaxOfDate, Uni_name AS Parameter, Operator, ValPar FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` INNER JOIN Parameter_" & PublicSubsFcsVars.LangName & " ON `vSampleValue_" & PublicSubsFcsVars.UserName & "`.Parameter = Parameter_" & PublicSubsFcsVars.LangName & ".Param_name WHERE (Object " & sSector & " And Area = @area And myDate " & sDate & ") ORDER BY myDate;"
        End If

        dtTmp.Clear()
        dbAdapt = New MySqlDataAdapter(strSQL, PublicSubsFcsVars.conn)
        ' Each new adapter has its own command, so the placeholders must be bound again.
        AddBHAreaParams(dbAdapt)
        dbAdapt.Fill(dtTmp)
        dtTmp.TableName = "Geochemie"
        mDs.Tables.Add(dtTmp)

        'min max
        dtTmp = New DataTable
        dtTmp.Clear()
        ' Range per parameter over all chosen boreholes and dates, using raw ValPar without the
        ' '<' substitution.
        strSQL = "SELECT Uni_name AS Parameter, Max(ValPar) As MaxValPar, Min(ValPar) As MinValPar FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` INNER JOIN Parameter_" & PublicSubsFcsVars.LangName & " ON `vSampleValue_" & PublicSubsFcsVars.UserName & "`.Parameter = Parameter_" & PublicSubsFcsVars.LangName & ".Param_name WHERE (Object " & sSector & " And Area = @area And myDate " & sDate & ")GROUP BY Uni_name;"
        dbAdapt = New MySqlDataAdapter(strSQL, PublicSubsFcsVars.conn)
        AddBHAreaParams(dbAdapt)
        dbAdapt.Fill(dtTmp)
        dtTmp.TableName = "MinMax"
        mDs.Tables.Add(dtTmp)

        Return mDs
    End Function

    ''' <summary>
    ''' Binds the placeholders that the query builders above insert into their SQL.
    ''' </summary>
    Private Sub AddBHAreaParams(ByVal dbAdapt As MySqlDataAdapter)
        ' Binds strBHs in index order, matching the @bh numbering used when building the IN lists.
        For iBH As Integer = 0 To strBHs.Length - 1
            dbAdapt.SelectCommand.Parameters.AddWithValue("@bh" & iBH, strBHs(iBH))
        Next
        dbAdapt.SelectCommand.Parameters.AddWithValue("@area", strArea)
    End Sub

End Class
