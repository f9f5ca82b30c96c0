Imports MySql.Data.MySqlClient

''' <summary>
''' Convergence warning of one area and monitoring type. A profile is the set of points whose names
''' share the text before the last dot (A1.01, A1.02 ... form profile A1) in one tube and mouth; each
''' point and the next one of its profile (the last one with the first) span a chord. For each chord the
''' length at the first and at the last day both points were measured (X_converg, Y_converg, H_converg),
''' its change, the change since the day before and A, the change in % of the first length, which is
''' compared with the 'warn' limits of the Warning table.
''' </summary>
Public Class fWarningConverg
    Private sArea As String
    Private sMonit As String
    Private lOID As List(Of Integer)
    Private dtLimits As DataTable

    ''' <summary>
    ''' lOIDs limits the table to the chords touching those points; Nothing means every point.
    ''' </summary>
    Public Sub New(AreaName As String, Optional MonitType As String = "", Optional lOIDs As List(Of Integer) = Nothing)
        InitializeComponent()
        sArea = If(AreaName, "")
        sMonit = If(MonitType, "")
        lOID = lOIDs
    End Sub

    Private Sub fWarningConverg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fWarningConverg")
        Label1.Text = LocRM.GetString("Area") & ": " & sArea
        Label2.Text = LocRM.GetString("sLbl3_fSearchObject")
        Label3.Text = LocRM.GetString("sLbl15_fWarningConverg")
        Label4.Text = LocRM.GetString("sLbl14_fWarningConverg")
        Label5.Text = LocRM.GetString("sLbl16_fWarningConverg")
        myStatusLabel.Text = LocRM.GetString("Ready")
        ' A single type is selected by ReadTypMonits, which already fills the tables.
        ReadTypMonits(cbMonit, sArea, "fConvergence")
        If sMonit <> "" AndAlso cbMonit.Items.Contains(sMonit) Then cbMonit.SelectedItem = sMonit
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If IsNothing(cbMonit.SelectedItem) Then Exit Sub
        Try
            Cursor.Current = Cursors.WaitCursor
            myStatusLabel.Text = LocRM.GetString("Calculating")
            StatusStrip1.Refresh()
            sMonit = cbMonit.SelectedItem.ToString
            dtLimits = ReadLimits(sArea, sMonit)
            Dim dtOverview As New DataTable
            dtOverview.Columns.Add("Limit", GetType(String))
            dtOverview.Columns.Add(LocRM.GetString("sLbl11_fWarningConverg"), GetType(String))
            For Each r As DataRow In dtLimits.Rows
                dtOverview.Rows.Add("A " & r("Operator").ToString & " " & r("myLimit").ToString & " %", r("myValue").ToString)
            Next
            dgvOverview.DataSource = dtOverview

            Dim dtWarning As DataTable = SestavInput(sArea, sMonit, lOID)
            dgvWarning.DataSource = dtWarning
            Dim dv As New DataView(dtWarning, "", "A DESC", DataViewRowState.CurrentRows)
            Dim dtTop10 As DataTable = dtWarning.Clone
            For i As Integer = 0 To Math.Min(10, dv.Count) - 1
                dtTop10.ImportRow(dv(i).Row)
            Next
            dgvTop10.DataSource = dtTop10
            myStatusLabel.Text = LocRM.GetString("Ready")
        Catch ex As Exception
            Dim vh As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fWarningConverg; Sub: cbMonit_SelectedIndexChanged, Area: " & sArea & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion)
                f.ShowDialog()
            End Using
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Numbering, headers and colours follow every binding and sorting of the three grids.
    ''' </summary>
    Private Sub dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvOverview.DataBindingComplete, dgvTop10.DataBindingComplete, dgvWarning.DataBindingComplete
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        GenerateNumOfRows(dgv)
        If dgv Is dgvOverview Then
            For i As Integer = 0 To dgv.Rows.Count - 1
                dgv.Rows(i).Cells(0).Style.BackColor = LimitColor(i, dgv.Rows.Count)
            Next
            Exit Sub
        End If
        Dim sHeaders() As String = ColumnHeaders()
        For c As Integer = 0 To dgv.Columns.Count - 1
            If c < sHeaders.Length Then dgv.Columns(c).HeaderText = sHeaders(c) Else dgv.Columns(c).Visible = False
        Next
        If IsNothing(dtLimits) Then Exit Sub
        For Each r As DataGridViewRow In dgv.Rows
            Dim i As Integer = LimitIndex(CDbl(r.Cells("A").Value), dtLimits)
            If i >= 0 Then r.Cells("A").Style.BackColor = LimitColor(i, dtLimits.Rows.Count)
        Next
    End Sub

    ''' <summary>
    ''' Headers of the columns of the SestavInput table before OID and OID2.
    ''' </summary>
    Public Shared Function ColumnHeaders() As String()
        Return {LocRM.GetString("Tube"), LocRM.GetString("Mouth"), LocRM.GetString("sLbl2_fWarningConverg"), LocRM.GetString("sLbl3_fWarningConverg") & " (m)",
            LocRM.GetString("sLbl4_fWarningConverg"), LocRM.GetString("sLbl5_fWarningConverg"), LocRM.GetString("sLbl5_fOverLimit"), LocRM.GetString("sLbl6_fWarningConverg"),
            LocRM.GetString("sLbl7_fWarningConverg") & " (m)", LocRM.GetString("sLbl8_fWarningConverg") & " (m)", LocRM.GetString("sLbl9_fWarningConverg") & " (mm)",
            LocRM.GetString("sLbl10_fWarningConverg") & " (mm)", "A (%)", LocRM.GetString("sLbl11_fWarningConverg")}
    End Function

    ''' <summary>
    ''' Green for the lowest limit, red for the highest, yellow between.
    ''' </summary>
    Private Shared Function LimitColor(i As Integer, iCount As Integer) As Color
        If i = iCount - 1 Then Return Color.Red
        If i = 0 Then Return Color.LightGreen
        Return Color.Yellow
    End Function

    ''' <summary>
    ''' The 'warn' limits of the area and type, lowest first.
    ''' </summary>
    Public Shared Function ReadLimits(sArea As String, sType As String) As DataTable
        Dim da As New MySqlDataAdapter("SELECT myValue, myLimit, Operator FROM Warning WHERE Area = @Area AND myType = @Type AND myCode = 'warn' AND myLimit IS NOT NULL ORDER BY myLimit;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Index of the highest limit whose condition "A Operator myLimit" holds, -1 when none holds.
    ''' </summary>
    Public Shared Function LimitIndex(dA As Double, dtLimits As DataTable) As Integer
        Dim iFound As Integer = -1
        For i As Integer = 0 To dtLimits.Rows.Count - 1
            Dim dLimit As Double = CDbl(dtLimits.Rows(i)("myLimit"))
            Dim bHolds As Boolean
            Select Case dtLimits.Rows(i)("Operator").ToString
                Case ">" : bHolds = dA > dLimit
                Case ">=" : bHolds = dA >= dLimit
                Case "<" : bHolds = dA < dLimit
                Case "<=" : bHolds = dA <= dLimit
                Case Else : bHolds = dA = dLimit
            End Select
            If bHolds Then iFound = i
        Next
        Return iFound
    End Function

    ''' <summary>
    ''' The chord table of the area and type (see the class): Tube, Mouth, Profile, TunnelMeter, Point
    ''' ("start - end"), Inst_date, Date_of_last_meas, Note (ConvergComment of the start point), Distance,
    ''' Last_distance (m), Difference, Last_difference (mm), A (%), Status (myValue of the highest limit A
    ''' reaches), OID and OID2 (start and end point).
    ''' </summary>
    Public Shared Function SestavInput(sArea As String, sType As String, lOIDs As List(Of Integer)) As DataTable
        Dim dt As New DataTable(sArea)
        For Each sCol As String In {"Tube", "Mouth", "Profile"}
            dt.Columns.Add(sCol, GetType(String))
        Next
        dt.Columns.Add("TunnelMeter", GetType(Double))
        dt.Columns.Add("Point", GetType(String))
        dt.Columns.Add("Inst_date", GetType(DateTime))
        dt.Columns.Add("Date_of_last_meas", GetType(DateTime))
        dt.Columns.Add("Note", GetType(String))
        For Each sCol As String In {"Distance", "Last_distance", "Difference", "Last_difference", "A"}
            dt.Columns.Add(sCol, GetType(Double))
        Next
        dt.Columns.Add("Status", GetType(String))
        dt.Columns.Add("OID", GetType(Integer))
        dt.Columns.Add("OID2", GetType(Integer))

        Dim da As New MySqlDataAdapter("SELECT OID, Short_name, Tube, Mouth, MetricPoint, (SELECT myComment FROM ConvergComment c WHERE c.OID = p.OID AND c.Area = p.Area LIMIT 1) AS myComment " &
                                       "FROM Objects_pnts p WHERE Area = @Area AND Type = @Type ORDER BY Tube, Mouth, Short_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dtPoints As New DataTable
        da.Fill(dtPoints)
        da = New MySqlDataAdapter("SELECT OID, myDate, Parameter, ValPar FROM `vSampleValue_" & UserName.Replace("`", "``") & "` WHERE Area = @Area AND myType = @Type " &
                                  "AND Parameter IN ('X_converg', 'Y_converg', 'H_converg') ORDER BY myDate;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dtValues As New DataTable
        da.Fill(dtValues)
        Dim dtLimits As DataTable = ReadLimits(sArea, sType)

        ' Coordinates per point and day; a later reading of the same day replaces an earlier one.
        Dim dCoords As New Dictionary(Of Integer, SortedDictionary(Of Date, Double()))
        For Each r As DataRow In dtValues.Rows
            If IsDBNull(r("ValPar")) Then Continue For
            Dim iOID As Integer = CInt(r("OID")), dDay As Date = CDate(r("myDate")).Date
            If Not dCoords.ContainsKey(iOID) Then dCoords(iOID) = New SortedDictionary(Of Date, Double())
            If Not dCoords(iOID).ContainsKey(dDay) Then dCoords(iOID)(dDay) = {Double.NaN, Double.NaN, Double.NaN}
            dCoords(iOID)(dDay)(Array.IndexOf({"X_converg", "Y_converg", "H_converg"}, r("Parameter").ToString)) = CDbl(r("ValPar"))
        Next

        Dim oProfiles = dtPoints.AsEnumerable.GroupBy(Function(r) r("Tube").ToString & "|" & r("Mouth").ToString & "|" & ProfileName(r("Short_name").ToString))
        For Each oProfile In oProfiles
            Dim lPoints As List(Of DataRow) = oProfile.ToList
            For i As Integer = 0 To lPoints.Count - 1
                ' Two points span one chord, more points a closed ring.
                If lPoints.Count < 2 OrElse (lPoints.Count = 2 AndAlso i = 1) Then Exit For
                Dim rP As DataRow = lPoints(i), rQ As DataRow = lPoints((i + 1) Mod lPoints.Count)
                Dim iP As Integer = CInt(rP("OID")), iQ As Integer = CInt(rQ("OID"))
                If lOIDs IsNot Nothing AndAlso Not lOIDs.Contains(iP) AndAlso Not lOIDs.Contains(iQ) Then Continue For
                If Not dCoords.ContainsKey(iP) OrElse Not dCoords.ContainsKey(iQ) Then Continue For
                Dim lDays As List(Of Date) = dCoords(iP).Keys.Where(Function(d) dCoords(iQ).ContainsKey(d) AndAlso Not dCoords(iP)(d).Concat(dCoords(iQ)(d)).Any(Function(x) Double.IsNaN(x))).ToList
                If lDays.Count = 0 Then Continue For
                Dim fChord = Function(d As Date) Math.Sqrt(Enumerable.Range(0, 3).Sum(Function(k) (dCoords(iP)(d)(k) - dCoords(iQ)(d)(k)) ^ 2))
                Dim dFirst As Double = fChord(lDays.First), dLast As Double = fChord(lDays.Last), dPrevious As Double = fChord(lDays(Math.Max(0, lDays.Count - 2)))
                Dim dAValue As Double = If(dFirst > 0, Math.Round(100 * Math.Abs(dLast - dFirst) / dFirst, 3), 0)
                Dim iLimit As Integer = LimitIndex(dAValue, dtLimits)
                dt.Rows.Add(rP("Tube"), rP("Mouth"), ProfileName(rP("Short_name").ToString), rP("MetricPoint"), rP("Short_name").ToString & " - " & rQ("Short_name").ToString,
                            lDays.First, lDays.Last, rP("myComment"), Math.Round(dFirst, 4), Math.Round(dLast, 4), Math.Round((dLast - dFirst) * 1000, 1),
                            Math.Round((dLast - dPrevious) * 1000, 1), dAValue, If(iLimit >= 0, dtLimits.Rows(iLimit)("myValue").ToString, ""), iP, iQ)
            Next
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The text before the last dot of a point name, the whole name when it has no dot.
    ''' </summary>
    Public Shared Function ProfileName(sPoint As String) As String
        Return If(sPoint.LastIndexOf(".") > 0, sPoint.Substring(0, sPoint.LastIndexOf(".")), sPoint)
    End Function

End Class
