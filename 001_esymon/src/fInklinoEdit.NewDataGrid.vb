' Builds the dgvNewData grid, where the user assigns each column of an imported table to a target
' field. Row 0 holds one combo box per column; its choices are fixed localized labels plus
' parameter names looked up in dtParameters by Uni_name, and the cbHorVert orientation decides
' which names are looked up. The input rows follow as read-only rows. The first of them is read as
' column captions to preselect each combo box, so label matching depends on the current LocRM
' resource strings.
Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    Private Sub FillDGVNewData(ByVal dtInput As DataTable)

        ' The DataSource is cleared first because a DataGridView cannot have its rows cleared by
        ' hand while it is data-bound.
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        ' With EditOnEnter, a combo cell in row 0 enters edit mode as soon as it gets focus. Rows
        ' from 1 on are read-only, so only the selection row can be edited.
        dgvNewData.EditMode = DataGridViewEditMode.EditOnEnter

        Dim dRows As DataRow()

        For i = 0 To dtInput.Columns.Count - 1
            ' Column captions are left blank and the header height is set very small further down,
            ' because rows 0 and 1 act as the visible headers.
            dgvNewData.Columns.Add("Col" & CStr(i + 1), "")
            dgvNewData.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        dgvNewData.Rows.Add(1)
        For i = 0 To dtInput.Columns.Count - 1
            ' Each cell of row 0 is replaced by a combo box cell, which makes row 0 the per-column
            ' selection row.
            Dim cbcTmp1 As New DataGridViewComboBoxCell
            dgvNewData.Rows(0).Cells(i) = cbcTmp1
        Next

        'vstupni tabulka dtInput ma sloupce: datetime, depth nebo cum. offset a pak incl
        Dim CumA As String = ""
        ' Only one set of these names is filled, depending on orientation: CumA to IncB for
        ' vertical, FinalDisp and FinalCumDisp otherwise. The other set stays empty, and the
        ' matching below relies on that.
        Dim CumB As String = ""
        Dim IncA As String = ""
        Dim IncB As String = ""
        Dim FinalDisp As String = ""
        Dim FinalCumDisp As String = ""

        For i = 0 To dtInput.Columns.Count - 1
            Dim cbcTmp As New DataGridViewComboBoxCell
            cbcTmp = dgvNewData.Rows(0).Cells(i)
            ' The first item is the import-option label. Every fallback below selects Items(0), so
            ' unmatched columns default to it.
            cbcTmp.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cbcTmp.Items.Add(LocRM.GetString("myName"))
            cbcTmp.Items.Add(LocRM.GetString("myDate"))
            cbcTmp.Items.Add(LocRM.GetString("Depth") + " / " + LocRM.GetString("Length"))
            ' Orientation is decided by comparing the selected item with the localized "Vertical"
            ' text. Any other selection takes the displacement branch.
            If cbHorVert.SelectedItem = LocRM.GetString("Vertical") Then
                dRows = dtParameters.Select("Uni_name = 'CumA'")
                If dRows.Length = 0 Then
                    MsgBox(LocRM.GetString("sMsg30_fInklinoEdit"), MsgBoxStyle.Critical, LocRM.GetString("sLbl1_fInklinoEdit"))
                    ' If any required Uni_name is missing, the method leaves here after the
                    ' message. At that point some combo boxes may be partly filled and no data
                    ' rows have been added.
                    Exit Sub
                Else
                    CumA = CStr(dRows(0)("Param_name"))
                    cbcTmp.Items.Add(dRows(0)("Param_name"))
                End If
                dRows = dtParameters.Select("Uni_name = 'CumB'")
                If dRows.Length = 0 Then
                    MsgBox(LocRM.GetString("sMsg30_fInklinoEdit"), MsgBoxStyle.Critical, LocRM.GetString("sLbl1_fInklinoEdit"))
                    Exit Sub
                Else
                    CumB = CStr(dRows(0)("Param_name"))
                    cbcTmp.Items.Add(dRows(0)("Param_name"))
                End If
                dRows = dtParameters.Select("Uni_name = 'IncA'")
                If dRows.Length = 0 Then
                    MsgBox(LocRM.GetString("sMsg30_fInklinoEdit"), MsgBoxStyle.Critical, LocRM.GetString("sLbl1_fInklinoEdit"))
                    Exit Sub
                Else
                    IncA = CStr(dRows(0)("Param_name"))
                    cbcTmp.Items.Add(dRows(0)("Param_name"))
                End If
                dRows = dtParameters.Select("Uni_name = 'IncB'")
                If dRows.Length = 0 Then
                    MsgBox(LocRM.GetString("sMsg30_fInklinoEdit"), MsgBoxStyle.Critical, LocRM.GetString("sLbl1_fInklinoEdit"))
                    Exit Sub
                Else
                    IncB = CStr(dRows(0)("Param_name"))
                    cbcTmp.Items.Add(dRows(0)("Param_name"))
                End If
            Else
                dRows = dtParameters.Select("Uni_name = 'displacement_discrete'")
                If dRows.Length = 0 Then
                    MsgBox(LocRM.GetString("sMsg30_fInklinoEdit"), MsgBoxStyle.Critical, LocRM.GetString("sLbl1_fInklinoEdit"))
                    Exit Sub
                Else
                    FinalDisp = CStr(dRows(0)("Param_name"))
                    cbcTmp.Items.Add(dRows(0)("Param_name"))
                End If
                dRows = dtParameters.Select("Uni_name = 'displacement_cumulative'")
                If dRows.Length = 0 Then
                    MsgBox(LocRM.GetString("sMsg30_fInklinoEdit"), MsgBoxStyle.Critical, LocRM.GetString("sLbl1_fInklinoEdit"))
                    Exit Sub
                Else
                    FinalCumDisp = CStr(dRows(0)("Param_name"))
                    cbcTmp.Items.Add(dRows(0)("Param_name"))
                End If
            End If
            cbcTmp.Items.Add(LocRM.GetString("Geology"))
            cbcTmp.Items.Add(LocRM.GetString("Description"))
        Next

        ' Input row i lands at grid row i + 1, so grid row 1 holds the first input row. The
        ' preselection below reads that row as column captions, which means the input needs at
        ' least one row.
        For i = 0 To dtInput.Rows.Count - 1
            dgvNewData.Rows.Add(1)
            For j = 0 To dtInput.Columns.Count - 1
                dgvNewData.Rows(i + 1).Cells(j).Value = dtInput.Rows(i)(j)
            Next
            dgvNewData.Rows(i + 1).ReadOnly = True
        Next

        For i = 0 To dtInput.Columns.Count - 1
            Dim cbcTmp As New DataGridViewComboBoxCell
            cbcTmp = dgvNewData.Rows(0).Cells(i)
            Dim bolFound As Boolean = False
            For j = 0 To cbcTmp.Items.Count - 1
                ' An exact match between the caption and an existing item wins. For example, a
                ' caption equal to the CumA parameter name selects that item directly.
                If cbcTmp.Items.Item(j) = dgvNewData.Rows(1).Cells(i).Value Then
                    bolFound = True
                    Exit For
                End If
            Next
            If bolFound Then
                cbcTmp.Value = dgvNewData.Rows(1).Cells(i).Value
            Else
                ' Select Case True tests each case in order and takes the first one that is true.
                ' Depth and Length captions, in English or localized, all map to the single
                ' combined item.
                Select Case True
                    Case dgvNewData.Rows(1).Cells(i).Value = "Depth"
                        cbcTmp.Value = LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")
                    Case dgvNewData.Rows(1).Cells(i).Value = "Length"
                        cbcTmp.Value = LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")
                    Case dgvNewData.Rows(1).Cells(i).Value = LocRM.GetString("Depth")
                        cbcTmp.Value = LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")
                    Case dgvNewData.Rows(1).Cells(i).Value = LocRM.GetString("Length")
                        cbcTmp.Value = LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")
                    Case dgvNewData.Rows(1).Cells(i).Value = LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")
                        cbcTmp.Value = LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")
                    Case dgvNewData.Rows(1).Cells(i).Value = "Cum. A"
                        ' In horizontal mode CumA is empty, so a "Cum. A" caption falls back to
                        ' Items(0) rather than to a name that is not in the list.
                        If CumA <> "" Then
                            cbcTmp.Value = CumA
                        Else
                            cbcTmp.Value = cbcTmp.Items(0)
                        End If
                    Case dgvNewData.Rows(1).Cells(i).Value = "Cum. B"
                        If CumB <> "" Then
                            cbcTmp.Value = CumB
                        Else
                            cbcTmp.Value = cbcTmp.Items(0)
                        End If
                    Case dgvNewData.Rows(1).Cells(i).Value = "Inc. A"
                        If IncA <> "" Then
                            cbcTmp.Value = IncA
                        Else
                            cbcTmp.Value = cbcTmp.Items(0)
                        End If
                    Case dgvNewData.Rows(1).Cells(i).Value = "Inc. B"
                        If IncB <> "" Then
                            cbcTmp.Value = IncB
                        Else
                            cbcTmp.Value = cbcTmp.Items(0)
                        End If
                    ' For "displacement cumulative", the pattern "*displ*dis*" needs another "dis"
                    ' after "displ" and finds none, so the next case matches it instead. A caption
                    ' containing both words would match this case first.
                    Case dgvNewData.Rows(1).Cells(i).Value Like "*displ*dis*"
                        If FinalDisp <> "" Then
                            cbcTmp.Value = FinalDisp
                        Else
                            cbcTmp.Value = cbcTmp.Items(0)
                        End If
                    Case dgvNewData.Rows(1).Cells(i).Value Like "*displ*umul*"
                        If FinalCumDisp <> "" Then
                            cbcTmp.Value = FinalCumDisp
                        Else
                            cbcTmp.Value = cbcTmp.Items(0)
                        End If
                    ' "Geol?g*" accepts "Geology" as well as "Geologie", because ? matches the
                    ' single character between l and g.
                    Case dgvNewData.Rows(1).Cells(i).Value Like "Geol?g*"
                        cbcTmp.Value = LocRM.GetString("Geology")
                    Case Else
                        cbcTmp.Value = cbcTmp.Items(0)
                End Select
            End If
        Next
        ' The row headers label row 0 as the parameter choice and row 1 as the caption row. The
        ' width of 80 leaves room for those labels.
        dgvNewData.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        dgvNewData.Rows(1).HeaderCell.Value = LocRM.GetString("Header")
        dgvNewData.RowHeadersWidth = 80
        dgvNewData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvNewData.ColumnHeadersHeight = 12
        ' VycistitDGV runs last, after all rows and selections exist, and receives the grid
        ' together with the nudRow value.
        VycistitDGV(dgvNewData, nudRow.Value)
    End Sub

End Class
