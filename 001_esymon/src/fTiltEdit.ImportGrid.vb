' Builds an import preview grid from a DataTable, where the first grid row holds one combo box per
' source column for choosing the target field and the rows below show the data read-only. Each
' combo lists localized general items, then four labels taken from dtParameters, then more
' localized items. Each combo is preselected by a case-insensitive substring match against the
' first data row, falling back to the first item. The method relies on the form's LocRM and
' dtParameters fields.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fTiltEdit
    Inherits Form


    ''' <summary>
    ''' Rebuilds the grid from scratch on each call. The table's column count sets the grid's
    ''' columns. Column header text is left empty and squeezed to 12 pixels because row 0 serves as
    ''' the visible header.
    ''' </summary>
    Private Sub FillDgvImportTilt(ByVal dgvImport As DataGridView, ByVal dtImportTable As DataTable)
        ' загрузка строк таблицы для предварительного просмотра импортируемых данных и выпадающих списков сопоставления параметров
        dgvImport.DataSource = Nothing
        dgvImport.Rows.Clear()
        dgvImport.Columns.Clear()
        dgvImport.EditMode = DataGridViewEditMode.EditOnEnter

        ' Columns are named Col1, Col2 and so on, and are made unsortable so sorting can never
        ' move the mapping row away from index 0.
        For j As Integer = 0 To dtImportTable.Columns.Count - 1
            dgvImport.Columns.Add("Col" & j + 1, "")
            dgvImport.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        dgvImport.Rows.Add(1)

        For j As Integer = 0 To dtImportTable.Columns.Count - 1 'колонки
            ' Swapping in combo cells only in row 0 makes that single row the selector while the
            ' columns stay text columns for the data rows.
            Dim myCellTemplate As New DataGridViewComboBoxCell
            dgvImport.Rows(0).Cells(j) = myCellTemplate
        Next

        Dim drr() As DataRow
        Dim ParamNametemp As String
        Dim ParamUnitTemp As String
        For j As Integer = 0 To dtImportTable.Columns.Count - 1 'колонки
            Dim dgwComboColumn As New DataGridViewComboBoxCell
            dgwComboColumn = CType(dgvImport.Rows(0).Cells(j), DataGridViewComboBoxCell)
            dgwComboColumn.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            dgwComboColumn.Items.Add(LocRM.GetString("myName"))
            dgwComboColumn.Items.Add(LocRM.GetString("myDateTime"))

            ' Each parameter label is "Param_name (Unit_soil)", taken from the first matching row.
            ' A null unit gives a label ending in " ()".
            drr = dtParameters.Select("Uni_name = 'tilt_change_13'")
            ParamNametemp = drr(0)("Param_name")
            If Not IsDBNull(drr(0)("Unit_soil")) Then
                ParamUnitTemp = drr(0)("Unit_soil")
            Else
                ParamUnitTemp = ""
            End If
            dgwComboColumn.Items.Add(ParamNametemp & " (" & ParamUnitTemp & ")")


            drr = dtParameters.Select("Uni_name = 'subsidence_irregular_13'")
            ParamNametemp = drr(0)("Param_name")
            If Not IsDBNull(drr(0)("Unit_soil")) Then
                ParamUnitTemp = drr(0)("Unit_soil")
            Else
                ParamUnitTemp = ""
            End If
            dgwComboColumn.Items.Add(ParamNametemp & " (" & ParamUnitTemp & ")")

            drr = dtParameters.Select("Uni_name = 'tilt_change_24'")
            ParamNametemp = drr(0)("Param_name")
            If Not IsDBNull(drr(0)("Unit_soil")) Then
                ParamUnitTemp = drr(0)("Unit_soil")
            Else
                ParamUnitTemp = ""
            End If
            dgwComboColumn.Items.Add(ParamNametemp & " (" & ParamUnitTemp & ")")

            drr = dtParameters.Select("Uni_name = 'subsidence_irregular_24'")
            ParamNametemp = drr(0)("Param_name")
            If Not IsDBNull(drr(0)("Unit_soil")) Then
                ParamUnitTemp = drr(0)("Unit_soil")
            Else
                ParamUnitTemp = ""
            End If
            dgwComboColumn.Items.Add(ParamNametemp & " (" & ParamUnitTemp & ")")

            dgwComboColumn.Items.Add(LocRM.GetString("ValueType"))
            dgwComboColumn.Items.Add(LocRM.GetString("Method"))
            dgwComboColumn.Items.Add(LocRM.GetString("Geology"))
            dgwComboColumn.Items.Add(LocRM.GetString("Description"))
        Next

        ' Table row r is written to grid row r + 1, since row 0 is taken by the combos. Data rows
        ' are read-only, so only the combos can be edited.
        For row As Integer = 0 To dtImportTable.Rows.Count - 1 'строки
            dgvImport.Rows.Add(1)
            For columnIndex As Integer = 0 To dtImportTable.Columns.Count - 1 'колонки
                dgvImport.Rows(row + 1).Cells(columnIndex).Value = dtImportTable.Rows(row)(columnIndex)
            Next
            dgvImport.Rows(row + 1).ReadOnly = True
        Next

        For j As Integer = 0 To dtImportTable.Columns.Count - 1 'колонки
            Dim dgwComboColumn As New DataGridViewComboBoxCell
            dgwComboColumn = CType(dgvImport.Rows(0).Cells(j), DataGridViewComboBoxCell)
            Dim ok As Boolean = False
            Dim bStr As String = ""
            For k = 0 To dgwComboColumn.Items.Count - 1
                ' sCol is the lowercased first data row text for column j, which acts as the
                ' header, or empty when the table has no rows. An empty string is contained in
                ' every item, so item 0 is picked. For example, a header "depth" would match an
                ' item "Depth (m)" because the item contains it.
                Dim sCol As String = If(dtImportTable.Rows.Count > 0, dgvImport.Rows(1).Cells(j).Value.ToString.ToLower, "")
                If dgwComboColumn.Items(k).ToString.ToLower.Contains(sCol) Or sCol.Contains(dgwComboColumn.Items(k).ToString.ToLower) Or dgwComboColumn.Items(k).ToString.ToLower = sCol Then
                    bStr = dgwComboColumn.Items(k).ToString
                    ok = True
                    Exit For
                End If
            Next
            ' When no item matches, the first item is selected as the default.
            If ok Then
                dgwComboColumn.Value = bStr
            Else
                dgwComboColumn.Value = dgwComboColumn.Items(0)
            End If
        Next
        dgvImport.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' Row 1 is labelled as the header only if it exists.
        If dtImportTable.Rows.Count > 0 Then dgvImport.Rows(1).HeaderCell.Value = LocRM.GetString("Header")

        dgvImport.RowHeadersWidth = 80
        dgvImport.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvImport.ColumnHeadersHeight = 12
    End Sub

End Class
