' Loads and checks data for a MySQL-backed object editing form, using the form's shared connection
' `conn` and the localized strings in `LocRM`. It fills the recipient list view, the combo box of
' sample dates to delete, and the form-level `dtParameters` table. It fills `dtLimits` and the
' limits grid, which has an extra first row headed "All". `CheckInput` checks the single-object
' fields in a fixed order and stops at the first failure. `PasteClipboard` turns tab-separated
' clipboard text into a table of string columns. `FillDGVBatchBHs` shows such a table below a row
' of combo boxes for choosing what each column holds.
Option Strict Off
Imports MySql.Data.MySqlClient


Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

#Region "Read Recipients into Listview"

    ''' <summary>
    ''' Runs a query for recipients matching both area and monitoring type, then rebuilds
    ''' `lvRecipients` from scratch with one checkable row per recipient, showing the name and then
    ''' the email.
    ''' </summary>
    Private Sub ReadRecipients(sArea As String, sType As String)

        Dim s1 = "SELECT AlertRecipients.Name, AlertRecipients.Email  
                FROM AlertRecipients WHERE AlertRecipients.Area = @Area" &
            " AND AlertRecipients.TypMon = @TypMon;"
        Dim cmd1 As New MySqlDataAdapter(s1, conn)
        ' A Nothing argument is sent as an empty string, so it matches only rows whose value is an
        ' empty string, not rows where the value is SQL NULL.
        cmd1.SelectCommand.Parameters.AddWithValue("@Area", If(sArea, ""))
        cmd1.SelectCommand.Parameters.AddWithValue("@TypMon", If(sType, ""))

        Dim dtAlertRecipients As New DataTable
        dtAlertRecipients.Clear()
        cmd1.Fill(dtAlertRecipients)

        Dim myImageList As New ImageList
        Dim myImageListLarge As New ImageList
        ' `Clear` removes the columns as well as the items, so the two columns added below do not
        ' pile up on repeated calls; any check marks from an earlier load are lost.
        lvRecipients.Clear()

        lvRecipients.View = View.Details
        lvRecipients.LabelEdit = False
        lvRecipients.AllowColumnReorder = True
        lvRecipients.CheckBoxes = True
        lvRecipients.FullRowSelect = True
        lvRecipients.GridLines = True
        lvRecipients.SmallImageList = myImageList
        lvRecipients.LargeImageList = myImageListLarge
        lvRecipients.MultiSelect = True

        lvRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvRecipients.Columns.Add("Email")

        If dtAlertRecipients.Rows.Count > 0 Then
            For iRow = 0 To dtAlertRecipients.Rows.Count - 1
                Dim Items As New ListViewItem(dtAlertRecipients.Rows(iRow)("Name").ToString)
                Dim SubItemEmail As New ListViewItem.ListViewSubItem
                SubItemEmail.Text = dtAlertRecipients.Rows(iRow)("Email")
                Items.SubItems.Add(SubItemEmail)
                lvRecipients.Items.AddRange(New ListViewItem() {Items})
            Next
        End If

        ' Widths follow the cell contents, so a header longer than every value in its column can
        ' end up truncated.
        lvRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub

#End Region

#Region "Read Dates to Delete"

    ''' <summary>
    ''' Fills `cbDate2Del` with each distinct sample timestamp of one object, oldest first. Each
    ''' entry is the text form with year first and seconds last, and the raw date is grouped
    ''' alongside it.
    ''' </summary>
    Private Sub ReadDates2Del(sArea As String, sType As String, sObject As String)

        Dim s1 = "SELECT DATE_FORMAT(myDate,'%Y-%m-%d %H:%i:%s') AS myDate_str, myDate FROM vSampleValue_" & UserName &
            " WHERE Area = @Area" &
            " AND myType = @myType" &
            " AND Object = @Object" &
            " GROUP BY myDate_str, myDate ORDER BY myDate ASC;"
        Dim cmd1 As New MySqlDataAdapter(s1, conn)
        cmd1.SelectCommand.Parameters.AddWithValue("@Area", If(sArea, ""))
        cmd1.SelectCommand.Parameters.AddWithValue("@myType", If(sType, ""))
        cmd1.SelectCommand.Parameters.AddWithValue("@Object", If(sObject, ""))

        Dim dtDates As New DataTable
        dtDates.Clear()
        cmd1.Fill(dtDates)

        ' A combo box bound to a `DataSource` does not allow its `Items` to be changed, so the
        ' binding is removed before `Items.Clear`.
        cbDate2Del.SelectedItem = Nothing
        cbDate2Del.DataSource = Nothing
        cbDate2Del.Items.Clear()

        If dtDates.Rows.Count > 0 Then
            For iRow = 0 To dtDates.Rows.Count - 1
                cbDate2Del.Items.Add(dtDates.Rows(iRow)("myDate_str").ToString)
            Next
        End If
        ' Clears the grid that showed rows for a previously chosen date, so it no longer shows
        ' them after the date list is reloaded.
        dgvData2Del.DataSource = Nothing

    End Sub

