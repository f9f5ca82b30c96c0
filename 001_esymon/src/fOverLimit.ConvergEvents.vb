' Event handlers for the inclinometer, convergence and survey parts of the over-limit form. For
' inclinometers, View loads limit rows from CheckLimitValuesInclino into a grid and lists each
' distinct object. Alert narrows those rows to the checked objects, renders them with
' getHtmlInclino and opens fWarningMessage for the checked recipients. For convergence, area and
' monitoring choices load recipients, and every filter control rebuilds dgvWarning from
' dtWarningTable through FilterTable and ConvergSestavWhere. View either starts SestavInput on a
' background thread when chbRecalculate is set, or only re-filters. Alert sends the rows whose
' percentage cell is red, and the fields sConvergArea, sConvergMonit, bNacitani and
' bZmenaDataZKodu carry state between these handlers.
Imports MySql.Data.MySqlClient

Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    Private Sub btInclinoView_Click(sender As Object, e As EventArgs) Handles btInclinoView.Click
        ' Both an area and a monitoring type must be selected; otherwise the click does nothing
        ' and shows no message.
        If IsNothing(cbInclinoArea.SelectedItem) Then Exit Sub
        If IsNothing(cbInclinoMonit.SelectedItem) Then Exit Sub
        ' With the date filter unchecked, the user must answer Yes to continue; No ends the
        ' handler before any data is read.
        If Not chbInclinoDate.Checked Then
            If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fOverLimit"), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fOverLimit")) = MsgBoxResult.No Then Exit Sub
        End If
        ' The span is tested even when the date filter is unchecked. The test is strictly greater
        ' than 95, so a 96-day span asks for confirmation and a span of exactly 95 days does not.
        If (dtpInclinoTo.Value - dtpInclinoFrom.Value).TotalDays > 95 Then
            If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fOverLimit"), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fOverLimit")) = MsgBoxResult.No Then Exit Sub
        End If
        ' A Nothing or empty result leaves the grid and object list untouched, so the previous
        ' results stay on screen.
        Dim dtLimits As DataTable = CheckLimitValuesInclino()
        If Not IsNothing(dtLimits) AndAlso dtLimits.Rows.Count > 0 Then
            dgvInclinoLimits.DataSource = dtLimits
            PublicSubsFcsVars.GenerateNumOfRows(dgvInclinoLimits)
            ' New, empty image lists are attached on every rebuild, so the list view shows no
            ' icons.
            Dim imgSmall As New ImageList()
            Dim imgLarge As New ImageList()
            ' Clear removes both items and columns, so the single object column has to be added
            ' again below.
            lvInclinoObjects.Clear()
            lvInclinoObjects.View = View.Details
            lvInclinoObjects.LabelEdit = False
            lvInclinoObjects.AllowColumnReorder = True
            lvInclinoObjects.CheckBoxes = True
            lvInclinoObjects.FullRowSelect = True
            lvInclinoObjects.GridLines = True
            lvInclinoObjects.SmallImageList = imgSmall
            lvInclinoObjects.LargeImageList = imgLarge
            lvInclinoObjects.MultiSelect = True
            ' The header text is the same localized string that names the object column in the
            ' limits table. Width -1 sizes the column to its longest item.
            lvInclinoObjects.Columns.Add(PublicSubsFcsVars.LocRM.GetString("myObject"), -1)
            Dim lstObjects As New List(Of String)
            For iRow As Integer = 0 To dtLimits.Rows.Count - 1
                ' The limits table must have a column under the localized "myObject" name, and its
                ' values must not be DBNull, because CStr would throw on either.
                lstObjects.Add(CStr(dtLimits.Rows(iRow)(PublicSubsFcsVars.LocRM.GetString("myObject"))))
            Next
            ' An object with several limit rows gets only one list entry. For example, rows for A,
            ' A and B give the entries A and B.
            lstObjects = lstObjects.Distinct().ToList()
            If lstObjects.Count > 0 Then
                For iObj As Integer = 0 To lstObjects.Count - 1
                    Dim lvItem As New ListViewItem(lstObjects(iObj))
                    ' Every object starts checked, so Alert covers all objects unless the user
                    ' unchecks some.
                    lvItem.Checked = True
                    lvInclinoObjects.Items.AddRange(New ListViewItem() {lvItem})
                Next
            End If
            lvInclinoObjects.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        End If
    End Sub

    ''' <summary>
    ''' Alert works only on the table that View bound to dgvInclinoLimits. If View has not produced
    ''' results, the cast gives Nothing and the handler returns.
    ''' </summary>
    Private Sub btInclinoAlert_Click(sender As Object, e As EventArgs) Handles btInclinoAlert.Click
        Dim dtLimits As New DataTable
        dtLimits = TryCast(dgvInclinoLimits.DataSource, DataTable)
        If IsNothing(dtLimits) Then Exit Sub
        Dim lstRecipients As List(Of String)
        Dim sWhere As String
        Dim drSelected() As DataRow
        Dim dtSelected As DataTable
        Dim sHtml As String
        Dim frmMessage As fWarningMessage
        ' At least one object and at least one recipient must be checked, and each missing choice
        ' shows its own message.
        If lvInclinoObjects.CheckedItems.Count = 0 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg28_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fOverLimit"))
        Else
            If lvInclinoRecipients.CheckedItems.Count = 0 Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg29_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fOverLimit"))
            Else
                lstRecipients = New List(Of String)
                For Each lvItem As ListViewItem In lvInclinoRecipients.CheckedItems
                    ' The recipient value is the text of the second column (sub-item 1) of each
                    ' checked row.
                    lstRecipients.Add(lvItem.SubItems(1).Text)
                Next
                ' Builds an IN list for DataTable.Select, with each single quote doubled so names
                ' keep their apostrophes. Objects A and O'B give "In ('A', 'O''B', " at this
                ' point.
                sWhere = "In ("
                For Each lvItem As ListViewItem In lvInclinoObjects.CheckedItems
                    sWhere = sWhere & "'" & lvItem.SubItems(0).Text.Replace("'", "''") & "', "
                Next
                ' Drops the trailing comma and space and closes the list, giving "In ('A',
                ' 'O''B')". The check above guarantees at least one entry, so there is always a
                ' trailing ", " to remove.
                sWhere = Strings.Left(sWhere, Len(sWhere) - 2) & ")"
                drSelected = dtLimits.Select(PublicSubsFcsVars.LocRM.GetString("myObject") & " " & sWhere)
                dtSelected = New DataTable
                ' Clone copies only the schema, so the new table holds just the rows imported for
                ' the checked objects.
                dtSelected = dtLimits.Clone()
                For Each dr As DataRow In drSelected
                    dtSelected.ImportRow(dr)
                Next
                ' The HTML is built from the selected rows only, and the message form is shown
                ' modally with the collected recipients.
                sHtml = getHtmlInclino(dtSelected)
                frmMessage = New fWarningMessage(lstRecipients, sHtml, True)
                frmMessage.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty strings are passed when nothing is selected. The recipient list is reloaded only when
    ''' the edit form reports a change.
    ''' </summary>
    Private Sub btInclinoEditRecip_Click(sender As Object, e As EventArgs) Handles btInclinoEditRecip.Click
        Dim sArea As String = ""
        If Not IsNothing(cbInclinoArea.SelectedItem) Then sArea = CStr(cbInclinoArea.SelectedItem)
        Dim sMonit As String = ""
        If Not IsNothing(cbInclinoMonit.SelectedItem) Then sMonit = CStr(cbInclinoMonit.SelectedItem)
        Dim frmEdit As New fEditRecipient(sArea, sMonit)
        frmEdit.ShowDialog()
        If frmEdit.RecipientsEdited Then ReadRecipientsInclino(CStr(cbInclinoArea.SelectedItem), CStr(cbInclinoMonit.SelectedItem))
    End Sub

    ''' <summary>
    ''' Each recipient is set to match the select-all box, which overrides any boxes the user
    ''' checked one by one.
    ''' </summary>
    Private Sub chbInclinoSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbInclinoSelectAll.CheckedChanged
        For Each lvItem As ListViewItem In lvInclinoRecipients.Items
            If chbInclinoSelectAll.Checked Then
                lvItem.Checked = True
            Else
                lvItem.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The selected area must exist in dtArea, because its first matching row is read without a
    ''' count check. Quotes are doubled for the Select filter, and the area's Lang is stored before
    ''' the monitoring types for that area are loaded.
    ''' </summary>
    Private Sub cbConvergArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbConvergArea.SelectedIndexChanged
        If Not IsNothing(cbConvergArea.SelectedItem) Then
            sConvergArea = CStr(cbConvergArea.SelectedItem)
            Dim drArea() As DataRow = dtArea.Select("Area = '" & sConvergArea.Replace("'", "''") & "'")
            sLangConverg = CStr(drArea(0)("Lang"))
            sConvergArea = CStr(cbConvergArea.SelectedItem)
            ConvergReadTypMonit(CStr(cbConvergArea.SelectedItem))
        End If
    End Sub

    ''' <summary>
    ''' Recipients depend on both the area and the monitoring type, so they are reloaded whenever
    ''' the monitoring type changes.
    ''' </summary>
    Private Sub cbConvergMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbConvergMonit.SelectedIndexChanged
        If Not IsNothing(cbConvergMonit.SelectedItem) Then ConvergReadRecipients(CStr(cbConvergArea.SelectedItem), CStr(cbConvergMonit.SelectedItem))
    End Sub

    ''' <summary>
    ''' The date labels and pickers are enabled only while the convergence date filter is checked.
    ''' </summary>
    Private Sub chbConvergDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbConvergDate.CheckedChanged
        If chbConvergDate.Checked Then
            Label23.Enabled = True
            Label22.Enabled = True
            dtpConvergFrom.Enabled = True
            dtpConvergTo.Enabled = True
        Else
            Label23.Enabled = False
            Label22.Enabled = False
            dtpConvergFrom.Enabled = False
            dtpConvergTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A date changed by the user, while bZmenaDataZKodu is False, sets chbRecalculate. The next
    ''' View then recomputes the data instead of only re-filtering it.
    ''' </summary>
    Private Sub dtpConvergFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpConvergFrom.ValueChanged
        If Not bZmenaDataZKodu Then chbRecalculate.Checked = True
    End Sub

    Private Sub dtpConvergTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpConvergTo.ValueChanged
        If Not bZmenaDataZKodu Then chbRecalculate.Checked = True
    End Sub

    ''' <summary>
    ''' The measuring-point range inputs follow the checkbox. The grid is then rebuilt at once so
    ''' the change shows without pressing View.
    ''' </summary>
    Private Sub chbMP_CheckedChanged(sender As Object, e As EventArgs) Handles chbMP.CheckedChanged
        If chbMP.Checked Then
            Label8.Enabled = True
            Label9.Enabled = True
            Label10.Enabled = True
            Label11.Enabled = True
            tbMPFrom.Enabled = True
            tbMPTo.Enabled = True
        Else
            Label8.Enabled = False
            Label9.Enabled = False
            Label10.Enabled = False
            Label11.Enabled = False
            tbMPFrom.Enabled = False
            tbMPTo.Enabled = False
        End If
        ' DataSource and Columns are cleared first so that the columns are generated from the new
        ' filtered copy. Row numbers, header names and colours set on the old columns are lost and
        ' are reapplied afterwards. Nothing happens until dtWarningTable exists.
        If Not IsNothing(dtWarningTable) Then
            Cursor.Current = Cursors.WaitCursor
            dgvWarning.DataSource = Nothing
            dgvWarning.Columns.Clear()
            dgvWarning.DataSource = FilterTable(dtWarningTable, ConvergSestavWhere()).Copy()
            PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The tube choice changes the filter, so the grid is rebuilt from dtWarningTable in the same
    ''' way as for the range checkbox.
    ''' </summary>
    Private Sub cbTunnelTube_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTunnelTube.SelectedIndexChanged
        If Not IsNothing(dtWarningTable) Then
            Cursor.Current = Cursors.WaitCursor
            dgvWarning.DataSource = Nothing
            dgvWarning.Columns.Clear()
            dgvWarning.DataSource = FilterTable(dtWarningTable, ConvergSestavWhere()).Copy()
            PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The mouth choice changes the filter, so the grid is rebuilt in the same way.
    ''' </summary>
    Private Sub cbTunnelMouth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTunnelMouth.SelectedIndexChanged
        If Not IsNothing(dtWarningTable) Then
            Cursor.Current = Cursors.WaitCursor
            dgvWarning.DataSource = Nothing
            dgvWarning.Columns.Clear()
            dgvWarning.DataSource = FilterTable(dtWarningTable, ConvergSestavWhere()).Copy()
            PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The grid is rebuilt when focus leaves the box, not on each keystroke, so a partly typed
    ''' range number is not applied.
    ''' </summary>
    Private Sub tbMPFrom_Leave(sender As Object, e As EventArgs) Handles tbMPFrom.Leave
        If Not IsNothing(dtWarningTable) Then
            Cursor.Current = Cursors.WaitCursor
            dgvWarning.DataSource = Nothing
            dgvWarning.Columns.Clear()
            dgvWarning.DataSource = FilterTable(dtWarningTable, ConvergSestavWhere()).Copy()
            PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The upper range bound is applied on Leave for the same reason as the lower bound.
    ''' </summary>
    Private Sub tbMPTo_Leave(sender As Object, e As EventArgs) Handles tbMPTo.Leave
        If Not IsNothing(dtWarningTable) Then
            Cursor.Current = Cursors.WaitCursor
            dgvWarning.DataSource = Nothing
            dgvWarning.Columns.Clear()
            dgvWarning.DataSource = FilterTable(dtWarningTable, ConvergSestavWhere()).Copy()
            PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Unlike the range boxes, the point-name filter rebuilds the grid on every text change.
    ''' </summary>
    Private Sub tbPNTname_TextChanged(sender As Object, e As EventArgs) Handles tbPNTname.TextChanged
        If Not IsNothing(dtWarningTable) Then
            Cursor.Current = Cursors.WaitCursor
            dgvWarning.DataSource = Nothing
            dgvWarning.Columns.Clear()
            dgvWarning.DataSource = FilterTable(dtWarningTable, ConvergSestavWhere()).Copy()
            PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' With chbRecalculate set, the data is recomputed on a worker thread. Otherwise the existing
    ''' dtWarningTable is only re-filtered.
    ''' </summary>
    Private Sub btConvergView_Click(sender As Object, e As EventArgs) Handles btConvergView.Click
        If chbRecalculate.Checked Then
            ' bNacitani blocks a second calculation; once it is set below, further clicks do
            ' nothing in this branch until it is cleared again.
            If Not bNacitani Then
                If Not IsNothing(cbConvergArea.SelectedItem) AndAlso Not IsNothing(cbConvergMonit.SelectedItem) Then
                    ' The monitoring type is stored in a field for the background calculation,
                    ' while sConvergArea was already set by the area handler.
                    sConvergMonit = CStr(cbConvergMonit.SelectedItem)
                    FillOverviewTable(dgvOveview)
                    myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg1_fWarningConverg")
                    StatusStrip1.Refresh()
                    Cursor.Current = Cursors.WaitCursor
                    bNacitani = True
                    ' The points of the chosen area and type are read here only to size the
                    ' progress bar.
                    Dim sSql As String = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts WHERE Objects_pnts.Area = @area AND Type = @type;"
                    Dim daPoints As New MySqlDataAdapter(sSql, PublicSubsFcsVars.conn)
                    daPoints.SelectCommand.Parameters.AddWithValue("@area", sConvergArea)
                    daPoints.SelectCommand.Parameters.AddWithValue("@type", sConvergMonit)
                    Dim dtPoints As New DataTable
                    dtPoints.Clear()
                    daPoints.Fill(dtPoints)
                    ProgressBar1.Minimum = 0
                    ' The progress bar maximum is three times the point count, so 40 points give a
                    ' maximum of 120.
                    ProgressBar1.Maximum = dtPoints.Rows.Count * 3
                    ' SestavInput runs on its own thread, so this handler returns right after
                    ' starting it and the form stays responsive.
                    thCalc = New Threading.Thread(AddressOf SestavInput)
                    thCalc.Start()
                    Cursor.Current = Cursors.WaitCursor
                End If
            End If
        Else
            ' Without recalculation the current filter is applied to the stored table; before any
            ' calculation exists the grid is left as it is.
            If Not IsNothing(dtWarningTable) Then
                Cursor.Current = Cursors.WaitCursor
                dgvWarning.DataSource = Nothing
                dgvWarning.Columns.Clear()
                dgvWarning.DataSource = FilterTable(dtWarningTable, ConvergSestavWhere()).Copy()
                PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
                ColumnNamingDGV(dgvWarning)
                ColorAvalues(dgvWarning)
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorting reorders the rows, so row numbers, header names and cell colours are applied again.
    ''' </summary>
    Private Sub dgvTop10_Sorted(sender As Object, e As EventArgs) Handles dgvTop10.Sorted
        PublicSubsFcsVars.GenerateNumOfRows(dgvTop10)
        ColumnNamingDGV(dgvTop10)
        ColorAvalues(dgvTop10)
    End Sub

    ''' <summary>
    ''' The warning grid gets the same refresh after a sort, and Alert relies on those colours.
    ''' </summary>
    Private Sub dgvWarning_Sorted(sender As Object, e As EventArgs) Handles dgvWarning.Sorted
        Cursor.Current = Cursors.WaitCursor
        PublicSubsFcsVars.GenerateNumOfRows(dgvWarning)
        ColumnNamingDGV(dgvWarning)
        ColorAvalues(dgvWarning)
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The convergence recipients are the checked entries plus the current user's email from Users.
    ''' </summary>
    Private Sub btConvergAlert_Click(sender As Object, e As EventArgs) Handles btConvergAlert.Click
        Dim lstRecipients As List(Of String)
        Dim sSql As String
        Dim daUser As MySqlDataAdapter
        Dim dtUser, dtAlert As DataTable
        Dim dcColumn As DataColumn
        Dim sHtml As String
        Dim frmMessage As fWarningMessage
        If lvConvergRecipients.CheckedItems.Count = 0 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg29_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fOverLimit"))
        Else
            lstRecipients = New List(Of String)
            For Each lvItem As ListViewItem In lvConvergRecipients.CheckedItems
                lstRecipients.Add(lvItem.SubItems(1).Text)
            Next
            sSql = "SELECT Email FROM Users WHERE User_name = @user;"
            daUser = New MySqlDataAdapter(sSql, PublicSubsFcsVars.conn)
            daUser.SelectCommand.Parameters.AddWithValue("@user", PublicSubsFcsVars.UserName)
            dtUser = New DataTable
            dtUser.Clear()
            daUser.Fill(dtUser)
            ' The user's email is added only when a Users row exists and its Email is not null.
            ' Distinct then removes it if it was already checked.
            If dtUser.Rows.Count > 0 AndAlso Not IsDBNull(dtUser.Rows(0)(0)) Then lstRecipients.Add(CStr(dtUser.Rows(0)(0)))
            lstRecipients = lstRecipients.Distinct().ToList()
            ' Builds a 12-column alert table with localized headers and typed columns, which
            ' ConverggetHtml receives below.
            dtAlert = New DataTable
            dtAlert.Clear()
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("Tube")
            dcColumn.DataType = Type.GetType("System.String")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("Mouth")
            dcColumn.DataType = Type.GetType("System.String")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl2_fWarningConverg")
            dcColumn.DataType = Type.GetType("System.String")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl3_fWarningConverg")
            dcColumn.DataType = Type.GetType("System.Double")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl4_fWarningConverg")
            dcColumn.DataType = Type.GetType("System.Double")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl5_fWarningConverg")
            dcColumn.DataType = Type.GetType("System.DateTime")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl6_fWarningConverg")
            dcColumn.DataType = Type.GetType("System.String")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl7_fWarningConverg")
            dcColumn.DataType = Type.GetType("System.Double")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl9_fWarningConverg") & " (mm)"
            dcColumn.DataType = Type.GetType("System.Double")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl10_fWarningConverg") & " (mm)"
            dcColumn.DataType = Type.GetType("System.Double")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            ' This header is a fixed text, not a localized one, and it receives grid column 12.
            dcColumn.ColumnName = "A (%)"
            dcColumn.DataType = Type.GetType("System.Double")
            dtAlert.Columns.Add(dcColumn)
            dcColumn = New DataColumn
            dcColumn.ColumnName = PublicSubsFcsVars.LocRM.GetString("sLbl11_fWarningConverg")
            dcColumn.DataType = Type.GetType("System.String")
            dtAlert.Columns.Add(dcColumn)
            ' Only rows whose grid column 12 is coloured red are sent. Because the rows come from
            ' the displayed grid, the current filter and sort decide which rows appear and in what
            ' order.
            For iRow As Integer = 0 To dgvWarning.Rows.Count - 1
                If dgvWarning.Rows(iRow).Cells(12).Style.BackColor = Color.Red Then
                    Dim drNew As DataRow = dtAlert.NewRow()
                    drNew(0) = dgvWarning.Rows(iRow).Cells(0).Value
                    drNew(1) = dgvWarning.Rows(iRow).Cells(1).Value
                    drNew(2) = dgvWarning.Rows(iRow).Cells(2).Value
                    drNew(3) = dgvWarning.Rows(iRow).Cells(3).Value
                    drNew(4) = dgvWarning.Rows(iRow).Cells(4).Value
                    drNew(5) = dgvWarning.Rows(iRow).Cells(5).Value
                    ' Grid columns 6 (last measurement) and 9 (last distance) are skipped, so
                    ' grid columns 7, 8 and 10 to 13 fill alert columns 6 to 11.
                    drNew(6) = dgvWarning.Rows(iRow).Cells(7).Value
                    drNew(7) = dgvWarning.Rows(iRow).Cells(8).Value
                    drNew(8) = dgvWarning.Rows(iRow).Cells(10).Value
                    drNew(9) = dgvWarning.Rows(iRow).Cells(11).Value
                    drNew(10) = dgvWarning.Rows(iRow).Cells(12).Value
                    drNew(11) = dgvWarning.Rows(iRow).Cells(13).Value
                    dtAlert.Rows.Add(drNew)
                End If
            Next
            ' The area name goes into ConverggetHtml as the table's TableName.
            dtAlert.TableName = CStr(cbConvergArea.SelectedItem)
            sHtml = ConverggetHtml(dtAlert)
            frmMessage = New fWarningMessage(lstRecipients, sHtml, True)
            frmMessage.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the inclinometer recipient editor, but a change reloads the convergence
    ''' recipient list.
    ''' </summary>
    Private Sub btConvergEditRecip_Click(sender As Object, e As EventArgs) Handles btConvergEditRecip.Click
        Dim sArea As String = ""
        If Not IsNothing(cbConvergArea.SelectedItem) Then sArea = CStr(cbConvergArea.SelectedItem)
        Dim sMonit As String = ""
        If Not IsNothing(cbConvergMonit.SelectedItem) Then sMonit = CStr(cbConvergMonit.SelectedItem)
        Dim frmEdit As New fEditRecipient(sArea, sMonit)
        frmEdit.ShowDialog()
        If frmEdit.RecipientsEdited Then ConvergReadRecipients(CStr(cbConvergArea.SelectedItem), CStr(cbConvergMonit.SelectedItem))
    End Sub

    ''' <summary>
    ''' Sets every convergence recipient to match the select-all box.
    ''' </summary>
    Private Sub chbConvergSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbConvergSelectAll.CheckedChanged
        For Each lvItem As ListViewItem In lvConvergRecipients.Items
            If chbConvergSelectAll.Checked Then
                lvItem.Checked = True
            Else
                lvItem.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The selected area must exist in dtSurveyArea, because its first matching row is read without
    ''' a check. Lang is stored first, then the parameters are read, then the monitoring types for
    ''' the area are loaded.
    ''' </summary>
    Private Sub cbSurveyArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSurveyArea.SelectedIndexChanged
        If Not IsNothing(cbSurveyArea.SelectedItem) Then
            sSurveyArea = CStr(cbSurveyArea.SelectedItem)
            Dim drArea() As DataRow = dtSurveyArea.Select("Area = '" & sSurveyArea.Replace("'", "''") & "'")
            sSurveyLang = CStr(drArea(0)("Lang"))
            sSurveyArea = CStr(cbSurveyArea.SelectedItem)
            SurveyReadParameters()
            SurveyReadTypMonit(CStr(cbSurveyArea.SelectedItem))
        End If
    End Sub

    ''' <summary>
    ''' Survey recipients are reloaded for the current area and monitoring type whenever a
    ''' monitoring type is selected.
    ''' </summary>
    Private Sub cbSurveyMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSurveyMonit.SelectedIndexChanged
        If Not IsNothing(cbSurveyMonit.SelectedItem) Then SurveyReadRecipients(CStr(cbSurveyArea.SelectedItem), CStr(cbSurveyMonit.SelectedItem))
    End Sub
End Class
