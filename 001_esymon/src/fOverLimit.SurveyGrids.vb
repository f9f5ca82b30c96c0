' Checks survey points against their displacement limits and fills the form's survey grids, plus
' the area list for the extenso part. SurveyFillOverviewTable loads the limits of the chosen area
' and type into dtSurveyLimits. SurveySestavInput then reads each point's zero reading and latest
' reading. It computes the displacements, splits points into those with and without a limit row,
' and binds both grids. SurveyAccessControl then copies the bound warning table into
' dtSurveyWarningTable, names and colours the columns, and builds the top-ten grid. The shared
' helpers marshal UI updates to the control's thread, so the calculation can be called off the UI
' thread.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices

Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run before SurveySestavInput, which searches the dtSurveyLimits filled here by OID for
    ''' every point.
    ''' </summary>
    Private Sub SurveyFillOverviewTable(ByVal dgv As DataGridView)
        ' OID stays column 0, so the localized headers below land on the name and limit columns at
        ' indexes 1 and 2.
        Dim strSQLcmd As String = "SELECT OID, Short_name, Max FROM ParamObjectLimit WHERE Area = @area" &
                         " AND Limit_type = @limitType;"

        Dim da As New MySqlDataAdapter(strSQLcmd, conn)
        ' Convert.ToString turns an unselected item into an empty string, so the query still runs
        ' instead of failing on Nothing.
        da.SelectCommand.Parameters.AddWithValue("@area", Convert.ToString(Me.cbSurveyArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@limitType", Convert.ToString(Me.cbSurveyMonit.SelectedItem))
        ' A fresh table replaces the previous one, so limits of an earlier area or type never stay
        ' behind.
        dtSurveyLimits = New DataTable
        dtSurveyLimits.Clear()
        da.Fill(dtSurveyLimits)
        ' The grid is bound before the empty check, so it always shows the table the calculation
        ' uses. On an empty result the headers are left as generated, and the next calculation
        ' treats every point as having no limit.
        dgv.DataSource = dtSurveyLimits
        If dtSurveyLimits.Rows.Count = 0 Then Exit Sub
        dgv.Columns(1).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(2).HeaderText = LocRM.GetString("LimitValue")
        dgv.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Returns the warning table, whose rows are points with a limit row, and binds a second table
    ''' of points that have no limit row. Each point's displacement runs from its zero reading to
    ''' its latest reading, in millimetres, with an azimuth.
    ''' </summary>
    Private Function SurveySestavInput() As DataTable
        ' The wait cursor set here is reset at the end of SurveyAccessControl.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim rows() As DataRow
        ' Each lookup takes the first matching row; dtSurveyParameters must hold X_survey,
        ' Y_survey, Z_survey and Zero_flag rows, or rows(0) throws IndexOutOfRangeException.
        rows = dtSurveyParameters.Select("Uni_name = 'X_survey'")
        Dim sXsurvey As String = rows(0)("Param_name")

        rows = dtSurveyParameters.Select("Uni_name = 'Y_survey'")
        Dim sYsurvey As String = rows(0)("Param_name")

        rows = dtSurveyParameters.Select("Uni_name = 'Z_survey'")
        Dim sZsurvey As String = rows(0)("Param_name")

        rows = dtSurveyParameters.Select("Uni_name = 'Zero_flag'")
        ' The parameter named here marks a zero reading when its value is 1.
        Dim sNuloveFlag As String = rows(0)("Param_name")


        ' areaWarnSql is spliced into both subqueries just before GROUP BY; as an empty string it
        ' adds no condition.
        Dim areaWarnSql As String = ""

        ' View names are built from UserName. FirstDate takes, per OID, the latest myDate on which
        ' the zero-flag parameter equals 1 in the chosen area and type. If the flag was set at two
        ' readings, the later one is the zero reading, and the X, Y and Z rows of that reading are
        ' returned.
        Dim strSQLcmd As String = "SELECT vSampleValue_" + UserName + ".SID, vSampleValue_" + UserName + ".OID, vSampleValue_" + UserName + ".Object, vSampleValue_" + UserName + ".myDate, vSampleValue_" + UserName + ".myType, vSampleValue_" + UserName + ".Area, " +
            "vSampleValue_" + UserName + ".Parameter, vSampleValue_" + UserName + ".ValPar, Objects_pnts.Tube, Objects_pnts.Mouth, Objects_pnts.MetricPoint " +
                     "FROM vSampleValue_" + UserName + " INNER JOIN vTypMon_" + UserName + " ON vSampleValue_" + UserName + ".Area = vTypMon_" + UserName + ".Area AND vSampleValue_" + UserName + ".myType = vTypMon_" + UserName + ".myType INNER JOIN Objects_pnts ON vSampleValue_" + UserName + ".OID = Objects_pnts.OID" +
                     ", (SELECT OID, Max(myDate) AS Prvni, Parameter, ValPar FROM vSampleValue_" + UserName + " INNER JOIN vTypMon_" + UserName + " ON vSampleValue_" + UserName + ".Area = vTypMon_" + UserName + ".Area AND vSampleValue_" + UserName + ".myType = vTypMon_" + UserName + ".myType WHERE vTypMon_" + UserName + ".FormWrite = 'fSurveyEdit' AND Parameter = @zeroFlag AND ValPar = 1 AND vSampleValue_" + UserName + ".Area = @area AND vSampleValue_" + UserName + ".myType = @monit " & areaWarnSql & "GROUP BY OID, Parameter, ValPar) AS FirstDate " +
                     "WHERE (vTypMon_" + UserName + ".FormWrite = 'fSurveyEdit') AND (vSampleValue_" + UserName + ".Parameter = @paramX OR vSampleValue_" + UserName + ".Parameter = @paramY OR vSampleValue_" + UserName + ".Parameter = @paramZ) AND vSampleValue_" + UserName + ".myDate = FirstDate.Prvni AND vSampleValue_" + UserName + ".OID = FirstDate.OID " +
                     "ORDER BY vSampleValue_" + UserName + ".Object, vSampleValue_" + UserName + ".myDate;"

        ' The second query creates a new adapter, so its parameters are bound again there.
        Dim da As New MySqlDataAdapter(strSQLcmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@zeroFlag", sNuloveFlag)
        da.SelectCommand.Parameters.AddWithValue("@area", sSurveyArea)
        da.SelectCommand.Parameters.AddWithValue("@monit", sSurveyMonit)
        da.SelectCommand.Parameters.AddWithValue("@paramX", sXsurvey)
        da.SelectCommand.Parameters.AddWithValue("@paramY", sYsurvey)
        da.SelectCommand.Parameters.AddWithValue("@paramZ", sZsurvey)
        Dim FirstDtblCopy As New DataTable
        FirstDtblCopy.Clear()
        ' Fill opens conn if it is closed and closes it again afterwards.
        da.Fill(FirstDtblCopy)
        ' Sorted by object and OID, so the rows of one point are consecutive even when two points
        ' share a name.
        FirstDtblCopy.DefaultView.Sort = "Object, OID, myDate"
        ' ToTable makes the sort real, because the loop below indexes Rows directly and Rows
        ' ignores DefaultView order.
        FirstDtblCopy = FirstDtblCopy.DefaultView.ToTable()

        ' Same columns, but LastDate takes per OID the latest myDate of any reading in the area
        ' and type. When the latest reading is the zero reading itself, both tables hold the same
        ' values and every delta is 0.
        strSQLcmd = "SELECT vSampleValue_" + UserName + ".SID, vSampleValue_" + UserName + ".OID, vSampleValue_" + UserName + ".Object, vSampleValue_" + UserName + ".myDate, vSampleValue_" + UserName + ".myType, vSampleValue_" + UserName + ".Area, " +
            "vSampleValue_" + UserName + ".Parameter, vSampleValue_" + UserName + ".ValPar, Objects_pnts.Tube, Objects_pnts.Mouth, Objects_pnts.MetricPoint " +
                     "FROM vSampleValue_" + UserName + " INNER JOIN vTypMon_" + UserName + " ON vSampleValue_" + UserName + ".Area = vTypMon_" + UserName + ".Area AND vSampleValue_" + UserName + ".myType = vTypMon_" + UserName + ".myType INNER JOIN Objects_pnts ON vSampleValue_" + UserName + ".OID = Objects_pnts.OID" +
                     ", (SELECT OID, Max(myDate) AS Posledni FROM vSampleValue_" + UserName + " INNER JOIN vTypMon_" + UserName + " ON vSampleValue_" + UserName + ".Area = vTypMon_" + UserName + ".Area AND vSampleValue_" + UserName + ".myType = vTypMon_" + UserName + ".myType WHERE vTypMon_" + UserName + ".FormWrite = 'fSurveyEdit' AND vSampleValue_" + UserName + ".Area = @area AND vSampleValue_" + UserName + ".myType = @monit " & areaWarnSql & "GROUP BY OID) AS LastDate " +
                     "WHERE vTypMon_" + UserName + ".FormWrite = 'fSurveyEdit' AND (vSampleValue_" + UserName + ".Parameter = @paramX OR vSampleValue_" + UserName + ".Parameter = @paramY OR vSampleValue_" + UserName + ".Parameter = @paramZ) AND vSampleValue_" + UserName + ".myDate = LastDate.Posledni AND vSampleValue_" + UserName + ".OID = LastDate.OID " &
                     "ORDER BY vSampleValue_" + UserName + ".Object, vSampleValue_" + UserName + ".myDate;"

        da = New MySqlDataAdapter(strSQLcmd, conn)
        da.SelectCommand.Parameters.AddWithValue("@area", sSurveyArea)
        da.SelectCommand.Parameters.AddWithValue("@monit", sSurveyMonit)
        da.SelectCommand.Parameters.AddWithValue("@paramX", sXsurvey)
        da.SelectCommand.Parameters.AddWithValue("@paramY", sYsurvey)
        da.SelectCommand.Parameters.AddWithValue("@paramZ", sZsurvey)
        Dim dtBlkLast As New DataTable
        dtBlkLast.Clear()
        ' dtBlkLast is only searched by OID and parameter below, so its row order does not matter.
        da.Fill(dtBlkLast)

        ' The column order is fixed: SurveyColumnNamingDGV, SurveyColorAvalues (cells 3 and 7) and
        ' SurveygetHtml all rely on these indexes.
        Dim dtOutput As New DataTable
        dtOutput.Clear()

        Dim column As New DataColumn
        With column
            .ColumnName = "Point"
            .DataType = Type.GetType("System.String")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Install_date"
            .DataType = Type.GetType("System.DateTime")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Last_meas_date"
            .DataType = Type.GetType("System.DateTime")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Delta_p"
            .DataType = Type.GetType("System.Double")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Azimuth"
            .DataType = Type.GetType("System.Double")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Delta_h"
            .DataType = Type.GetType("System.Double")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Delta_3D"
            .DataType = Type.GetType("System.Double")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Warn_status"
            .DataType = Type.GetType("System.String")
        End With
        dtOutput.Columns.Add(column)
        column = New DataColumn
        With column
            .ColumnName = "Description"
            .DataType = Type.GetType("System.String")
        End With
        dtOutput.Columns.Add(column)

        ' The name and limit columns get localized names, so rows are filled by index; only OID
        ' and name are set, and the limit column stays empty.
        Dim dtMissinTbl As New DataTable
        With dtMissinTbl
            .Clear()
            column = New DataColumn
            With column
                .ColumnName = "OID"
                .DataType = Type.GetType("System.Double")
            End With
            .Columns.Add(column)
            column = New DataColumn
            With column
                .ColumnName = LocRM.GetString("myName")
                .DataType = Type.GetType("System.String")
            End With
            .Columns.Add(column)
            column = New DataColumn
            With column
                .ColumnName = LocRM.GetString("LimitValue")
                .DataType = Type.GetType("System.String")
            End With
            .Columns.Add(column)
        End With

        ' The rows of one point are consecutive. A point is handled at its first row, and its
        ' remaining rows are skipped.
        For i As Integer = 0 To FirstDtblCopy.Rows.Count - 1
            If i > 0 AndAlso FirstDtblCopy.Rows(i).Item("OID").Equals(FirstDtblCopy.Rows(i - 1).Item("OID")) Then Continue For
            ' In VB, a Dim without an initializer inside a loop body keeps its value between
            ' iterations, so the coordinates start as NaN for each point. A coordinate missing
            ' from the zero reading leaves NaN, and the displacements that need it are NaN.
            Dim x1 As Double = Double.NaN
            Dim y1 As Double = Double.NaN
            Dim z1 As Double = Double.NaN

            ' Both flags only serve the parameter tests below.
            Dim flagv As Boolean
            Dim flagType As Boolean

            ' j stops at the last row, so i + j never leaves the table, and the loop exits at the
            ' first row of another OID.
            For j As Integer = 0 To FirstDtblCopy.Rows.Count - 1 - i Step 1
                If Not FirstDtblCopy.Rows(i + j).Item("OID").Equals(FirstDtblCopy.Rows(i).Item("OID")) Then Exit For
                flagType = True
                ' Parsed as flagv = (flagType = (Parameter = sXsurvey)); with flagType True, flagv
                ' is just the parameter test. Continue For skips the Y and Z tests once X matched.
                flagv = flagType = (FirstDtblCopy.Rows(i + j).Item("Parameter") = sXsurvey)
                If flagv = True Then x1 = CDbl(FirstDtblCopy.Rows(i + j).Item("ValPar")) : Continue For
                flagv = flagType = (FirstDtblCopy.Rows(i + j).Item("Parameter") = sYsurvey)
                If flagv = True Then y1 = CDbl(FirstDtblCopy.Rows(i + j).Item("ValPar")) : Continue For
                flagv = flagType = (FirstDtblCopy.Rows(i + j).Item("Parameter") = sZsurvey)
                ' A row matching none of the three parameters changes nothing; a repeated
                ' parameter overwrites the earlier value.
                If flagv = True Then z1 = CDbl(FirstDtblCopy.Rows(i + j).Item("ValPar"))
            Next


            ' Only the first matching row is used when several rows share the OID and parameter.
            rows = dtBlkLast.Select("OID = '" & FirstDtblCopy.Rows(i).Item("OID") & "' AND Parameter = '" & sXsurvey & "'")
            Dim x2 As Double = If(rows.Length > 0, CDbl(rows(0)("ValPar")), Double.NaN)

            rows = dtBlkLast.Select("OID = '" & FirstDtblCopy.Rows(i).Item("OID") & "' AND Parameter = '" & sYsurvey & "'")
            Dim y2 As Double = If(rows.Length > 0, CDbl(rows(0)("ValPar")), Double.NaN)

            rows = dtBlkLast.Select("OID = '" & FirstDtblCopy.Rows(i).Item("OID") & "' AND Parameter = '" & sZsurvey & "'")
            Dim z2 As Double = If(rows.Length > 0, CDbl(rows(0)("ValPar")), Double.NaN)

            ' Multiplying by 1000 and rounding to zero decimals gives whole millimetres, as the
            ' headers state. Example: x1 − x2 = −0.003 and y1 − y2 = 0.004 give 0.005, shown as 5.
            ' Math.Round rounds halves to even by default.
            Dim deltaP As Double = Math.Round(((x1 - x2) ^ 2 + (y1 - y2) ^ 2) ^ 0.5 * 1000, 0)
            ' Signed: zero height minus latest height. A point now 0.012 lower than at zero gives
            ' +12; a higher one gives a negative value.
            Dim deltaH As Double = Math.Round(((z1 - z2) * 1000), 0)
            ' Adds the vertical part: with the example above and a height difference of 0.012,
            ' √(0.000025 + 0.000144) = 0.013, shown as 13.
            Dim delta3D As Double = Math.Round(((x1 - x2) ^ 2 + (y1 - y2) ^ 2 + (z1 - z2) ^ 2) ^ 0.5 * 1000, 0)

            ' Stays NaN when a difference is NaN, since every comparison with NaN is false and no
            ' Case matches.
            Dim azimuth As Double = Double.NaN
            ' Select Case True runs the first Case whose condition holds. The angle is measured
            ' clockwise from +y toward +x, from the difference vector zero minus latest.
            Select Case True
                Case x1 - x2 = 0 And y1 - y2 > 0 : azimuth = 0
                Case x1 - x2 = 0 And y1 - y2 < 0 : azimuth = 180
                Case x1 - x2 > 0 And y1 - y2 = 0 : azimuth = 90
                Case x1 - x2 < 0 And y1 - y2 = 0 : azimuth = 270
                ' No horizontal movement reports 0 rather than NaN.
                Case x1 - x2 = 0 And y1 - y2 = 0 : azimuth = 0
                ' Example: a difference of 0.003 and −0.003 takes the third quadrant case below:
                ' |atan(−1)| = 45, so the azimuth is 135. A difference of −0.003 and 0.004 gives
                ' 360 − 36.87 = 323.13; the azimuth is not rounded.
                Case x1 - x2 > 0 And y1 - y2 > 0 : azimuth = Math.Abs(Math.Atan((x1 - x2) / (y1 - y2)) * 180 / Math.PI)
                Case x1 - x2 < 0 And y1 - y2 > 0 : azimuth = 360 - Math.Abs(Math.Atan((x1 - x2) / (y1 - y2)) * 180 / Math.PI)
                Case x1 - x2 > 0 And y1 - y2 < 0 : azimuth = 180 - Math.Abs(Math.Atan((x1 - x2) / (y1 - y2)) * 180 / Math.PI)
                Case x1 - x2 < 0 And y1 - y2 < 0 : azimuth = 180 + Math.Abs(Math.Atan((x1 - x2) / (y1 - y2)) * 180 / Math.PI)
            End Select

            ' The rows of dtBlkLast for one point share the date Posledni. A coordinate missing on
            ' that date leaves NaN in the displacements that need it. The date must be read here,
            ' before rows is reused for the limit lookup.
            rows = dtBlkLast.Select("OID = '" & FirstDtblCopy.Rows(i).Item("OID") & "'")
            Dim LastDate As Object = If(rows.Length > 0, rows(0)("myDate"), DBNull.Value)

            ' Any limit row for the OID counts, even one whose Max is null; only the absence of a
            ' row sends the point to the missing table.
            rows = dtSurveyLimits.Select("OID =  '" & FirstDtblCopy.Rows(i).Item("OID") & "'")


            If rows.Length = 0 Then
                Dim newRow As DataRow = dtMissinTbl.NewRow
                newRow(0) = FirstDtblCopy.Rows(i).Item("OID")
                newRow(1) = FirstDtblCopy.Rows(i).Item("Object")
                dtMissinTbl.Rows.Add(newRow)
            Else
                Dim newRow As DataRow = dtOutput.NewRow
                ' The point name and the install date come from the point's zero-reading row.
                newRow(0) = FirstDtblCopy.Rows(i).Item("Object")
                newRow(1) = FirstDtblCopy.Rows(i).Item("myDate")
                ' DBNull when dtBlkLast has no row for this OID.
                newRow(2) = LastDate
                newRow(3) = deltaP
                newRow(4) = azimuth
                newRow(5) = deltaH
                newRow(6) = delta3D

                ' Index 7 receives the limit. That column is typed String, so a number is stored
                ' as text; SurveyColorAvalues converts it back to Double when comparing.
                If IsDBNull(rows(0)("Max")) Then
                    newRow(7) = DBNull.Value
                Else
                    newRow(7) = rows(0)("Max")
                End If

                dtOutput.Rows.Add(newRow)
            End If

            ' The progress value is the row index of the first query, advancing by the rows of each point.
            SurveyIncProgBar(ProgressBar1, i)

        Next
        ' AcceptChanges marks the added rows Unchanged, so the bound tables hold no pending
        ' additions.
        dtOutput.AcceptChanges()
        dtMissinTbl.AcceptChanges()

        ' Binding must come before SurveyAccessControl, which reads dgvSurveyWarning.DataSource.
        SurveydgvRead(dgvSurveyWarning, dtOutput)
        SurveydgvMissingRead(dgvSurveyMissing, dtMissinTbl)


        ' Resets the bar once every point is done.
        SurveyIncProgBar(ProgressBar1, 0)

        SurveyChaTeTSS(StatusStrip1, LocRM.GetString("Ready"))

        SurveyAccessControl()

        Return dtOutput
    End Function

    ''' <summary>
    ''' The grid needs at least nine columns, or Columns(i) throws ArgumentOutOfRangeException. The
    ''' warning grid and the top-ten grid share this layout.
    ''' </summary>
    Private Sub SurveyColumnNamingDGV(ByVal dgv As DataGridView)
        dgv.Columns(0).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(1).HeaderText = LocRM.GetString("sLbl5_fWarningConverg")
        dgv.Columns(2).HeaderText = LocRM.GetString("sLbl5_fOverLimit")
        dgv.Columns(3).HeaderText = "Δp (mm)"
        dgv.Columns(4).HeaderText = LocRM.GetString("Azimuth") & " (°)"
        dgv.Columns(5).HeaderText = "Δh (mm)"
        dgv.Columns(6).HeaderText = "3D " & LocRM.GetString("Displacement").ToLower & " (mm)"
        dgv.Columns(7).HeaderText = LocRM.GetString("LimitValue")
        dgv.Columns(8).HeaderText = LocRM.GetString("Description")
        For i As Integer = 0 To dgv.Columns.Count - 1
            dgv.Columns(i).ReadOnly = True
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the top-ten grid from dtSurveyWarningTable. Old colouring is cleared and the grid
    ''' is unbound and emptied, then the rows with the largest Δp are imported.
    ''' </summary>
    Private Sub SurveyFillTop10Table(ByVal dgv As DataGridView)
        SurveyVycistitDGV(dgv)
        dgv.DataSource = Nothing
        dgv.Rows.Clear()
        dgv.Columns.Clear()
        dgv.Invalidate()
        dgv.Refresh()

        ' dtCopy only supplies the row count; Clone copies the columns without rows, so imported
        ' rows keep the same layout.
        Dim dtCopy As DataTable = dtSurveyWarningTable.Copy
        Dim dtOutputNew As DataTable = dtSurveyWarningTable.Clone

        Dim rows() As DataRow
        ' An empty filter selects every row, sorted by Delta_p from largest down.
        rows = dtSurveyWarningTable.Select("", "Delta_p DESC")
        Dim TopN As Integer = 9
        ' TopN is the last index, so 9 gives ten rows. With 4 rows TopN becomes 3 and all four are
        ' imported; with none it is −1, the loop is skipped, and an empty table is bound.
        If TopN > (dtCopy.Rows.Count - 1) Then TopN = dtCopy.Rows.Count - 1
        For i As Integer = 0 To TopN
            dtOutputNew.ImportRow(rows(i))
        Next
        dgv.DataSource = dtOutputNew
    End Sub

    ''' <summary>
    ''' Undoes the red marks of SurveyColorAvalues and clears tooltips cell by cell, before the
    ''' caller unbinds the grid.
    ''' </summary>
    Private Sub SurveyVycistitDGV(ByVal dgv As DataGridView)
        For i As Integer = 0 To dgv.Columns.Count - 1
            For ii As Integer = 0 To dgv.Rows.Count - 1
                dgv.Rows(ii).Cells(i).Style.BackColor = Color.White
                dgv.Rows(ii).Cells(i).ToolTipText = ""
            Next
        Next
        dgv.Refresh()
    End Sub

    ''' <summary>
    ''' Only Δp (column 3) is checked, and a value equal to the limit is not coloured. Both values
    ''' are compared as Double, so a fractional limit is not rounded.
    ''' </summary>
    Private Sub SurveyColorAvalues(ByVal dgv As DataGridView)
        ' AndAlso keeps a DBNull limit from being converted to Double; a NaN Δp compares false and
        ' stays uncoloured.
        For i As Integer = 0 To dgv.Rows.Count - 1
            If Not IsDBNull(dgv.Rows(i).Cells(7).Value) AndAlso SurveycheckSituation(dgv.Rows(i).Cells(3).Value, ">", dgv.Rows(i).Cells(7).Value) Then
                dgv.Rows(i).Cells(3).Style.BackColor = Color.Red
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both values are converted to Double on the call; an operator other than the three listed
    ''' returns False.
    ''' </summary>
    Private Function SurveycheckSituation(ByVal val1 As Double, ByVal inputOperator As String, ByVal val2 As Double) As Boolean
        Select Case inputOperator
            Case ">"
                Return val1 > val2
            Case "<"
                Return val1 < val2
            Case "="
                Return val1 = val2
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Each delegate matches the signature of a shared helper below, so that helper can re-invoke
    ''' itself on the control's thread.
    ''' </summary>
    Public Delegate Sub SurveyIncreaseProgressBar(ByVal ctrl As Object, ByVal value As Integer)
    Public Delegate Sub SurveyChangeTextTSS(ByVal ctrl As StatusStrip, ByVal text As String)
    Public Delegate Sub SurveyDgvWarnTblRead(ByVal ctrl As DataGridView, ByVal dTable As DataTable)

    ''' <summary>
    ''' DirectCast requires a ToolStripProgressBar. Invoke waits until the UI thread has run the
    ''' call, and the Value setter throws if value lies outside the bar's Minimum to Maximum range.
    ''' </summary>
    Public Shared Sub SurveyIncProgBar(ByVal ctrl As Object, ByVal value As Integer)
        Dim tsProgressBar As ToolStripProgressBar = DirectCast(ctrl, ToolStripProgressBar)
        If tsProgressBar.ProgressBar.InvokeRequired = True Then
            Dim d As New SurveyIncreaseProgressBar(AddressOf SurveyIncProgBar)
            tsProgressBar.ProgressBar.Invoke(d, New Object() {ctrl, value})
        Else
            tsProgressBar.ProgressBar.Value = value
        End If
    End Sub

    ''' <summary>
    ''' Items("myStatusLabel") returns Nothing when the strip has no item with that name, and
    ''' setting Text then throws NullReferenceException.
    ''' </summary>
    Public Shared Sub SurveyChaTeTSS(ByVal ctrl As StatusStrip, ByVal text As String)
        If ctrl.InvokeRequired = True Then
            Dim d As New SurveyChangeTextTSS(AddressOf SurveyChaTeTSS)
            ctrl.Invoke(d, New Object() {ctrl, text})
        Else
            ctrl.Items("myStatusLabel").Text = text
        End If
    End Sub

    ''' <summary>
    ''' Invoke blocks until the grid is bound on its own thread.
    ''' </summary>
    Public Shared Sub SurveydgvRead(ByVal ctrl As DataGridView, ByVal dTable As DataTable)
        If ctrl.InvokeRequired = True Then
            Dim d As New SurveyDgvWarnTblRead(AddressOf SurveydgvRead)
            ctrl.Invoke(d, New Object() {ctrl, dTable})
        Else
            ctrl.DataSource = dTable
        End If
    End Sub

    ''' <summary>
    ''' Reuses SurveyDgvWarnTblRead, since the signature is the same.
    ''' </summary>
    Public Shared Sub SurveydgvMissingRead(ByVal ctrl As DataGridView, ByVal dTable As DataTable)
        If ctrl.InvokeRequired = True Then
            Dim d As New SurveyDgvWarnTblRead(AddressOf SurveydgvMissingRead)
            ctrl.Invoke(d, New Object() {ctrl, dTable})
        Else
            ctrl.DataSource = dTable
        End If
    End Sub


    ''' <summary>
    ''' Sets target by reference and returns the same value, so an assignment can be used inside an
    ''' expression.
    ''' </summary>
    Private Shared Function SurveyInlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    Private Sub SurveyAccessControl()

        ' From another thread this re-invokes itself synchronously on the UI thread, and does
        ' nothing else on the calling thread.
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf SurveyAccessControl))
        Else

            dtSurveyWarningTable = New DataTable
            ' The copy detaches dtSurveyWarningTable from the grid's bound table; the New
            ' DataTable on the line before is replaced at once.
            dtSurveyWarningTable = TryCast(dgvSurveyWarning.DataSource, DataTable).Copy

            GenerateNumOfRows(dgvSurveyWarning)

            ' Naming and colouring follow binding, because the generated columns exist only after
            ' DataSource is set.
            SurveyColumnNamingDGV(dgvSurveyWarning)
            SurveyColorAvalues(dgvSurveyWarning)

            ' Only a missing table stops here. An empty result continues, so the top-ten grid is
            ' emptied and the missing grid is prepared.
            If dtSurveyWarningTable Is Nothing Then
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                UseWaitCursor = False
                bNacitani = False
                Exit Sub
            End If

            ' SurveyFillTop10Table removes the top-ten columns, so numbering, naming and colouring
            ' are repeated after it.
            SurveyFillTop10Table(dgvSurveyTop10)
            GenerateNumOfRows(dgvSurveyTop10)
            SurveyColumnNamingDGV(dgvSurveyTop10)
            SurveyColorAvalues(dgvSurveyTop10)

            If Not IsNothing(dgvSurveyMissing.DataSource) Then

                ' The missing tab is shown while that grid is numbered and set up, then the limit
                ' tab is selected again.
                TabControl5.SelectTab(tpSurveyMissing)

                GenerateNumOfRows(dgvSurveyMissing)

                dgvSurveyMissing.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                ' Only OID and name are read-only; the limit column stays editable.
                dgvSurveyMissing.Columns(0).ReadOnly = True
                dgvSurveyMissing.Columns(1).ReadOnly = True

                TabControl5.SelectTab(tpSurveyLimit)

            End If

            ' Same closing steps as the early exit: status text, cursor and bNacitani.
            myStatusLabel.Text = LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            UseWaitCursor = False
            bNacitani = False
        End If
    End Sub


    ''' <summary>
    ''' Builds an HTML fragment: a heading with a localized message and dt.TableName, then nine
    ''' fixed header cells in dtOutput order and one cell per column for each row. An empty table
    ''' returns the heading alone. Any exception, including dt being Nothing, returns Nothing, so
    ''' callers must check for it.
    ''' </summary>
    Public Shared Function SurveygetHtml(dt As DataTable) As String
        Try
            Dim sHTML As String = "<font>" & LocRM.GetString("sMsg6_fWarningConverg") & " " & dt.TableName & ": </font><br><br>"
            If dt.Rows.Count = 0 Then Return sHTML
            Dim sTableS As String = "<table style=""border-collapse:collapse; text-align:center;"" >"
            Dim sTableE As String = "</table>"
            Dim sHlaviS As String = "<tr style =""background-color:#6FA1D2; color:#ffffff;"">"
            Dim sHlaviE As String = "</tr>"
            Dim sTRS As String = "<tr style =""color:#555555;"">"
            Dim sTRE As String = "</tr>"
            Dim sTDS As String = "<td style="" border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;"">"
            Dim sTDE As String = "</td>"

            sHTML += sTableS
            sHTML += sHlaviS
            sHTML += sTDS & LocRM.GetString("myObject") & sTDE
            sHTML += sTDS & LocRM.GetString("sLbl5_fWarningConverg") & sTDE
            sHTML += sTDS & LocRM.GetString("sLbl5_fOverLimit") & sTDE
            sHTML += sTDS & "Δp (mm)" & sTDE
            sHTML += sTDS & LocRM.GetString("Azimuth") & sTDE
            sHTML += sTDS & "Δh (mm)" & sTDE
            sHTML += sTDS & "3D " & LocRM.GetString("Displacement").ToLower & " (mm)" & sTDE
            sHTML += sTDS & LocRM.GetString("LimitValue") & sTDE
            sHTML += sTDS & LocRM.GetString("Description") & sTDE

            sHTML += sHlaviE
            For Each row As DataRow In dt.Rows
                sHTML += sTRS
                For j As Integer = 0 To dt.Columns.Count - 1 Step 1
                    ' Cells follow dt's column order, so they line up with the headers only when
                    ' dt has dtOutput's layout.
                    sHTML = sHTML & sTDS & row.Item(j) & sTDE
                Next
                sHTML += sTRE
            Next
            sHTML += sTableE
            Return sHTML
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' LEFT JOINs keep an area whose projection is in neither epsg nor esri, with nulls in those
    ''' columns. The INNER JOIN drops areas that have no monitoring type writing to fExtenzoEdit.
    ''' </summary>
    Private Sub ExtensoReadArea()
        Dim strSQLcmd As String = "SELECT `vUser_areas_" & UserName & "`.Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, " &
            "myType AS TypMonit, Lang " &
            "FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG " &
                                  "LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG " &
                                  "INNER JOIN vTypMon_" & UserName & " ON `vUser_areas_" & UserName & "`.Area = vTypMon_" & UserName & ".Area " &
                                  "WHERE FormWrite = 'fExtenzoEdit' " &
                                  "GROUP BY Area, epsgE, epsgD, esriE, esriD, myType, Lang;"
        Dim da As New MySqlDataAdapter(strSQLcmd, conn)
        dtExtensoArea = New DataTable
        dtExtensoArea.Clear()
        ' dtExtensoArea keeps every row with its projection and language columns, while the combo
        ' box gets names only.
        da.Fill(dtExtensoArea)

        ' Existing items are removed, and each area is added once even when it has several
        ' monitoring types, projections or languages.
        Me.cbExtensoArea.Items.Clear()
        For i As Integer = 0 To dtExtensoArea.Rows.Count - 1
            If Not Me.cbExtensoArea.Items.Contains(dtExtensoArea.Rows(i).Item("Area").ToString) Then Me.cbExtensoArea.Items.Add(dtExtensoArea.Rows(i).Item("Area").ToString)
        Next
    End Sub

End Class
