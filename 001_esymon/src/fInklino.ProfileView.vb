' Builds and filters the depth profile table and graph on this form. The parameter and date combo
' boxes select rows from dtInputTable, and a Pivot turns them into a table with one row per Depth
' and one ValPar column per date, or per parameter; that table is then bound to dgvProfile. Each
' rebind sets DataSource to Nothing first so that dgvProfile_DataSourceChanged fires, and that
' handler draws the ZedGraph profile in vertical or horizontal form. The date pickers, the months
' counter and the interval tabs filter a copy of the form-level dtProfileData by parsing its
' column names as dates, so the parameter-only selection must fill that table before they run. The
' step button shows one more date column per click, counted in iKrokGraf, and shades the curves
' from grey to black.
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.ComponentModel
Imports ZedGraph
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Information
Imports System.Runtime.InteropServices


Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

#Region "Global vars"

#End Region
#Region "Controls"
#End Region
#Region "Dates"

    ''' <summary>
    ''' The pair of SelectedItem values picks one of three layouts, and each layout decides which of
    ''' the step button, view group, date group and months group can be used.
    ''' </summary>
    Private Sub cbParameter_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbParameter.SelectedIndexChanged

        If Not IsNothing(dtInputTable) Then

            ' Nothing is rebuilt when both boxes are empty; the grid and graph keep their previous
            ' content.
            If cbDate.SelectedItem = "" And cbParameter.SelectedItem = "" Then
                btStepByStep.Enabled = False
                Exit Sub
            End If

            Dim rowsInput As DataRow()

            ' Parameter only: the pivot has one row per Depth and one column per myDate_str, and
            ' each cell holds the first ValPar found for that depth and date.
            If cbDate.SelectedItem = "" And cbParameter.SelectedItem <> "" Then

                btStepByStep.Enabled = True
                gbView.Enabled = False
                gbDates.Enabled = True
                gbLastMonths.Enabled = True

                rowsInput = dtInputTable.Select("Parameter = '" & cbParameter.SelectedItem & "'")
                If rowsInput.Count > 0 Then
                    Dim oPivot = New Pivot(rowsInput.CopyToDataTable)
                    dtProfileData = New DataTable
                    ' Only this branch stores the pivot in the form-level dtProfileData, which the
                    ' date and months filters later copy.
                    dtProfileData = oPivot.PivotData("Depth", "ValPar", AggregateFunction.First, {"myDate_str"})

                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = dtProfileData

                    ' Setting the pickers raises their ValueChanged handlers while gbDates is
                    ' enabled, so the new table is filtered at once. If dMinDate is later than the
                    ' old To value, the first handler exits at its guard, and the second
                    ' assignment then applies the filter.
                    dtpFrom.Value = dMinDate
                    dtpTo.Value = dMaxDate
                End If

            ElseIf cbDate.SelectedItem <> "" And cbParameter.SelectedItem = "" Then

                ' Date only: there is one column per Parameter, so the range groups, which parse
                ' column names as dates, are disabled.
                btStepByStep.Enabled = False
                gbView.Enabled = True
                gbDates.Enabled = False
                gbLastMonths.Enabled = False

                rowsInput = dtInputTable.Select("myDate = '" & cbDate.SelectedItem & "'")
                If rowsInput.Count > 0 Then
                    Dim oPivot = New Pivot(rowsInput.CopyToDataTable)
                    ' This local shadows the field, so the form-level dtProfileData still holds
                    ' the table from the last parameter-only selection.
                    Dim dtProfileData = oPivot.PivotData("Depth", "ValPar", AggregateFunction.First, {"Parameter"})

                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = dtProfileData
                End If

            ElseIf cbDate.SelectedItem <> "" And cbParameter.SelectedItem <> "" Then

                ' Date and parameter together: the rows must match both filters; only stepping
                ' stays available.
                btStepByStep.Enabled = True
                gbView.Enabled = False
                gbDates.Enabled = False
                gbLastMonths.Enabled = False

                rowsInput = dtInputTable.Select("myDate = '" & cbDate.SelectedItem & "' AND Parameter = '" & cbParameter.SelectedItem & "'")
                If rowsInput.Count > 0 Then
                    Dim oPivot = New Pivot(rowsInput.CopyToDataTable)
                    Dim dtProfileData = oPivot.PivotData("Depth", "ValPar", AggregateFunction.First, {"myDate_str"})

                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = dtProfileData
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Each click rebuilds the full pivot and then keeps only the Depth column plus the first
    ''' iKrokGraf - 1 date columns, so the graph grows by one date per click.
    ''' </summary>
    Private Sub btStepByStep_Click(sender As Object, e As EventArgs) Handles btStepByStep.Click

        If Not IsNothing(dtInputTable) Then

            Dim rowsInput As DataRow()

            If cbDate.SelectedItem = "" Then
                ' With no date chosen, the steps run over every date of the parameter.
                rowsInput = dtInputTable.Select("Parameter = '" & cbParameter.SelectedItem & "'")
            Else
                ' The combo text is parsed with the current culture and rewritten in an invariant
                ' form, so the #...# date literal in Select does not depend on regional settings.
                ' If the text cannot be parsed, DateTime.Parse throws.
                Dim dMyDate As Date = DateTime.Parse(cbDate.SelectedItem.ToString)
                Dim myDateString As String = dMyDate.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                rowsInput = dtInputTable.Select("Parameter = '" & cbParameter.SelectedItem & "'AND myDate >= #" & myDateString & "#")
                ' With a start date, only rows dated on or after it are stepped through, and the
                ' flag records that this start came from the date box.
                bSentFromKrokByKrok = True
            End If

            If rowsInput.Count > 0 Then
                Dim oPivot = New Pivot(rowsInput.CopyToDataTable)
                Dim dtProfileData As New DataTable
                dtProfileData = oPivot.PivotData("Depth", "ValPar", AggregateFunction.First, {"myDate_str"})

                ' Example: Depth plus three date columns gives Count = 4. The values 2, 3 and 4
                ' show one, two and three dates; at 5 the counter wraps back to 2.
                If iKrokGraf = dtProfileData.Columns.Count + 1 Then
                    iKrokGraf = 2
                End If

                ' Names are collected first and removed afterwards, because removing columns
                ' inside the index loop would shift the columns still to be visited.
                Dim lHlp As New List(Of String)
                For k = iKrokGraf To dtProfileData.Columns.Count - 1
                    lHlp.Add(dtProfileData.Columns(k).ColumnName)
                Next
                For Each sHlp As String In lHlp
                    dtProfileData.Columns.Remove(sHlp)
                Next

                dgvProfile.DataSource = Nothing
                ' This rebind draws the graph through DataSourceChanged before the recolouring
                ' below runs.
                dgvProfile.DataSource = dtProfileData

                If zgProfile.GraphPane.CurveList.Count > 0 Then
                    Dim cStart As Color = Color.LightGray
                    Dim cEnd As Color = Color.Black
                    For i As Integer = 0 To zgProfile.GraphPane.CurveList.Count - 1
                        ' The fraction r runs from 0 for the first curve to 1 for the last; Max
                        ' keeps a single curve from dividing by zero.
                        Dim r As Single = CSng(i) / Math.Max(1, zgProfile.GraphPane.CurveList.Count - 1)

                        Dim rDiff As Integer = CInt(cEnd.R) - CInt(cStart.R)
                        Dim gDiff As Integer = CInt(cEnd.G) - CInt(cStart.G)
                        Dim bDiff As Integer = CInt(cEnd.B) - CInt(cStart.B)

                        ' LightGray is 211 in each channel and Black is 0. With three curves, r is
                        ' 0, 0.5 and 1, giving channel values of about 211, 106 and 0.
                        Dim rNew As Single = cStart.R + rDiff * r
                        Dim gNew As Single = cStart.G + gDiff * r
                        Dim bNew As Single = cStart.B + bDiff * r

                        ' nyní první křivka bude nejvíc šedá, poslední nejvíc černá
                        Dim bytR = CType(Math.Min(255.0F, Math.Max(0.0F, rNew)), Byte)
                        Dim bytG = CType(Math.Min(255.0F, Math.Max(0.0F, gNew)), Byte)
                        Dim bytB = CType(Math.Min(255.0F, Math.Max(0.0F, bNew)), Byte)

                        zgProfile.GraphPane.CurveList.Item(i).Color = Color.FromArgb(bytR, bytG, bytB)
                    Next
                    Dim pCurveLast As CurveItem = zgProfile.GraphPane.CurveList.Item(zgProfile.GraphPane.CurveList.Count - 1)
                    Dim ptCurveLast As LineItem = TryCast(pCurveLast, LineItem)
                    ' The last curve, which is the newest date shown, is drawn three times wider.
                    ptCurveLast.Line.Width = 3
                End If

                zgProfile.Refresh()

                ' The counter is advanced only after a non-empty pivot, so an empty selection does
                ' not move the step position.
                iKrokGraf += 1

            End If

        End If

    End Sub
    ''' <summary>
    ''' Leaving the button resets the sequence, so the next click starts again from a single date
    ''' column and clears the start-date flag.
    ''' </summary>
    Private Sub btStepByStep_Leave(sender As Object, e As EventArgs) Handles btStepByStep.Leave
        iKrokGraf = 2
        bSentFromKrokByKrok = False

    End Sub

    Private Sub rbCumulative_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbCumulative.CheckedChanged
        ' CheckedChanged fires both when the button is checked and when it is cleared. Rebinding
        ' the same table raises DataSourceChanged, so the graph is redrawn; this happens only in
        ' the date-only layout, where gbView is enabled.
        If gbView.Enabled Then
            Dim dt As DataTable = dgvProfile.DataSource
            dgvProfile.DataSource = Nothing
            dgvProfile.DataSource = dt
        End If
    End Sub

    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        If gbDates.Enabled Then

            ' An inverted range is ignored and the grid keeps its last valid filter.
            If dtpFrom.Value > dtpTo.Value Then Exit Sub

            Dim dt As New DataTable
            ' The filter always starts from a copy of the full pivot, so narrowing the range and
            ' then widening it brings back the removed columns.
            dt = dtProfileData.Copy
            Dim lstToRemove As New List(Of String)
            ' Column 0 is Depth and is skipped. Each name is turned into a date: underscores
            ' become spaces, the first 11 characters are kept as they are, and later hyphens
            ' become colons. For example, YYYY-MM-DD_hh-mm-ss becomes YYYY-MM-DD hh:mm:ss, which
            ' CDate then reads with the current culture.
            For i = 1 To dt.Columns.Count - 1
                Dim s As String = dt.Columns(i).ColumnName.Replace("_"c, " "c)
                Dim sDate As New System.Text.StringBuilder(s.Substring(0, 11))
                sDate.Append(s.Substring(11).Replace("-"c, ":"c))
                Dim d As Date = CDate(sDate.ToString)
                ' Both bounds are inclusive; only dates strictly outside them are removed.
                If d < dtpFrom.Value Or d > dtpTo.Value Then
                    lstToRemove.Add(dt.Columns(i).ColumnName)
                End If
            Next

            For Each s As String In lstToRemove
                dt.Columns.Remove(s)
            Next

            ' If only Depth is left, a message is shown and the grid keeps its previous table
            ' instead of showing an empty graph.
            If dt.Columns.Count < 2 Then
                MsgBox(LocRM.GetString("sMsg4_fInklino"), MsgBoxStyle.Information, LocRM.GetString("sLbl35_fMap"))
                Exit Sub
            End If

            dgvProfile.DataSource = Nothing
            dgvProfile.DataSource = dt

        End If
    End Sub
    ''' <summary>
    ''' This runs the same filter as dtpFrom, because a change to either bound changes the range.
    ''' </summary>
    Private Sub dtpTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpTo.ValueChanged
        If gbDates.Enabled Then

            If dtpFrom.Value > dtpTo.Value Then Exit Sub

            Dim dt As New DataTable
            dt = dtProfileData.Copy
            Dim lstToRemove As New List(Of String)
            For i = 1 To dt.Columns.Count - 1
                Dim s As String = dt.Columns(i).ColumnName.Replace("_"c, " "c)
                Dim sDate As New System.Text.StringBuilder(s.Substring(0, 11))
                sDate.Append(s.Substring(11).Replace("-"c, ":"c))
                Dim d As Date = CDate(sDate.ToString)
                If d < dtpFrom.Value Or d > dtpTo.Value Then
                    lstToRemove.Add(dt.Columns(i).ColumnName)
                End If
            Next

            For Each s As String In lstToRemove
                dt.Columns.Remove(s)
            Next

            If dt.Columns.Count < 2 Then
                MsgBox(LocRM.GetString("sMsg4_fInklino"), MsgBoxStyle.Information, LocRM.GetString("sLbl35_fMap"))
                Exit Sub
            End If

            dgvProfile.DataSource = Nothing
            dgvProfile.DataSource = dt

        End If
    End Sub

    Private Sub nudLastMonths_ValueChanged(sender As Object, e As EventArgs) Handles nudLastMonths.ValueChanged
        ' This is skipped while the form is loading, because setting the counter's initial value
        ' would otherwise run the filter early.
        If isLoading Then Exit Sub
        If gbLastMonths.Enabled Then

            Dim dt As New DataTable
            dt = dtProfileData.Copy
            Dim lstToRemove As New List(Of String)
            For i = 1 To dt.Columns.Count - 1
                Dim s As String = dt.Columns(i).ColumnName.Replace("_"c, " "c)
                Dim sDate As New System.Text.StringBuilder(s.Substring(0, 11))
                sDate.Append(s.Substring(11).Replace("-"c, ":"c))
                Dim d As Date = CDate(sDate.ToString)
                ' The window runs from dMaxDate minus N months up to dMaxDate, where AddMonths
                ' clamps the day to the end of a shorter month. With N = 0, only columns dated
                ' exactly at dMaxDate remain.
                If d < dMaxDate.AddMonths(Convert.ToInt32(-1 * nudLastMonths.Value)) Or d > dMaxDate Then
                    lstToRemove.Add(dt.Columns(i).ColumnName)
                End If
            Next

            For Each s As String In lstToRemove
                dt.Columns.Remove(s)
            Next

            If dt.Columns.Count < 2 Then
                MsgBox(LocRM.GetString("sMsg4_fInklino"), MsgBoxStyle.Information, LocRM.GetString("sLbl35_fMap"))
                Exit Sub
            End If

            dgvProfile.DataSource = Nothing
            dgvProfile.DataSource = dt

        End If
    End Sub

    ''' <summary>
    ''' Switching tabs reapplies the filter of the tab now shown, so the grid always matches the
    ''' visible criteria. Tabs are matched by their Name strings, and each filter still needs its
    ''' group to be enabled.
    ''' </summary>
    Private Sub tcInterval_TabIndexChanged(sender As Object, e As EventArgs) Handles tcInterval.SelectedIndexChanged
        Select Case tcInterval.SelectedTab.Name
            Case "tpOdDo"
                If gbDates.Enabled Then

                    If dtpFrom.Value > dtpTo.Value Then Exit Sub

                    Dim dt As New DataTable
                    dt = dtProfileData.Copy
                    Dim lstToRemove As New List(Of String)
                    For i = 1 To dt.Columns.Count - 1
                        Dim s As String = dt.Columns(i).ColumnName.Replace("_"c, " "c)
                        Dim sDate As New System.Text.StringBuilder(s.Substring(0, 11))
                        sDate.Append(s.Substring(11).Replace("-"c, ":"c))
                        Dim d As Date = CDate(sDate.ToString)
                        If d < dtpFrom.Value Or d > dtpTo.Value Then
                            lstToRemove.Add(dt.Columns(i).ColumnName)
                        End If
                    Next

                    For Each s As String In lstToRemove
                        dt.Columns.Remove(s)
                    Next

                    If dt.Columns.Count < 2 Then
                        MsgBox(LocRM.GetString("sMsg4_fInklino"), MsgBoxStyle.Information, LocRM.GetString("sLbl35_fMap"))
                        Exit Sub
                    End If

                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = dt

                End If

            Case "tpLastMonths"
                If gbLastMonths.Enabled Then

                    Dim dt As New DataTable
                    dt = dtProfileData.Copy
                    Dim lstToRemove As New List(Of String)
                    For i = 1 To dt.Columns.Count - 1
                        Dim s As String = dt.Columns(i).ColumnName.Replace("_"c, " "c)
                        Dim sDate As New System.Text.StringBuilder(s.Substring(0, 11))
                        sDate.Append(s.Substring(11).Replace("-"c, ":"c))
                        Dim d As Date = CDate(sDate.ToString)
                        If d < dMaxDate.AddMonths(Convert.ToInt32(-1 * nudLastMonths.Value)) Or d > dMaxDate Then
                            lstToRemove.Add(dt.Columns(i).ColumnName)
                        End If
                    Next

                    For Each s As String In lstToRemove
                        dt.Columns.Remove(s)
                    Next

                    If dt.Columns.Count < 2 Then
                        MsgBox(LocRM.GetString("sMsg4_fInklino"), MsgBoxStyle.Information, LocRM.GetString("sLbl35_fMap"))
                        Exit Sub
                    End If

                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = dt

                End If
        End Select
    End Sub