#End Region

    ''' <summary>
    ''' Replaces `dtParameters` with a new table holding only the parameters whose `Uni_name` is one
    ''' of the seven listed values. The parameter table name depends on `LangName`.
    ''' </summary>
    Private Sub ReadParameters()

        Dim s1 = "SELECT PID, Param_orig, Param_name, Uni_name, Unit_soil FROM Parameter_" & LangName & " WHERE Uni_name In('CumA', 'CumB', 'IncA', 'IncB', 'displacement', 'displacement_discrete', 'displacement_cumulative');"

        Dim cmd1 As New MySqlDataAdapter(s1, conn)

        dtParameters = New DataTable
        dtParameters.Clear()
        cmd1.Fill(dtParameters)

    End Sub

#Region "Load Table4Limits"

    ''' <summary>
    ''' Selects the limits tab page while the grid on it is bound and styled, then shows the edit
    ''' tab again at the end.
    ''' </summary>
    Private Sub LoadTable4Limits()
        TabControl1.SelectedTab = tpLimits

        ' The LEFT JOIN keeps points that have no limit row, with Max left null. Grouping on Min,
        ' which is not selected, can give the same row more than once; those repeats are dropped
        ' after the fill.
        Dim s1 = "SELECT Objects_pnts.OID, Objects_pnts.Short_name, ParamObjectLimit.Limit_type, ParamObjectLimit.Max FROM Objects_pnts" &
            " LEFT JOIN ParamObjectLimit ON Objects_pnts.OID = ParamObjectLimit.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type" &
            " GROUP BY Objects_pnts.OID, Objects_pnts.Short_name, Limit_type, ParamObjectLimit.Min, ParamObjectLimit.Max ORDER BY Objects_pnts.Short_name ASC;"

        Dim cmd1 As New MySqlDataAdapter(s1, conn)
        ' `Convert.ToString` turns a missing selection into an empty string rather than Nothing.
        cmd1.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        cmd1.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))

        dtLimits = New DataTable
        dtLimits.Clear()
        cmd1.Fill(dtLimits)
        dtLimits = dtLimits.DefaultView.ToTable(True)

        ' Row 0 is a blank row with every column null, including OID, so points start at grid
        ' index 1.
        Dim dtrow As DataRow = dtLimits.NewRow
        dtLimits.Rows.InsertAt(dtrow, 0)

        dgvLimits.DataSource = dtLimits
        dgvLimits.Rows(0).HeaderCell.Value = LocRM.GetString("All")
        dgvLimits.Rows(0).DefaultCellStyle.BackColor = Color.LightYellow
        ' The first three cells of row 0 are greyed, which leaves Max as the only cell in that row
        ' with the light yellow input colour.
        dgvLimits.Rows(0).Cells(0).Style.BackColor = SystemColors.Control
        dgvLimits.Rows(0).Cells(1).Style.BackColor = SystemColors.Control
        dgvLimits.Rows(0).Cells(2).Style.BackColor = SystemColors.Control
        dgvLimits.Rows(0).Frozen = True
        dgvLimits.Rows(0).DividerHeight = 2

        Dim c As DataGridViewColumn
        For Each c In dgvLimits.Columns
            c.MinimumWidth = 50
            ' Sorting is turned off because a sort would move the blank row away from index 0, and
            ' the styling and the loop below depend on its position.
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next c

        ' Only the Max column can be edited; OID, name and limit type are display only.
        dgvLimits.Columns("OID").ReadOnly = True
        dgvLimits.Columns("Short_name").ReadOnly = True
        dgvLimits.Columns("Limit_type").ReadOnly = True
        dgvLimits.Columns("Max").ReadOnly = False

        dgvLimits.Columns("Short_name").HeaderText = LocRM.GetString("myObject")
        dgvLimits.Columns("Limit_type").HeaderText = LocRM.GetString("sLbl48_fHGEdit")
        dgvLimits.Columns("Max").HeaderText = LocRM.GetString("Maximum")

        ' Starting at 1 skips the blank row. Each point is numbered from 1, and each gets the same
        ' localized limit type text, including points whose joined value was null.
        For i = 1 To dgvLimits.Rows.Count - 1
            dgvLimits.Rows(i).HeaderCell.Value = Format(i, "0")
            dgvLimits.Rows(i).Cells("Limit_type").Value = LocRM.GetString("sLbl35_fMap")
        Next

        dgvLimits.RowHeadersWidth = 90
        dgvLimits.Refresh()
        TabControl1.SelectedTab = tpEditBHs
    End Sub
