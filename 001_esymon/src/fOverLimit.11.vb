Imports MySql.Data.MySqlClient

Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on thCalc. One row per point of sConvergArea and sConvergMonit, in the column order of
    ''' ColumnNamingDGV, from its zero reading (the latest with Zero_flag = 1, otherwise the first),
    ''' the previous and the last reading: Distance and Last distance are Delta_stng (m) at the zero
    ''' and the last reading, Difference the 3D shift of X_converg, Y_converg and H_converg (m) from
    ''' the zero to the last reading and Last difference from the previous to the last one (mm). A
    ''' is Difference in % of the point's limit (ParamObjectLimit Max, 0 without a limit), Status the
    ''' text of the highest 'warn' limit of dtLimits that A meets. The table goes to dgvWarning, and
    ''' AccessControl finishes on the UI thread.
    ''' </summary>
    Private Sub SestavInput()
        Dim fFill = Function(sSQL As String) As DataTable
                        Dim da As New MySqlDataAdapter(sSQL, conn)
                        da.SelectCommand.Parameters.AddWithValue("@area", sConvergArea)
                        da.SelectCommand.Parameters.AddWithValue("@type", sConvergMonit)
                        Dim dt As New DataTable
                        da.Fill(dt)
                        Return dt
                    End Function
        Dim dtPoints As DataTable = fFill("SELECT OID, Short_name, Tube, Mouth, MetricPoint, Description FROM Objects_pnts WHERE Area = @area AND Type = @type ORDER BY Tube, Mouth, MetricPoint, Short_name;")
        Dim dtValues As DataTable = fFill("SELECT OID, myDate, Parameter, ValPar FROM `vSampleValue_" & UserName.Replace("`", "``") & "` WHERE Area = @area AND myType = @type " &
                                          "AND Parameter IN ('X_converg', 'Y_converg', 'H_converg', 'Delta_stng', 'Zero_flag') AND ValPar IS NOT NULL ORDER BY OID, myDate;")
        Dim dtMax As DataTable = fFill("SELECT OID, Max FROM ParamObjectLimit WHERE Area = @area AND Limit_type = @type;")
        Dim drWarn() As DataRow = dtLimits.Select("myCode = 'warn'", "myLimit ASC")

        Dim dtOut As New DataTable
        Dim sCols() As String = {"Tube", "Mouth", "Profile", "TunnelMeter", "Point", "Inst_date", "Date_of_last_meas", "Note", "Distance", "Last_distance",
                                 "Difference", "Last_difference", "A", "Status", "myType", "Area"}
        Dim tCols() As Type = {GetType(String), GetType(String), GetType(String), GetType(Double), GetType(Double), GetType(Date), GetType(Date), GetType(String),
                               GetType(Double), GetType(Double), GetType(Double), GetType(Double), GetType(Double), GetType(String), GetType(String), GetType(String)}
        For c As Integer = 0 To sCols.Length - 1
            dtOut.Columns.Add(sCols(c), tCols(c))
        Next

        Dim fShift = Function(dFrom As Dictionary(Of String, Double), dTo As Dictionary(Of String, Double)) As Double
                         Dim dSum As Double = 0
                         For Each sPar As String In {"X_converg", "Y_converg", "H_converg"}
                             If dFrom.ContainsKey(sPar) AndAlso dTo.ContainsKey(sPar) Then dSum += (dTo(sPar) - dFrom(sPar)) ^ 2
                         Next
                         Return Math.Round(Math.Sqrt(dSum) * 1000, 1)
                     End Function
        Dim fStng = Function(dRead As Dictionary(Of String, Double)) As Object
                        If dRead.ContainsKey("Delta_stng") Then Return dRead("Delta_stng")
                        Return DBNull.Value
                    End Function

        For i As Integer = 0 To dtPoints.Rows.Count - 1
            Dim oPnt As DataRow = dtPoints.Rows(i)
            IncProgBar(ProgressBar1, i * 3)
            ' The readings of the point by date, each with its values by parameter.
            Dim dReadings As New SortedDictionary(Of Date, Dictionary(Of String, Double))
            For Each oVal As DataRow In dtValues.Select("OID = " & oPnt("OID"))
                Dim dDate As Date = oVal("myDate")
                If Not dReadings.ContainsKey(dDate) Then dReadings(dDate) = New Dictionary(Of String, Double)
                dReadings(dDate)(oVal("Parameter").ToString) = CDbl(oVal("ValPar"))
            Next
            If dReadings.Count = 0 Then Continue For

            Dim lDates As List(Of Date) = dReadings.Keys.ToList
            Dim iZero As Integer = Math.Max(lDates.FindLastIndex(Function(d) dReadings(d).ContainsKey("Zero_flag") AndAlso dReadings(d)("Zero_flag") = 1), 0)
            Dim dZero As Dictionary(Of String, Double) = dReadings(lDates(iZero))
            Dim dLast As Dictionary(Of String, Double) = dReadings(lDates.Last)
            Dim dPrev As Dictionary(Of String, Double) = dReadings(lDates(Math.Max(lDates.Count - 2, iZero)))

            Dim dDiff As Double = fShift(dZero, dLast)
            Dim drMax() As DataRow = dtMax.Select("OID = " & oPnt("OID") & " AND Max > 0")
            Dim dA As Double = If(drMax.Length > 0, Math.Round(dDiff / CDbl(drMax(0)("Max")) * 100, 0), 0)
            Dim sStatus As String = ""
            For Each oWarn As DataRow In drWarn
                If checkSituation(dA, oWarn("Operator").ToString, oWarn("myLimit")) Then sStatus = oWarn("myValue").ToString
            Next

            dtOut.Rows.Add(Convert.ToString(oPnt("Tube")), Convert.ToString(oPnt("Mouth")), oPnt("Short_name"), oPnt("MetricPoint"), oPnt("OID"), lDates(iZero),
                           lDates.Last, oPnt("Description"), fStng(dZero), fStng(dLast), dDiff, fShift(dPrev, dLast), dA, sStatus, sConvergMonit, sConvergArea)
        Next

        dgvRead(dgvWarning, dtOut)
        IncProgBar(ProgressBar1, 0)
        ChaTeTSS(StatusStrip1, LocRM.GetString("Ready"))
        AccessControl()
    End Sub
End Class