#End Region
#Region "Graphics"

#Region "Graph"
    ''' <summary>
    ''' Every bind redraws the graph from the bound table. Binding Nothing also raises this event,
    ''' and the IsNothing check ignores that case.
    ''' </summary>
    Private Sub dgvProfile_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvProfile.DataSourceChanged
        If Not IsNothing(dgvProfile.DataSource) Then
            For Each col As DataGridViewColumn In dgvProfile.Columns
                ' Sorting is turned off on every column, so the depth rows stay in their bound
                ' order.
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Only the exact value Vertical gives a depth profile; any other value of sTypInklino
            ' draws the horizontal variant with a Length header.
            If sTypInklino = "Vertical" Then
                dgvProfile.Columns(0).HeaderText = LocRM.GetString("Depth")
                DrawProfileGraph(zgProfile, dgvProfile.DataSource, sBoreholeName, -999, "")
            Else
                dgvProfile.Columns(0).HeaderText = LocRM.GetString("Length")
                DrawProfileGraph_horizontal(zgProfile, dgvProfile.DataSource, sBoreholeName, -999, "")
            End If
            SetSize(zgProfile)
        End If
    End Sub

#Region "Context strip"

    Private Sub cmSelectAll_Click(sender As Object, e As EventArgs) Handles cmSelectAll.Click
        ' The grid is found through the menu's SourceControl, so one menu can serve several grids;
        ' TryCast leaves non-grid sources alone.
        Dim cm As ContextMenuStrip = (CType(sender, ToolStripMenuItem)).Owner
        Dim dgv = TryCast(cm.SourceControl, DataGridView)
        If Not IsNothing(dgv) Then
            dgv.SelectAll()
        End If
    End Sub
    Private Sub cmCopyHead_Click(sender As Object, e As EventArgs) Handles cmCopyHead.Click
        Dim dgv As DataGridView = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl
        ' The copy mode is left set on the grid after the copy.
        dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        ' GetClipboardContent returns Nothing when no cells are selected, and the clipboard is
        ' then left untouched.
        Dim dataObj As DataObject = dgv.GetClipboardContent
        If Not dataObj Is Nothing Then
            Clipboard.SetDataObject(dataObj)
        End If
    End Sub
    Private Sub cmCopyNoHead_Click(sender As Object, e As EventArgs) Handles cmCopyNoHead.Click
        Dim dgv As DataGridView = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl
        dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim dataObj As DataObject = dgv.GetClipboardContent
        If Not dataObj Is Nothing Then
            Clipboard.SetDataObject(dataObj)
        End If
    End Sub

    ''' <summary>
    ''' ZedGraph raises this event each time it builds its context menu, so new items are appended
    ''' to its default entries on every opening. The range item offered matches the profile
    ''' orientation.
    ''' </summary>
    Private Sub zgProfile_ContextMenuBuilder(sender As ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles zgProfile.ContextMenuBuilder
        Dim tsmi As New ToolStripMenuItem
        If sTypInklino = "Vertical" Then
            tsmi = New ToolStripMenuItem
            tsmi.Name = "set_range_X_axis"
            tsmi.Tag = "set_range_X_axis"
            tsmi.Text = "Set Range of X-axis"
            AddHandler tsmi.Click, AddressOf SetXRangeZedGraphControl
            menuStrip.Items.Add(tsmi)
        Else
            tsmi = New ToolStripMenuItem
            tsmi.Name = "set_range_Y_axis"
            tsmi.Tag = "set_range_Y_axis"
            tsmi.Text = "Set Range of Y-axis"
            AddHandler tsmi.Click, AddressOf SetYRangeZedGraphControl
            menuStrip.Items.Add(tsmi)
        End If

        tsmi = New ToolStripMenuItem
        tsmi.Name = "set_graph_colors"
        tsmi.Tag = "set_graph_colors"
        tsmi.Text = "Set Graph Colors"
        AddHandler tsmi.Click, AddressOf SetGraphColor
        menuStrip.Items.Add(tsmi)

        tsmi = New ToolStripMenuItem
        tsmi.Name = "set_header_text"
        tsmi.Tag = "set_header_text"
        tsmi.Text = "Set Header Text"
        AddHandler tsmi.Click, AddressOf SetHeaderText
        menuStrip.Items.Add(tsmi)

    End Sub

#End Region

#End Region

#Region "DGV Images"
    Private Sub dgvImages_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvImages.CellContentClick
        ' The header row has index -1 and is excluded; only the fourth column, the one that holds
        ' a file path, is opened with its shell association.
        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            Process.Start(dgvImages.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Any exception while loading is caught and dropped, so a missing or unreadable file leaves
    ''' the previous image in pbBHinfo.
    ''' </summary>
    Private Sub dgvImages_SelectionChanged(sender As Object, e As EventArgs) Handles dgvImages.SelectionChanged
        Try
            If dgvImages.CurrentRow IsNot Nothing Then
                Dim i As Integer = dgvImages.CurrentRow.Index
                pbBHinfo.Image = myGetImage(CStr(dgvImages.Rows(i).Cells(3).Value))
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#End Region

End Class