#End Region

#Region "CheckInput"

    ''' <summary>
    ''' Checks are done one after another. The first failure shows its message and returns False, so
    ''' later fields are not looked at. Returns True only when every check passes.
    ''' </summary>
    Private Function CheckInput() As Boolean
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        ' Repaints so the status text is visible before any message box blocks the form.
        Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        ' Any one of these characters anywhere in the name rejects it. The name text is then
        ' focused and selected so the user can type over it.
        Dim cc() As Char = {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", ".", "<", ">", ","}
        For Each c In cc
            If tbName.Text.Contains(c) Then
                MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                tbName.Focus()
                tbName.SelectAll()
                CheckInput = False
                Exit Function
            End If
        Next

        ' The name is upper-cased before the lookup, so only upper-case entries in `sKeyWords` can
        ' match it.
        If sKeyWords.Contains(tbName.Text.ToUpper) Then
            MsgBox(LocRM.GetString("sMsg4_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        ' `IsNumeric` and `IsDate` below read the text with the current culture's number and date
        ' formats.
        If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        ' An empty reference value gets the "required" message, and a non-numeric one gets the
        ' "numeric" message from the next check.
        If tbRL.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        If Not IsNumeric(tbRL.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        If tbDatRL.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        If Not IsDate(tbDatRL.Text) Then
            MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        ' The azimuth is checked only when the selected orientation equals the localized
        ' "Vertical" text.
        If cbHorVert_single.SelectedItem = LocRM.GetString("Vertical") Then
            If Not IsNumeric(tbAzimuth.Text) Then
                MsgBox(LocRM.GetString("sMsg23_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                CheckInput = False
                Exit Function
            End If
        End If

        ' Depth has no separate empty check; empty text is not numeric, so it fails here.
        If Not IsNumeric(tbDepth.Text) Then
            MsgBox(LocRM.GetString("sMsg24_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            CheckInput = False
            Exit Function
        End If

        ' Stationing may be left empty, but it must be numeric if it is filled in.
        If Not tbStationing.Text = "" Then
            If Not IsNumeric(tbStationing.Text) Then
                MsgBox(LocRM.GetString("sMsg25_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
                CheckInput = False
                Exit Function
            End If
        End If

        CheckInput = True
    End Function
#End Region

#Region "Paste Table from Clipboard"

    ''' <summary>
    ''' Returns Nothing when the clipboard has no text or a `FormatException` is caught; otherwise
    ''' it returns a table of string columns. The first line is kept as a data row too.
    ''' </summary>
    Private Function PasteClipboard() As DataTable

        Dim dtReturn As New DataTable

        Try
            Dim bFirstLine As Boolean = True

            Dim Str As String = Clipboard.GetText

            If Str.Length = 0 Then
                Beep()
                PasteClipboard = Nothing
                Exit Function
            End If

            ' Windows clipboard text ends lines with CR LF, so splitting on CR leaves each later
            ' piece starting with LF. TrimStart at the next line removes only that LF, so a row
            ' whose first cells are empty keeps its leading tabs and its cell count.
            Dim theRows As String() = Str.Split(vbCr)
            For Each TheRow As String In theRows
                Dim theCelss As String() = TheRow.TrimStart(ControlChars.Lf).Split(vbTab)
                If bFirstLine Then
                    For itm As Integer = 0 To theCelss.GetLength(0) - 1
                        Dim col As New System.Data.DataColumn
                        ' Columns are named with the localized word plus a zero-based index, for
                        ' example Column0, Column1 and so on.
                        col.ColumnName = LocRM.GetString("Column") & itm
                        col.DataType = System.Type.GetType("System.String")
                        dtReturn.Columns.Add(col)
                    Next
                    bFirstLine = False
                End If
                ' The first line fixes the column count, and later lines with a different count
                ' are dropped. Example: text "a\tb\tc" CR LF "d\te" CR LF gives three columns and
                ' a single row. The "d\te" piece has two cells, and the empty piece after the
                ' final CR LF has one, so both are dropped.
                If theCelss.Length = dtReturn.Columns.Count Then
                    Dim dr As DataRow = dtReturn.NewRow
                    For itm As Integer = 0 To theCelss.GetLength(0) - 1
                        dr.Item(itm) = theCelss(itm)
                    Next
                    dtReturn.Rows.Add(dr)
                End If
            Next
        Catch err As FormatException
            MsgBox(LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            PasteClipboard = Nothing
            Exit Function
        End Try

        PasteClipboard = dtReturn

    End Function
#End Region

#Region "FillDGVBatchBHs"

    ''' <summary>
    ''' Rebuilds the grid so that row 0 holds a combo box per column for choosing its meaning. Grid
    ''' row i+1 holds read-only input row i, so the input's first row appears as the "Header" row.
    ''' </summary>
    Private Sub FillDGVBatchBHs(dtInput As DataTable)

        ' The grid is unbound first, because a bound grid does not allow its rows and columns to
        ' be cleared by hand.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
        ' With `EditOnEnter`, a single click on a combo cell opens it for editing.
        dgvBatchBHs.EditMode = DataGridViewEditMode.EditOnEnter

        Dim i As Integer
        For i = 0 To dtInput.Columns.Count - 1
            dgvBatchBHs.Columns.Add("Col" & i + 1, "")
            dgvBatchBHs.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        dgvBatchBHs.Rows.Add(1)

        For i = 0 To dtInput.Columns.Count - 1
            Dim cmbcell As New DataGridViewComboBoxCell
            dgvBatchBHs.Rows(0).Cells(i) = cmbcell
        Next

        For i = 0 To dtInput.Columns.Count - 1
            Dim cmbcell As New DataGridViewComboBoxCell
            ' The cell placed in row 0 is fetched back, so the new cell created on the line above
            ' is simply replaced.
            cmbcell = dgvBatchBHs.Rows(0).Cells(i)
            cmbcell.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cmbcell.Items.Add(LocRM.GetString("myName"))
            cmbcell.Items.Add("Longitude_X")
            cmbcell.Items.Add("Latitude_Y")
            cmbcell.Items.Add(LocRM.GetString("sLbl6_fAdd_Object"))
            cmbcell.Items.Add(LocRM.GetString("myDate"))
            cmbcell.Items.Add(LocRM.GetString("Azimuth"))
            cmbcell.Items.Add(LocRM.GetString("Depth"))
            cmbcell.Items.Add(LocRM.GetString("Stationing"))
            cmbcell.Items.Add(LocRM.GetString("Description"))
        Next

        For i = 0 To dtInput.Rows.Count - 1
            dgvBatchBHs.Rows.Add(1)
            For j = 0 To dtInput.Columns.Count - 1
                dgvBatchBHs.Rows.Item(i + 1).Cells(j).Value = dtInput.Rows(i).Item(j)
            Next
            ' Only row 0 stays editable, so the pasted values cannot be changed in the grid.
            dgvBatchBHs.Rows.Item(i + 1).ReadOnly = True
        Next

        For i = 0 To dtInput.Columns.Count - 1
            Dim cmbcell As New DataGridViewComboBoxCell
            cmbcell = dgvBatchBHs.Rows(0).Cells(i)
            Dim found As Boolean = False
            For j = 0 To cmbcell.Items.Count - 1
                ' Each combo is preset to the choice equal to the header cell below it. Example: a
                ' header "Longitude_X" matches that non-localized choice, while a header "Easting"
                ' matches nothing and falls back to the first choice.
                If cmbcell.Items.Item(j) = dgvBatchBHs.Rows.Item(1).Cells(i).Value Then
                    found = True
                    Exit For
                End If
            Next
            If found Then
                cmbcell.Value = dgvBatchBHs.Rows.Item(1).Cells(i).Value
            Else
                cmbcell.Value = cmbcell.Items(0)
            End If
        Next

        dgvBatchBHs.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        dgvBatchBHs.Rows(1).HeaderCell.Value = LocRM.GetString("Header")

        dgvBatchBHs.RowHeadersWidth = 80
        dgvBatchBHs.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' The column headers have empty text, so their height is fixed small and cannot be
        ' resized.
        dgvBatchBHs.ColumnHeadersHeight = 12

    End Sub
#End Region

End Class
