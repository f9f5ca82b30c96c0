Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the menu opens, so tsmiShowEdit follows whichever control opened it.
    ''' tsmiShowEdit_Click reads DataGridView1.CurrentCell, and this check ensures that cell exists
    ''' before the item can be clicked.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The edit history exists only for values of the time series table.
        tsmiShowEdit.Enabled = ContextMenuStrip1.SourceControl Is DataGridView1 AndAlso DataGridView1.CurrentCell IsNot Nothing
    End Sub

    ''' <summary>
    ''' A right click makes the cell under the mouse current, so the menu acts on that cell.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        ' Only a right click moves the current cell. Other buttons leave the grid's own selection
        ' handling untouched.
        If e.Button <> MouseButtons.Right Then Exit Sub
        Dim hti As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
        ' HitTest gives -1 for the row or column on headers or empty space, so such clicks keep
        ' the earlier current cell, or none, and ContextMenuStrip1_Opening judges that cell.
        If hti.RowIndex >= 0 AndAlso hti.ColumnIndex >= 0 Then
            DataGridView1.CurrentCell = DataGridView1.Rows(hti.RowIndex).Cells(hti.ColumnIndex)
        End If
    End Sub

    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        ' SourceControl is the control the menu was opened on. If it is not a DataGridView,
        ' TryCast gives Nothing and the click does nothing.
        Dim dgv = TryCast(ContextMenuStrip1.SourceControl, DataGridView)
        If Not IsNothing(dgv) Then dgv.SelectAll()
    End Sub

    ''' <summary>
    ''' One handler serves both copy items, and the sender decides whether header text is included.
    ''' With no selected cells it returns early and the clipboard keeps its old content.
    ''' </summary>
    Private Sub tsmiCopyHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyHead.Click, tsmiCopyNoHead.Click
        Dim dgv = TryCast(ContextMenuStrip1.SourceControl, DataGridView)
        If IsNothing(dgv) OrElse dgv.GetCellCount(DataGridViewElementStates.Selected) = 0 Then Exit Sub
        ' The copy mode is set on the grid itself, so it stays in force for later copies from that
        ' grid as well.
        dgv.ClipboardCopyMode = If(sender Is tsmiCopyHead, DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText, DataGridViewClipboardCopyMode.EnableWithoutHeaderText)
        ' The True argument keeps the copied data on the clipboard after the program exits.
        Clipboard.SetDataObject(dgv.GetClipboardContent(), True)
    End Sub

    ''' <summary>
    ''' Shows who changed the value in the current cell and its earlier values (ValueTab.Old and
    ''' Edited). The column names the object and parameter through lColumns4Graf.
    ''' </summary>
    Private Sub tsmiShowEdit_Click(sender As Object, e As EventArgs) Handles tsmiShowEdit.Click
        Dim cell As DataGridViewCell = DataGridView1.CurrentCell
        ' lColumns4Graf maps grid column names to an object and parameter. A column not listed
        ' there has no history to show, so the click is ignored.
        If cell Is Nothing OrElse IsNothing(lColumns4Graf) Then Exit Sub
        Dim sCol As String = DataGridView1.Columns(cell.ColumnIndex).Name
        If Not lColumns4Graf.Any(Function(c) c.sColName = sCol) Then Exit Sub
        Dim odp As ObjDepPar = lColumns4Graf.First(Function(c) c.sColName = sCol)
        ' The date test depends on chbShortDate and bEditMode. When short dates are shown outside
        ' edit mode, grid dates carry no time, so only the day is compared and every sample of
        ' that day matches. Otherwise the full timestamp must match.
        Dim cmd As New MySqlCommand("SELECT v.Old, v.Edited FROM ValueTab v JOIN SampleTab s ON v.SID = s.SID WHERE s.Short_name = @Object AND s.Area = @Area" &
                                    " AND v.Parameter = @Parameter AND " & If(chbShortDate.Checked And Not bEditMode, "DATE(s.myDate) = DATE(@myDate)", "s.myDate = @myDate") & ";", conn)
        cmd.Parameters.AddWithValue("@Object", odp.sObject)
        cmd.Parameters.AddWithValue("@Area", strArea)
        cmd.Parameters.AddWithValue("@Parameter", odp.sParameter)
        ' CDate throws if the row's myDate cell is empty or is not a date.
        cmd.Parameters.AddWithValue("@myDate", CDate(DataGridView1.Rows(cell.RowIndex).Cells("myDate").Value))
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter(cmd)
        da.Fill(dt)
        Dim sMsg As String = ""
        ' Old holds earlier values separated by "|", shown one per line and followed by Edited.
        ' Each matching row adds its own block, and no rows leave only the object and parameter
        ' header in the message.
        For Each r As DataRow In dt.Rows
            sMsg &= r("Old").ToString.Replace("|", vbCrLf) & vbCrLf & r("Edited").ToString & vbCrLf
        Next
        MsgBox(odp.sObject & ", " & odp.sParameter & vbCrLf & vbCrLf & sMsg, MsgBoxStyle.Information, LocRM.GetString("sMsgTitle_fBHinfo"))
    End Sub

    ''' <summary>
    ''' Opens the document upload for the shown objects and then lists their documents again.
    ''' </summary>
    Private Sub btUploadDoc_Click(sender As Object, e As EventArgs) Handles btUploadDoc.Click
        ' lMonitor(0) requires lMonitor to hold at least one entry.
        Dim fUpload As New fAddDocs(strArea, lMonitor(0), strBHs.ToList)
        fUpload.ShowDialog()
        ' The lists are rebuilt only when the dialog reports edited documents and object IDs
        ' exist. SestavImgTab runs before ReadDocTable.
        If fUpload.DocumentsEdited AndAlso Not IsNothing(intOIDs) AndAlso intOIDs.Count > 0 Then
            SestavImgTab()
            ReadDocTable()
        End If
    End Sub

    Private Sub btWarnView_Click(sender As Object, e As EventArgs) Handles btWarnView.Click
        Dim infoForm As New fWarningConverg(strArea, sMonitConverg, intOIDs)
        infoForm.ShowDialog()
    End Sub

    Private Sub dgvImages_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvImages.CellContentClick
        ' Column 3 holds the local path of the file, opened with its associated program.
        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 AndAlso Not IsNothing(dgvImages.Rows(e.RowIndex).Cells(3).Value) Then
            ' Process.Start throws if the path does not exist or has no associated program.
            Process.Start(dgvImages.Rows(e.RowIndex).Cells(3).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Opens the cadastral map viewer of the Czech land survey office.
    ''' </summary>
    Private Sub llCUZK_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llCUZK.LinkClicked
        Process.Start("https://nahlizenidokn.cuzk.cz/")
    End Sub

    ''' <summary>
    ''' Lists the documents linked to the shown objects.
    ''' </summary>
    Private Sub tpLinks_Enter(sender As Object, e As EventArgs) Handles tpLinks.Enter
        ' Without object IDs the IN list would be empty and the query invalid, so the tab keeps
        ' its current content.
        If IsNothing(intOIDs) OrElse intOIDs.Count = 0 Then Exit Sub
        ' The IDs are joined into the IN list, for example 4, 7 and 9 give IN (4,7,9). Rows are
        ' sorted by object, then by document name.
        Dim da As New MySqlDataAdapter("SELECT Short_name, Doc_name, Doc_link, Type, EditedDate FROM Documents WHERE OID In (" & String.Join(",", intOIDs) & ") ORDER BY Short_name, Doc_name;", conn)
        Dim dt As New DataTable
        da.Fill(dt)
        dgvDocuments.DataSource = dt
        ' The header can only be renamed after binding, because DataSource creates the columns.
        dgvDocuments.Columns("Short_name").HeaderText = LocRM.GetString("myObject")
    End Sub

    Private Sub tsbCloseII_Click(sender As Object, e As EventArgs) Handles tsbCloseII.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Time series II: each chosen parameter gets its own chart (zgc1 to zgc3) in the chosen chart
    ''' type, with a column per object and depth. With chbSeparateII each object and depth gets its
    ''' own pane.
    ''' </summary>
    Private Sub tsbShowGraf_Click(sender As Object, e As EventArgs) Handles tsbShowGraf.Click
        ' The three arrays are indexed in parallel, so slot k draws parameter k with chart type k
        ' into zgcs(k).
        Dim cbPars() As ComboBox = {cbParam1, cbParam2, cbParam3}, cbCharts() As ComboBox = {cbChart1, cbChart2, cbChart3}
        Dim zgcs() As ZedGraphControl = {zgc1, zgc2, zgc3}
        If Not Enumerable.Range(0, 3).Any(Function(k) cbPars(k).SelectedItem IsNot Nothing AndAlso cbCharts(k).SelectedItem IsNot Nothing) Then
            MsgBox(LocRM.GetString("sMsg31_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
            Exit Sub
        End If
        ' The result of CheckDateII is appended to the WHERE clause. When it is empty, the query
        ' has no date condition, and the user must confirm before going on.
        Dim sDate As String = CheckDateII("`vSampleValue_" & UserName & "`")
        If sDate = "" Then
            If MsgBox(LocRM.GetString("sMsg9_fBHinfo") & vbCrLf & LocRM.GetString("sMsg30_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.No Then Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = LocRM.GetString("Processing")
        ' Leaving edit mode here also makes tsmiShowEdit_Click match by day when chbShortDate is
        ' checked.
        bEditMode = False

        Dim sDepth As String = ""
        ' Commas become dots, so a depth of 12,5 is written as 12.5 in SQL. A non-numeric item
        ' leaves depth unfiltered.
        If Not IsNothing(cbDepthII.SelectedItem) AndAlso IsNumeric(cbDepthII.SelectedItem.ToString.Replace(",", ".")) Then
            sDepth = " AND Depth = " & cbDepthII.SelectedItem.ToString.Replace(",", ".")
        End If
        ' One placeholder per object, for example three objects give @obj0,@obj1,@obj2. Each one
        ' is bound in the loop below.
        Dim sObj As String = String.Join(",", Enumerable.Range(0, strBHs.Length).Select(Function(i) "@obj" & i))
        ' With short dates, samples from the same day share one key and fall into one row below.
        ' In that row the last value read for a column overwrites the earlier ones.
        Dim sDateCol As String = If(chbShortDateII.Checked, "DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate", "myDate")

        For k As Integer = 0 To 2
            If cbPars(k).SelectedItem Is Nothing OrElse cbCharts(k).SelectedItem Is Nothing Then Continue For
            Dim sPar As String = cbPars(k).SelectedItem.ToString
            ' A new adapter is made for each slot, so the placeholders are bound afresh on every
            ' pass.
            Dim da As New MySqlDataAdapter("SELECT Object, Depth, " & sDateCol & ", Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE Object In (" & sObj &
                ") AND Area = @Area AND Parameter = @Par" & sDepth & " " & sDate & " ORDER BY Object, Depth, myDate;", conn)
            For i As Integer = 0 To strBHs.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@obj" & i, strBHs(i))
            Next
            da.SelectCommand.Parameters.AddWithValue("@Area", strArea)
            da.SelectCommand.Parameters.AddWithValue("@Par", sPar)
            Dim dt As New DataTable
            da.Fill(dt)

            ' One column per object and depth, one row per date.
            Dim dtGraf As New DataTable
            dtGraf.Columns.Add("myDate", GetType(DateTime))
            For Each r As DataRow In dt.Rows
                ' Without a depth filter the column name is the object plus its depth, for example
                ' BH1 at 12.5 gives BH1_12_5. With a depth filter, all rows of an object share one
                ' column.
                Dim sCol As String = r("Object") & If(sDepth = "" AndAlso Not IsDBNull(r("Depth")), "_" & r("Depth").ToString.Replace(",", "_").Replace(".", "_"), "")
                If Not dtGraf.Columns.Contains(sCol) Then dtGraf.Columns.Add(sCol, GetType(Double))
            Next
            ' Rows are grouped by date in ascending order. Any object and date pair with no sample
            ' stays DBNull in its column.
            For Each grp In dt.AsEnumerable.GroupBy(Function(r) CDate(r("myDate"))).OrderBy(Function(g) g.Key)
                Dim rNew As DataRow = dtGraf.NewRow
                rNew("myDate") = grp.Key
                For Each r As DataRow In grp
                    Dim sCol As String = r("Object") & If(sDepth = "" AndAlso Not IsDBNull(r("Depth")), "_" & r("Depth").ToString.Replace(",", "_").Replace(".", "_"), "")
                    rNew(sCol) = LimitValue(r("Operator").ToString, CDbl(r("ValPar")), cbLimitValuesII.SelectedIndex)
                Next
                dtGraf.Rows.Add(rNew)
            Next

            Dim sUnit As String = ""
            Dim drPar() As DataRow = dtParametry.Select("Param_name = '" & sPar.Replace("'", "''") & "'")
            ' The unit column is chosen by the first row's Material in lowercase, for example
            ' Material GW reads Unit_gw. If there is no data or no matching parameter, the title
            ' has no unit.
            If drPar.Length > 0 AndAlso dt.Rows.Count > 0 Then sUnit = drPar(0)("Unit_" & dt.Rows(0)("Material").ToString.ToLower).ToString
            Dim sTitle As String = sPar & If(sUnit = "", "", " [" & sUnit & "]")
            Dim sType As String = GetChartType(cbCharts(k).SelectedIndex)

            Dim lPanes As New List(Of GraphPane)
            ' Column 0 is myDate, so series start at 1. Without chbSeparateII a single pane is
            ' made for the first series and the later series join it. With chbSeparateII each
            ' series gets its own pane, titled by its column name.
            For c As Integer = 1 To dtGraf.Columns.Count - 1
                If c = 1 OrElse chbSeparateII.Checked Then
                    lPanes.Add(NewDatePane(If(chbSeparateII.Checked, dtGraf.Columns(c).ColumnName, String.Join(", ", strBHs))))
                    lPanes.Last.YAxis.Title.Text = sTitle
                End If
                Dim pane As GraphPane = lPanes.Last
                ' Colours cycle through cShapeColor, so with five colours the sixth series reuses
                ' the first one.
                Dim clr As Color = cShapeColor((c - 1) Mod cShapeColor.Count)
                Dim ppl As PointPairList = MakePoints(dtGraf, dtGraf.Columns(c).ColumnName, chbInterconnectII.Checked)
                If sType = "bar" Then
                    pane.AddBar(dtGraf.Columns(c).ColumnName, ppl, clr)
                Else
                    Dim curve As LineItem = pane.AddCurve(dtGraf.Columns(c).ColumnName, ppl, clr, SymbolType.Circle)
                    If sType = "curve_filled" Then curve.Line.Fill = New Fill(clr)
                End If
            Next
            ' With no data there are no series columns, so an empty pane titled with the parameter
            ' still goes to the chart.
            If lPanes.Count = 0 Then lPanes.Add(NewDatePane(sTitle))
            ShowPanes(zgcs(k), lPanes)
        Next

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds the colour and title items (SetGraphColor, SetHeaderText) to the charts' menus.
    ''' </summary>
    Private Sub zg1_ContextMenuBuilder(sender As ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles zg1.ContextMenuBuilder, zgSchoeller.ContextMenuBuilder, zgc1.ContextMenuBuilder, zgc2.ContextMenuBuilder, zgc3.ContextMenuBuilder
        ' One handler serves all five charts. SetGraphColor and SetHeaderText receive the clicked
        ' menu item as their sender.
        Dim tsmi As New ToolStripMenuItem("Set Graph Colors")
        AddHandler tsmi.Click, AddressOf SetGraphColor
        menuStrip.Items.Add(tsmi)
        tsmi = New ToolStripMenuItem("Set Header Text")
        AddHandler tsmi.Click, AddressOf SetHeaderText
        menuStrip.Items.Add(tsmi)
    End Sub

End Class
