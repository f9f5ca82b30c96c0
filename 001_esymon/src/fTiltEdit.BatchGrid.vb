' Turns tab-separated text from the clipboard into a table of strings, shows it in dgvBatchBHs
' under a row of combo boxes where the user gives each column a meaning, and validates the batch
' before it is stored. PasteClipboard builds the table. FillDGVBatchBHs lays it out with row 0
' holding the combo cells, row 1 the first pasted line and rows 2 onward the data, and
' CheckInputBatch reads that same layout back. The checks run in stages. Each stage marks every
' offending cell in salmon with a tooltip and stops only after the whole stage has run, so the
' user sees all faults of one kind at once. The last stages query the Objects_pnts table over
' PublicSubsFcsVars.conn.
Imports MySql.Data.MySqlClient

Partial Public Class fTiltEdit
    Inherits System.Windows.Forms.Form

    '---CONVERT FROM OUTSIDE FROM SQL DATABASE TABLE---------------------------------------------------
    Private Function PasteClipboard() As DataTable

        Dim dtOutput As New DataTable
        Try
            Dim Isheader As Boolean = True
            ' Clipboard.GetText gives an empty string when there is no text, and that case returns
            ' Nothing with a beep rather than an empty table, so callers must test for Nothing.
            Dim sCopiedTextMulti As String = Clipboard.GetText
            If sCopiedTextMulti.Length = 0 Then
                Beep()
                Return Nothing
            End If
            Dim sCopiedRowMulti As String() = sCopiedTextMulti.Split(vbNewLine)
            For Each sCopiedRow As String In sCopiedRowMulti
                ' Leading line feeds are trimmed so that the LF half of a CRLF pair, left at the
                ' start of a piece by the split, does not end up in the first cell of the row.
                Dim aCopiedRow As String() = sCopiedRow.TrimStart(ControlChars.Lf).Split(vbTab)
                ' The first line fixes the column count, with one column per tab-separated field,
                ' named from the localized Column text plus its index. The line is still added
                ' below as the first data row, which is why the grid later treats row 1 as the
                ' header.
                If Isheader Then
                    For j As Integer = 0 To aCopiedRow.GetLength(0) - 1
                        Dim dc As New System.Data.DataColumn
                        dc.ColumnName = PublicSubsFcsVars.LocRM.GetString("Column") + j.ToString
                        ' Every column is typed String, so the table holds the pasted text
                        ' unchanged. Date and number checks happen later in CheckInputBatch.
                        dc.DataType = System.Type.GetType("System.String")
                        dtOutput.Columns.Add(dc)
                    Next
                    Isheader = False
                End If
                ' Lines whose field count differs from the first line's are dropped without
                ' notice. With a three-field first line, a line holding only P1 and 10 is skipped.
                If aCopiedRow.Length = dtOutput.Columns.Count Then
                    ' A trailing newline leaves a last piece that splits into one empty field, and
                    ' it is skipped here rather than added as a blank row.
                    If aCopiedRow.Length = 1 And aCopiedRow(0) = "" Then
                        'Do nothing (end of pasted text)
                    Else
                        Dim dr As DataRow = dtOutput.NewRow
                        For k As Integer = 0 To aCopiedRow.GetLength(0) - 1
                            'note, instead of dr.Item(k), it's better to use dr.Item(dtColumns.Item(k).ColumnName)
                            dr(k) = aCopiedRow(k)
                        Next
                        dtOutput.Rows.Add(dr)
                    End If
                End If
            Next
        Catch ex As FormatException
            ' Only a FormatException is caught here. It is reported, and the caller gets Nothing,
            ' as with empty input.
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fTiltEdit"))
            Return Nothing
        End Try

        Return dtOutput
    End Function

    '---BHs-Calopi panel--------------------------------------------------------------------------------
    Private Sub FillDGVBatchBHs(ByVal dtInput As DataTable)

        ' Clearing DataSource first detaches any bound source, so that Rows.Clear and
        ' Columns.Clear can rebuild the grid by hand.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
        dgvBatchBHs.EditMode = DataGridViewEditMode.EditOnEnter

        ' There is one grid column per table column. Sorting is disabled because the meaning row
        ' and the header row must stay at indices 0 and 1.
        For i As Integer = 0 To dtInput.Columns.Count - 1
            dgvBatchBHs.Columns.Add("Col" & i + 1, "")
            dgvBatchBHs.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Add prvni radka DataGridView are prvky parametru
        dgvBatchBHs.Rows.Add(1)
        ' Row 0 gets combo cells, and the next loop fills each with the same list of meanings.
        ' Item 0 is the entry CheckInputBatch treats as unassigned: it is left out of the
        ' duplicate and required-column checks.
        For i As Integer = 0 To dtInput.Columns.Count - 1
            Dim dgvCmbCel As New DataGridViewComboBoxCell
            dgvBatchBHs.Rows(0).Cells(i) = dgvCmbCel
        Next
        For i As Integer = 0 To dtInput.Columns.Count - 1
            Dim dgvCmbCel As New DataGridViewComboBoxCell
            dgvCmbCel = dgvBatchBHs.Rows(0).Cells(i)
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("myName"))
            dgvCmbCel.Items.Add("Longitude_X")
            dgvCmbCel.Items.Add("Latitude_Y")
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("sLbl6_fAdd_Object"))
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("myDate"))
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("Depth"))
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("Stationing"))
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("Description"))
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("LimitValue") + " - " + PublicSubsFcsVars.LocRM.GetString("Tilt"))
            dgvCmbCel.Items.Add(PublicSubsFcsVars.LocRM.GetString("LimitValue") + " - " + PublicSubsFcsVars.LocRM.GetString("Subsidence"))
        Next

        'Add dataGridView FillIn columns
        For u As Integer = 0 To dtInput.Rows.Count - 1
            ' Pasted row u goes to grid row u + 1 because row 0 holds the combos. The first pasted
            ' line therefore lands in row 1, and real data starts at row 2.
            dgvBatchBHs.Rows.Add(1)
            For v As Integer = 0 To dtInput.Columns.Count - 1
                dgvBatchBHs.Rows(u + 1).Cells(v).Value = dtInput.Rows(u).Item(v)
            Next
            dgvBatchBHs.Rows(u + 1).ReadOnly = True 'Nebude jiz editovelne
        Next

        'Check for the first appearance of the parameter name in the ListItemBoxes, and select it
        For j As Integer = 0 To dtInput.Columns.Count - 1
            Dim dgvCmbCel As New DataGridViewComboBoxCell
            dgvCmbCel = dgvBatchBHs.Rows(0).Cells(j)
            Dim checkthis As Boolean = False
            For k As Integer = 0 To dgvCmbCel.Items.Count - 1
                ' A header text that exactly matches a meaning preselects it. With no pasted row
                ' there is no header, and item 0 is used.
                If dtInput.Rows.Count > 0 AndAlso dgvCmbCel.Items(k) = dgvBatchBHs.Rows(1).Cells(j).Value Then
                    checkthis = True
                    Exit For
                End If
            Next
            ' For example, a header cell reading exactly Longitude_X preselects that meaning,
            ' while a header reading Lon falls back to item 0.
            If checkthis Then
                dgvCmbCel.Value = dgvBatchBHs.Rows(1).Cells(j).Value
            Else
                dgvCmbCel.Value = dgvCmbCel.Items(0)
            End If
        Next

        'Header
        dgvBatchBHs.Rows(0).HeaderCell.Value = PublicSubsFcsVars.LocRM.GetString("Parameter")
        ' Row 1 is labelled only when something was pasted, because an empty table leaves the grid
        ' with row 0 alone.
        If dtInput.Rows.Count > 0 Then dgvBatchBHs.Rows(1).HeaderCell.Value = PublicSubsFcsVars.LocRM.GetString("Header")
        dgvBatchBHs.RowHeadersWidth = 80
        dgvBatchBHs.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' The column headers have empty text and are kept thin at a fixed 12 pixels, since row 0
        ' takes over their role.
        dgvBatchBHs.ColumnHeadersHeight = 12

    End Sub

    '---CHECK INPUT OF BATCH----------------------------------------------------------------------------
    Private Function CheckInputBatch() As Boolean

        Dim checkit As Boolean = True

        ' Each Refresh after a status text repaints the form, so the message shows while the
        ' following checks keep the UI thread busy.
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg22_fASCIIDataImportOption") 'Checking values...Please, be patient.
        Me.Refresh()

        'Area, Monitoring
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If

        'SPACES - replace " " with ""
        Dim delimiterSpace As Char() = {" "}
        ' Rows 0 and 1 are skipped here and in every later loop that starts at 2, because they
        ' hold meanings and the header, not data. Cells holding only spaces become DBNull, so the
        ' later checks treat them as blank.
        For i As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            For j = 0 To dgvBatchBHs.Columns.Count - 1
                If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(j).Value) Then
                    If dgvBatchBHs.Rows(i).Cells(j).Value.ToString.Trim(delimiterSpace) = "" Then
                        dgvBatchBHs.Rows(i).Cells(j).Value = DBNull.Value
                    End If
                End If
            Next
        Next

        'PARAMETERS - stringArray
        Dim parameterArray As New List(Of String)
        For j As Integer = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvCmbCel As New DataGridViewComboBoxCell
            dgvCmbCel = dgvBatchBHs.Rows(0).Cells(j)
            If Not dgvCmbCel.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then parameterArray.Add(dgvCmbCel.Value)
        Next
        ' Distinct collapses repeats, so a smaller distinct count means two columns share a
        ' meaning. Unassigned columns were left out of the list, so any number of them may exist.
        If parameterArray.Count > parameterArray.Distinct.Count Then           'Never duplicate
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If

        'PARAMETERS - nameId, longId, latId
        Dim iRequiredCols As Integer = 0
        For j As Integer = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvCmbCel As New DataGridViewComboBoxCell
            dgvCmbCel = dgvBatchBHs.Rows(0).Cells(j)
            If Not dgvCmbCel.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                Select Case dgvCmbCel.Value
                    Case PublicSubsFcsVars.LocRM.GetString("myName")
                        iRequiredCols += 1
                    Case "Longitude_X"
                        iRequiredCols += 1
                    Case "Latitude_Y"
                        iRequiredCols += 1
                End Select
            End If
        Next
        If iRequiredCols < 3 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fTiltEdit")) : Return False
        End If

        'Empty cells in zero/one column
        For j As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            For i As Integer = 0 To dgvBatchBHs.Columns.Count - 1
                Dim dgvCmbCel As New DataGridViewComboBoxCell
                dgvCmbCel = dgvBatchBHs.Rows(0).Cells(i)
                dgvBatchBHs.Rows(j).Cells(i).Style.BackColor = Color.White

                ' A column is optional when its meaning is description, depth, stationing,
                ' unassigned, the sLbl6_fAdd_Object entry or date. Every other assigned column,
                ' such as both coordinates and both limit values, needs a value in each data row.
                ' Each cell is first reset to white, which clears marks left by an earlier run.
                If dgvCmbCel.Value <> PublicSubsFcsVars.LocRM.GetString("Description") _
                    And dgvCmbCel.Value <> PublicSubsFcsVars.LocRM.GetString("Depth") _
                    And dgvCmbCel.Value <> PublicSubsFcsVars.LocRM.GetString("Stationing") _
                    And dgvCmbCel.Value <> PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") _
                    And dgvCmbCel.Value <> PublicSubsFcsVars.LocRM.GetString("sLbl6_fAdd_Object") _
                    And dgvCmbCel.Value <> PublicSubsFcsVars.LocRM.GetString("myDate") Then
                    If IsDBNull(dgvBatchBHs.Rows(j).Cells(i).Value) OrElse dgvBatchBHs.Rows(j).Cells(i).Value = "" Then
                        dgvBatchBHs.Rows(j).Cells(i).Style.BackColor = Color.Salmon
                        dgvBatchBHs.Rows(j).Cells(i).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg8_fAdd_Object")
                        checkit = False
                    End If
                End If
            Next
        Next
        ' The return comes only after the whole loop, so every empty required cell is marked in
        ' one pass.
        If checkit = False Then Return False

        'Is NAME defined?
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg21_fAdd_Object")    'Checking name & coordinates of an point-object...
        Me.Refresh()
        ' This search always finds a column, because the required-column stage has passed.
        Dim myPointNameID As Integer = -1
        For j = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvCmbCel As New DataGridViewComboBoxCell
            dgvCmbCel = dgvBatchBHs.Rows(0).Cells(j)
            If dgvCmbCel.Value = PublicSubsFcsVars.LocRM.GetString("myName") Then
                myPointNameID = j : Exit For
            End If
        Next
        ' A name containing any of these characters is marked. For example, P.1 fails on the
        ' period.
        Dim ForbiddenChars() As Char = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c,
                                         "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "."c, "<"c, ">"c, ","c}

        For j As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(j).Cells(myPointNameID).Style.BackColor = Color.White
            For Each c In ForbiddenChars
                If dgvBatchBHs.Rows(j).Cells(myPointNameID).Value.ToString().Contains(c) Then
                    dgvBatchBHs.Rows(j).Cells(myPointNameID).Style.BackColor = Color.Salmon
                    dgvBatchBHs.Rows(j).Cells(myPointNameID).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg6_fAdd_Object")
                    checkit = False
                End If
            Next
        Next
        If checkit = False Then Return False

        'Check for field_Key_Words
        For j As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(j).Cells(myPointNameID).Style.BackColor = Color.White
            ' The name is upper-cased before the lookup, so p1 and P1 are checked against the
            ' keyword list alike.
            If PublicSubsFcsVars.sKeyWords.Contains(dgvBatchBHs.Rows(j).Cells(myPointNameID).Value.ToString().ToUpper) Then
                dgvBatchBHs.Rows(j).Cells(myPointNameID).Style.BackColor = Color.Salmon
                dgvBatchBHs.Rows(j).Cells(myPointNameID).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg4_fAdd_Object")
                checkit = False
            End If
        Next
        If checkit = False Then Return False

        'Duplicities Point_Names
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg22_fAdd_Object")   'Checking duplicities of object names in file...Hold on, please.
        Me.Refresh()
        'in EdmPointList
        Dim lorralinList As New List(Of String)
        For j As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(j).Cells(myPointNameID).Style.BackColor = Color.White
            lorralinList.Add(dgvBatchBHs.Rows(j).Cells(myPointNameID).Value.ToString())
        Next
        ' Sorting puts equal names side by side, so one pass over neighbours finds them, and
        ' neighbours are compared in lower case. For example, P1, P2, P1 sorts to P1, P1, P2. The
        ' first pair matches, and the inner loop then marks every grid row whose name equals P1 in
        ' any case.
        lorralinList.Sort()
        For j As Integer = 1 To lorralinList.Count - 1
            If lorralinList(j).ToString.ToLower = lorralinList(j - 1).ToString.ToLower Then
                For k As Integer = 0 To dgvBatchBHs.Rows.Count - 1
                    If lorralinList(j).ToString.ToLower = dgvBatchBHs.Rows(k).Cells(myPointNameID).Value.ToString.ToLower Then
                        dgvBatchBHs.Rows(k).Cells(myPointNameID).Style.BackColor = Color.Salmon
                        dgvBatchBHs.Rows(k).Cells(myPointNameID).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg12_fAdd_Object")
                        checkit = False
                    End If
                Next
            End If
        Next
        If checkit = False Then Return False

        'in DataBase
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg23_fAdd_Object")   'Checking existence of objects in database...Hold on, please.
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor
        ' One parameterized SELECT runs per data row, so the number of database round trips grows
        ' with the batch size. Any row in Objects_pnts with the chosen area and the same short
        ' name marks the cell.
        For j As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(j).Cells(myPointNameID).Style.BackColor = Color.White
            Dim sql As String = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@ShortName;"
            Dim daExisting As New MySqlDataAdapter(sql, PublicSubsFcsVars.conn)
            daExisting.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
            daExisting.SelectCommand.Parameters.AddWithValue("@ShortName", dgvBatchBHs.Rows(j).Cells(myPointNameID).Value)
            Dim dtExisting As New DataTable
            daExisting.Fill(dtExisting)
            If dtExisting.Rows.Count > 0 Then
                dgvBatchBHs.Rows(j).Cells(myPointNameID).Style.BackColor = Color.Salmon
                dgvBatchBHs.Rows(j).Cells(myPointNameID).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg13_fAdd_Object")
                checkit = False
            End If
        Next
        ' The wait cursor is reset before the failure return, so it does not stay on when names
        ' already exist.
        Cursor.Current = Cursors.Default
        If checkit = False Then Return False

        'In-file check for Observation date columns (fill it with date and time)
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg24_fAdd_Object")    'Checking observation date or point coordinates...Please, be patient.
        Me.Refresh()

        'BH header date columns - test if it is datetime
        For j As Integer = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvCmbCel As New DataGridViewComboBoxCell
            dgvCmbCel = dgvBatchBHs.Rows(0).Cells(j)
            Select Case dgvCmbCel.Value
                Case PublicSubsFcsVars.LocRM.GetString("myName")
                    'do nothing
                Case PublicSubsFcsVars.LocRM.GetString("myDate")
                    'Validation DATETIME
                    For i As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                        dgvBatchBHs.Rows(i).Cells(j).Style.BackColor = Color.White
                        ' Blank dates are allowed, since the date column is optional. A value that
                        ' is present must pass IsDate.
                        If IsDBNull(dgvBatchBHs.Rows(i).Cells(j).Value) OrElse dgvBatchBHs.Rows(i).Cells(j).Value = "" Then Continue For
                        If Not IsDate(dgvBatchBHs.Rows(i).Cells(j).Value) Then
                            dgvBatchBHs.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                            dgvBatchBHs.Rows(i).Cells(j).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg8_fBHinfo")
                            checkit = False
                        End If
                    Next
                ' Coordinates have no blank skip because the empty-cell stage already required
                ' them. Each value must pass IsNumeric.
                Case "Longitude_X", "Latitude_Y"
                    'Validation DECIMAL_COORDINATES
                    For i As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                        dgvBatchBHs.Rows(i).Cells(j).Style.BackColor = Color.White
                        If Not IsNumeric(dgvBatchBHs.Rows(i).Cells(j).Value) Then
                            dgvBatchBHs.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                            dgvBatchBHs.Rows(i).Cells(j).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg26_fInklinoEdit") & "."
                            checkit = False
                        End If
                    Next
                ' Depth, stationing, the sLbl6_fAdd_Object entry and both limit values may be
                ' blank here. Any value present must pass IsNumeric, so a value such as 5 m fails
                ' because of the unit.
                Case PublicSubsFcsVars.LocRM.GetString("Depth"),
                     PublicSubsFcsVars.LocRM.GetString("Stationing"),
                     PublicSubsFcsVars.LocRM.GetString("LimitValue") + " - " + PublicSubsFcsVars.LocRM.GetString("Tilt"),
                     PublicSubsFcsVars.LocRM.GetString("LimitValue") + " - " + PublicSubsFcsVars.LocRM.GetString("Subsidence"),
                     PublicSubsFcsVars.LocRM.GetString("sLbl6_fAdd_Object")
                    'Validation NUMBERS
                    For i As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                        dgvBatchBHs.Rows(i).Cells(j).Style.BackColor = Color.White
                        If IsDBNull(dgvBatchBHs.Rows(i).Cells(j).Value) OrElse dgvBatchBHs.Rows(i).Cells(j).Value = "" Then Continue For
                        If Not IsNumeric(dgvBatchBHs.Rows(i).Cells(j).Value) Then
                            dgvBatchBHs.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                            dgvBatchBHs.Rows(i).Cells(j).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg26_fInklinoEdit") & "."
                            checkit = False
                        End If
                    Next
            End Select
        Next
        If checkit = False Then Return False

        ' True means every stage passed. The cell values are still strings at this point, since
        ' nothing here converts them.
        Return True
    End Function

End Class
