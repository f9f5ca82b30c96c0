Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compares each checked grid row with the oldest stored reading of the same object and depth
    ''' before the row's date. The movement Sqrt(dA² + dB²) of CumA and CumB is reported when it
    ''' reaches the object's Max in ParamObjectLimit (saved for CumA). Returns Nothing when the data
    ''' is not vertical or no limit exists, otherwise a table in the column order getHtml writes.
    ''' </summary>
    Private Function CheckLimitValues() As DataTable
        If cbHorVert.SelectedItem <> LocRM.GetString("Vertical") Then Return Nothing
        myStatusLabel.Text = LocRM.GetString("sMsg40_fInklinoEdit")
        StatusStrip1.Refresh()
        ' Both Select calls index (0) without a check, so dtParameters must hold rows whose
        ' Uni_name is CumA and CumB, or this throws.
        Dim sCumA As String = dtParameters.Select("Uni_name = 'CumA'")(0)("Param_name")
        Dim sCumB As String = dtParameters.Select("Uni_name = 'CumB'")(0)("Param_name")

        Dim colObj As Integer = -1, colDate As Integer = -1, colDepth As Integer = -1, colA As Integer = -1, colB As Integer = -1
        For j As Integer = 0 To dgvNewData.Columns.Count - 1
            ' Each column's role comes from matching its text in the grid's first row against the
            ' localized labels; a label that is not found leaves that index at -1.
            Select Case dgvNewData.Rows(0).Cells(j).Value
                Case LocRM.GetString("myName") : colObj = j
                Case LocRM.GetString("myDate") : colDate = j
                Case LocRM.GetString("Depth") + " / " + LocRM.GetString("Length") : colDepth = j
                Case sCumA : colA = j
                Case sCumB : colB = j
            End Select
        Next

        ' Limits are read only under the CumA parameter name, giving one Max per object short name
        ' for this area and monitoring type.
        Dim da As New MySqlDataAdapter("SELECT Objects_pnts.Short_name, ParamObjectLimit.Max FROM ParamObjectLimit INNER JOIN Objects_pnts ON ParamObjectLimit.OID = Objects_pnts.OID " &
            "WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type AND ParamObjectLimit.Param_name = @Param AND ParamObjectLimit.Max IS NOT NULL;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Param", sCumA)
        Dim dtLim As New DataTable
        da.Fill(dtLim)
        If dtLim.Rows.Count = 0 OrElse colA < 0 OrElse colB < 0 Then Return Nothing

        ' All CumA and CumB readings of the area and type are fetched once, so the loop below
        ' filters them in memory. Doubling backticks keeps the per-user view name one identifier.
        da = New MySqlDataAdapter("SELECT Object, myDate, Parameter, Depth, ValPar FROM `vSampleValue_" & Replace(UserName, "`", "``") &
            "` WHERE Area = @Area AND myType = @Type AND Parameter In (@CumA, @CumB) ORDER BY myDate;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@CumA", sCumA)
        da.SelectCommand.Parameters.AddWithValue("@CumB", sCumB)
        Dim dtVal As New DataTable
        da.Fill(dtVal)

        Dim dtOut As New DataTable
        For Each sKey As String In {"myObject", "TypMon", "Area", "myDate", "Depth", "LimitValue", "Movement", "myComment"}
            dtOut.Columns.Add(LocRM.GetString(sKey))
        Next

        ' Rows before nudRow.Value are skipped, such as the label row that the column search
        ' reads.
        For i As Integer = nudRow.Value To dgvNewData.Rows.Count - 1
            ' When the checkbox is set, the object chosen in the combo replaces the grid value for
            ' every row; the date works the same way with chbDate.
            Dim sObj As String = If(chbObject.Checked, cbObjectNewData.SelectedItem, dgvNewData.Rows(i).Cells(colObj).Value).ToString
            Dim dDat As Date = If(chbDate.Checked, dtpNewData.Value, CDate(dgvNewData.Rows(i).Cells(colDate).Value))
            Dim dDep As Double = CDbl(dgvNewData.Rows(i).Cells(colDepth).Value)
            Dim rLim() As DataRow = dtLim.Select("Short_name = '" & sObj.Replace("'", "''") & "'")
            If rLim.Length = 0 Then Continue For
            ' Depth and date are written in the invariant culture so the DataTable filter parses
            ' them in any locale. The "<" leaves out a stored reading with exactly the row's
            ' timestamp.
            Dim sFilter As String = "Object = '" & sObj.Replace("'", "''") & "' AND Depth = " & dDep.ToString(CultureInfo.InvariantCulture) &
                " AND myDate < #" & dDat.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "# AND Parameter = '"
            ' With ascending date order, element 0 is the earliest earlier reading, which serves
            ' as the baseline.
            Dim rA() As DataRow = dtVal.Select(sFilter & sCumA.Replace("'", "''") & "'", "myDate ASC")
            Dim rB() As DataRow = dtVal.Select(sFilter & sCumB.Replace("'", "''") & "'", "myDate ASC")
            If rA.Length = 0 OrElse rB.Length = 0 Then Continue For
            ' For example, a baseline of A 10 and B 5 with new values A 13 and B 9 gives Sqrt(9 +
            ' 16) = 5.
            Dim dMove As Double = Math.Sqrt((rA(0)("ValPar") - CDbl(dgvNewData.Rows(i).Cells(colA).Value)) ^ 2 + (rB(0)("ValPar") - CDbl(dgvNewData.Rows(i).Cells(colB).Value)) ^ 2)
            ' Equality counts, so a movement of 5 against a Max of 5 is reported.
            If dMove >= rLim(0)("Max") Then
                dtOut.Rows.Add(sObj, cbMonit.SelectedItem, cbArea.SelectedItem, Format(dDat, "yyyy-MM-dd HH:mm:ss"), dDep, rLim(0)("Max"), Math.Round(dMove, 1), LocRM.GetString("sMsg39_fInklinoEdit"))
            End If
        Next
        ' An empty table here means limits exist but no row reached them, unlike the Nothing
        ' returns above.
        Return dtOut
    End Function

End Class
