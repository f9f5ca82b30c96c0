Imports MySql.Data.MySqlClient

''' <summary>
''' Export of precipitation totals: the values of one parameter (the precipitation of the weather
''' stations of an fMeteo type) of the checked stations summed per station and day, month or year.
''' </summary>
Public Class fPrecipTotal

    ''' <summary>
    ''' Sets the localized captions, then picks month as the default period and January 1 of the
    ''' current year through today as the range. It fills the area combo last, so the station and
    ''' parameter lists are built through the cbArea and cbMonit selection handlers.
    ''' </summary>
    Private Sub fPrecipTotal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl3_fPrecipTotal")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl1_fPrecipTotal") & ":"
        Label4.Text = LocRM.GetString("sLbl6_fPrecipTotal") & ":"
        Label5.Text = LocRM.GetString("sLbl2_fPrecipTotal") & ":"
        Label6.Text = LocRM.GetString("From") & ":"
        Label7.Text = LocRM.GetString("myTo") & ":"
        btShow.Text = LocRM.GetString("sLbl4_fPrecipTotal")
        tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")
        myStatusLabel.Text = LocRM.GetString("Ready")

        ' The item order gives the DATE_FORMAT pattern in btShow_Click: day, month, year.
        cbPeriod.Items.AddRange({LocRM.GetString("sMsg6_fPrecipTotal"), LocRM.GetString("sMsg7_fPrecipTotal"), LocRM.GetString("sMsg8_fPrecipTotal")})
        ' Index 1 is the month item, which btShow_Click maps to the pattern "%Y-%m".
        cbPeriod.SelectedIndex = 1
        ' Only the date part of these pickers is used later; btShow_Click adds one day to the To
        ' date so that values measured on that day are included.
        dtpFrom.Value = New Date(Today.Year, 1, 1)
        dtpTo.Value = Today
        ReadAreas(cbArea)
    End Sub

    ''' <summary>
    ''' Rows of sSQL with @Area and @Type from the combos and the further name/value pairs of oPars.
    ''' </summary>
    Private Function Fill(ByVal sSQL As String, ByVal ParamArray oPars() As Object) As DataTable
        ' @Area and @Type are bound on every call, so both combos must have a selected item;
        ' otherwise SelectedItem.ToString throws before the query runs.
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        da.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem.ToString)
        ' oPars is read in name/value pairs, with the name at the even index and its value at the
        ' next one. For example, Fill(sql, "@Fmt", "%Y", "@Param", "Rain") binds @Fmt on the pass
        ' with p = 0 and @Param on the pass with p = 2. An odd count of items makes oPars(p + 1)
        ' go out of range.
        For p As Integer = 0 To oPars.Length - 1 Step 2
            da.SelectCommand.Parameters.AddWithValue(oPars(p), oPars(p + 1))
        Next
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        ' The stations and parameters are cleared before the types are refilled, so no station of
        ' the previous area stays listed or checked.
        lvStations.Items.Clear()
        cbParam.Items.Clear()
        If cbArea.SelectedItem IsNot Nothing Then ReadTypMonits(cbMonit, cbArea.SelectedItem.ToString, "fMeteo")
    End Sub

    ''' <summary>
    ''' Lists the stations of the type, all checked, and the parameters measured there; the first one
    ''' whose name contains "precip" is preselected.
    ''' </summary>
    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        lvStations.Items.Clear()
        cbParam.Items.Clear()
        ' When cbMonit has no selected item, both lists stay empty and Fill is not called.
        If cbMonit.SelectedItem Is Nothing Then Exit Sub
        For Each oRow As DataRow In Fill("SELECT OID, Short_name FROM Objects_pnts WHERE Area = @Area AND Type = @Type ORDER BY Short_name;").Rows
            ' The OID is kept in Tag for btShow_Click, which reads it back with CInt.
            lvStations.Items.Add(New ListViewItem(oRow("Short_name").ToString) With {.Tag = oRow("OID"), .Checked = True})
        Next
        ' The view name is built from UserName with each backtick doubled, so the name stays
        ' inside the quoted identifier. The "precip" test ignores case, and only the first match
        ' is selected because SelectedItem is no longer Nothing afterwards. With the parameters
        ' "Air temp", "Precip 24h" and "Precipitation", "Precip 24h" is selected.
        For Each oRow As DataRow In Fill("SELECT DISTINCT Parameter FROM `vSampleValue_" & UserName.Replace("`", "``") & "` WHERE Area = @Area AND myType = @Type ORDER BY Parameter;").Rows
            cbParam.Items.Add(oRow("Parameter").ToString)
            If cbParam.SelectedItem Is Nothing AndAlso oRow("Parameter").ToString.ToLower.Contains("precip") Then cbParam.SelectedIndex = cbParam.Items.Count - 1
        Next
    End Sub

    ''' <summary>
    ''' Sums the values of the parameter per checked station and period, from the start of the From day
    ''' to the end of the To day.
    ''' </summary>
    Private Sub btShow_Click(sender As Object, e As EventArgs) Handles btShow.Click
        If lvStations.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg1_fPrecipTotal"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If cbParam.SelectedItem Is Nothing Then
            MsgBox(LocRM.GetString("sMsg2_fPrecipTotal"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The OIDs are written into the SQL text, not bound, so CInt makes each one an integer
            ' first. OIDs 12 and 40 give "OID IN (12, 40)".
            Dim lOIDs As New List(Of String)
            For Each lvi As ListViewItem In lvStations.CheckedItems
                lOIDs.Add(CInt(lvi.Tag).ToString)
            Next
            ' The order matches the cbPeriod items. The formats put the year first and pad with
            ' zeros, so ordering by Period as text is also chronological order.
            Dim sFormats() As String = {"%Y-%m-%d", "%Y-%m", "%Y"}
            ' From is inclusive and To is midnight after the To day, so a To value at 15:00 still
            ' counts the whole of that day. The query sums ValPar per station and per formatted
            ' period.
            Dim dt As DataTable = Fill("SELECT Object, DATE_FORMAT(myDate, @Fmt) AS Period, SUM(ValPar) AS Total FROM `vSampleValue_" & UserName.Replace("`", "``") &
                                       "` WHERE Area = @Area AND myType = @Type AND Parameter = @Param AND myDate >= @From AND myDate < @To AND OID IN (" & String.Join(", ", lOIDs) &
                                       ") GROUP BY Object, Period ORDER BY Object, Period;", "@Fmt", sFormats(cbPeriod.SelectedIndex), "@Param", cbParam.SelectedItem.ToString,
                                       "@From", dtpFrom.Value.Date, "@To", dtpTo.Value.Date.AddDays(1))
            dgvTotals.DataSource = dt
            ' The grid columns are generated from the DataTable, so these names must match the
            ' aliases Object, Period and Total in the query.
            dgvTotals.Columns("Object").HeaderText = LocRM.GetString("myObject")
            dgvTotals.Columns("Period").HeaderText = LocRM.GetString("sLbl2_fPrecipTotal")
            dgvTotals.Columns("Total").HeaderText = cbParam.SelectedItem.ToString & " " & LocRM.GetString("sMsg5_fPrecipTotal")
            GenerateNumOfRows(dgvTotals)
            ' An empty result gets its own status text instead of "Ready".
            myStatusLabel.Text = If(dt.Rows.Count = 0, LocRM.GetString("sMsg3_fPrecipTotal"), LocRM.GetString("Ready"))
        Catch ex As Exception
            Dim asc As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fPrecipTotal; Sub: btShow_Click, Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
                f.ShowDialog()
            End Using
        End Try
        ' This runs after the Try block, so the wait cursor is also reset after an error.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' One handler serves all three menu items, and sender decides the action. Select all returns
    ''' early. For the copy items, the copy mode is set before GetClipboardContent, which depends on
    ''' it. With no cell selected, the clipboard is left as it was.
    ''' </summary>
    Private Sub tsmiCopy_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click, tsmiCopyHead.Click, tsmiCopyNoHead.Click
        If sender Is tsmiSelectAll Then dgvTotals.SelectAll() : Exit Sub
        dgvTotals.ClipboardCopyMode = If(sender Is tsmiCopyHead, DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText, DataGridViewClipboardCopyMode.EnableWithoutHeaderText)
        If dgvTotals.GetCellCount(DataGridViewElementStates.Selected) > 0 Then Clipboard.SetDataObject(dgvTotals.GetClipboardContent(), True)
    End Sub
End Class
