' Validates the fields of the instrument edit form and turns tab-separated clipboard text into a
' batch grid where each column is assigned a parameter. CheckInput runs its checks in a fixed
' order, shows a message box for the first failure, and stops there. PasteClipboardBatch builds a
' string-only DataTable from the clipboard. FillDGVBatchBHs takes that table and puts it in
' dgvBatchBHs. The grid gets a row of parameter combo boxes on top and read-only copies of the
' pasted rows beneath, so the first pasted row acts as the header that preselects each combo box.
Partial Public Class fDilatoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' checks form parameters
    ''' </summary>
    Private Function CheckInput() As Boolean
        ' The status label shows this message while checks run. Each failed check replaces it with
        ' the sMsg15 message and leaves through Exit Function, which returns the default False.
        ' Only a full pass reaches Return True, and on that path the label keeps this text.
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Function
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Function
        End If

        ' All five fields are required, and Or evaluates every comparison. The later checks in
        ' this Else branch can therefore assume none of them is empty.
        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Or tbSerialNumber.Text = "" Or tbWarning.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Function
        Else
            ' Any one of these characters in the name rejects it. For example, "P1#" fails on '#',
            ' and the name box is focused and selected so the user can correct it at once.
            Dim m As Char() = {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", "<", ">", ","}
            For Each c As Char In m
                If tbName.Text.Contains(c) Then
                    MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                    tbName.Focus()
                    tbName.SelectAll()
                    myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                    StatusStrip1.Refresh()
                    Exit Function
                End If
            Next

            ' The name is upper-cased before the lookup, so a keyword match rejects it whatever
            ' case the user typed.
            If sKeyWords.Contains(tbName.Text.ToUpper) Then
                MsgBox(LocRM.GetString("sMsg4_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Function
            End If

            If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Function
            End If

            If Not IsNumeric(tbWarning.Text) Then
                MsgBox(LocRM.GetString("sMsg1_fDilatoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Function
            End If
        End If

        'check reference level and reference date
        If tbRL.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Function
        ElseIf Not IsNumeric(tbRL.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Function
        End If
        If tbDatRL.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Function
        ElseIf Not IsDate(tbDatRL.Text) Then
            MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Function
        End If

        'check stationing
        If tbStationing.Text <> "" Then
            If Not IsNumeric(tbStationing.Text) Then
                MsgBox(LocRM.GetString("sMsg25_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Function
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns Nothing when the clipboard has no text or a FormatException occurs, and returns a
    ''' table of string columns otherwise. The first row decides the column count and is kept as a
    ''' data row.
    ''' </summary>
    Private Function PasteClipboardBatch() As DataTable
        Dim dt As New DataTable
        Dim fistRow As Boolean = True
        Try

            Dim sClipboardText As String = Clipboard.GetText()

            If sClipboardText.Length = 0 Then
                Beep()
                Return Nothing
            End If

            'Parse data from clipboard into datatable
            Dim sClipboardRows As String() = sClipboardText.Split(ControlChars.CrLf)


            For Each sRowdata As String In sClipboardRows

                ' TrimStart removes a line feed left at the start of a row
                ' after the split.
                Dim sRowValues As String() = sRowdata.TrimStart(ControlChars.Lf).Split(ControlChars.Tab)

                'establish number of columns from first row
                If fistRow = True Then

                    ' Columns take the localized "Column" text plus a zero-based index. The data
                    ' type is always String, so any conversion happens later.
                    For iCol As Integer = 0 To sRowValues.GetLength(0) - 1
                        Dim dc As New DataColumn
                        dc.ColumnName = LocRM.GetString("Column") & iCol
                        dc.DataType = Type.GetType("System.String")
                        dt.Columns.Add(dc)
                    Next
                    fistRow = False
                End If

                'where the number of cells in data does not equal number of columns in datatable
                'do not add the row to the datatable
                If sRowValues.Length = dt.Columns.Count Then

                    Dim drNew As DataRow = dt.NewRow
                    'check return value if value should be converted
                    'to something else than string before assigning to DataRow

                    For iCol As Integer = 0 To sRowValues.GetLength(0) - 1
                        drNew(iCol) = sRowValues(iCol)
                    Next

                    'add the row to the collection of rows
                    dt.Rows.Add(drNew)

                End If
            Next
        Catch exFormat As FormatException
            'input data is invalid
            MsgBox(LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            ' Only a FormatException is caught here; any other exception reaches the caller.
            Return Nothing
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Expects dtInput to hold at least one row, because the preselection step reads grid row 1,
    ''' the first pasted row.
    ''' </summary>
    Private Sub FillDGVBatchBHs(dtInput As DataTable)
        dgvBatchBHs.DataSource = Nothing
        'clear the gui element
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
        dgvBatchBHs.EditMode = DataGridViewEditMode.EditOnEnter
        For iCol As Integer = 0 To dtInput.Columns.Count - 1
            ' Column names run Col1, Col2, and so on with empty header text. Sorting is turned off
            ' so the combo box row stays at the top.
            dgvBatchBHs.Columns.Add("Col" & iCol + 1, "")
            dgvBatchBHs.Columns(iCol).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Row 0 holds the parameter selectors; each cell is replaced by a new combo box cell in
        ' the following loop.
        dgvBatchBHs.Rows.Add(1)

        For iCol As Integer = 0 To dtInput.Columns.Count - 1
            Dim mycell As New DataGridViewComboBoxCell
            dgvBatchBHs.Rows(0).Cells(iCol) = mycell
        Next
        For iCol As Integer = 0 To dtInput.Columns.Count - 1
            Dim mycell As New DataGridViewComboBoxCell
            ' The cell is fetched back from the grid so the options are added to the instance the
            ' grid holds. The same ten options go into every column in this order, and index 0 is
            ' the fallback choice.
            mycell = dgvBatchBHs.Rows(0).Cells(iCol)
            mycell.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            mycell.Items.Add(LocRM.GetString("myName"))
            mycell.Items.Add(LocRM.GetString("sLbl3_fDilatoEdit"))
            mycell.Items.Add("Longitude_X")
            mycell.Items.Add("Latitude_Y")
            mycell.Items.Add(LocRM.GetString("sLbl6_fAdd_Object"))
            mycell.Items.Add(LocRM.GetString("myDate"))
            mycell.Items.Add(LocRM.GetString("sLbl2_fDilatoEdit"))
            mycell.Items.Add(LocRM.GetString("Stationing"))
            mycell.Items.Add(LocRM.GetString("Description"))
        Next

        For n As Integer = 0 To dtInput.Rows.Count - 1
            ' Table row n becomes grid row n + 1 because row 0 is taken by the selectors. Data
            ' rows are read-only so that only the selectors can be edited.
            dgvBatchBHs.Rows.Add(1)
            For iCol As Integer = 0 To dtInput.Columns.Count - 1
                dgvBatchBHs.Rows(n + 1).Cells(iCol).Value = dtInput.Rows(n)(iCol)
            Next
            dgvBatchBHs.Rows(n + 1).ReadOnly = True
        Next

        For iCol As Integer = 0 To dtInput.Columns.Count - 1
            Dim myCell As New DataGridViewComboBoxCell
            myCell = dgvBatchBHs.Rows(0).Cells(iCol)

            Dim found As Boolean = False
            For i As Integer = 0 To myCell.Items.Count - 1
                ' Matches the first pasted row, treated as a header, against the option texts. For
                ' example, a header "Latitude_Y" preselects that option, while "Depth" matches
                ' nothing and falls back to the first option.
                If myCell.Items(i) = dgvBatchBHs.Rows(1).Cells(iCol).Value Then
                    found = True
                    Exit For
                End If
            Next

            If found = True Then
                myCell.Value = dgvBatchBHs.Rows(1).Cells(iCol).Value
            Else
                myCell.Value = myCell.Items(0)
            End If
        Next

        'assign row headers
        dgvBatchBHs.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' Row 1 is labeled as the header because it holds the first pasted row, the one used above
        ' for preselection.
        dgvBatchBHs.Rows(1).HeaderCell.Value = LocRM.GetString("Header")
        dgvBatchBHs.RowHeadersWidth = 80
        dgvBatchBHs.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvBatchBHs.ColumnHeadersHeight = 12
    End Sub

End Class
