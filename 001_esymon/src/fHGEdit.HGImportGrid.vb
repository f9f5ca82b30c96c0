' Builds an import preview grid from a DataTable whose first row holds the column headers. Grid
' row 0 gets one combo box per column for mapping that column to a target field, and the table's
' rows follow below as read-only values. When a value type is selected in dgvValueTypes, a column
' defaulting to that value type is first appended to the table itself. Each combo box is then
' preselected by matching its column's header text against the item texts. dtParamTable must hold
' a row for every Uni_name looked up here.
Imports MapWinGIS
Imports MySql.Data.MySqlClient


Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds dgvImport from scratch on each call; dtImportTable is changed in place when a value
    ''' type is selected.
    ''' </summary>
    Private Sub FillDgvImportHG(dgvImport As DataGridView, dtImportTable As DataTable)

        ' The grid is unbound first because Rows.Clear is not allowed on a data-bound grid.
        dgvImport.DataSource = Nothing
        dgvImport.Rows.Clear()
        dgvImport.Columns.Clear()

        'add auto valuetype
        If dgvValueTypes.SelectedRows.Count > 0 Then

            Dim dc As New DataColumn
            ' The name's suffix is the column count before the add, so with 5 existing columns the
            ' new one ends in "5".
            dc.ColumnName = LocRM.GetString("Column") & dtImportTable.Columns.Count
            dc.DataType = Type.GetType("System.String")
            dc.DefaultValue = dgvValueTypes.SelectedRows(0).Cells(0).Value

            dtImportTable.Columns.Add(dc)
            Try
                ' Writes the header cell of the new column; the Try absorbs the error when the
                ' table has no rows.
                dtImportTable.Rows(0)(dtImportTable.Columns.Count - 1) = LocRM.GetString("ValueType") & " auto"
            Catch ex As Exception
            End Try

        End If

        ' EditOnEnter lets a mapping combo box open on the first click.
        dgvImport.EditMode = DataGridViewEditMode.EditOnEnter

        'fill columns and rows
        For i = 0 To dtImportTable.Columns.Count - 1
            dgvImport.Columns.Add("Col" & i + 1, "")
            dgvImport.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Grid row 0 is the mapping row, so table row i later lands in grid row i + 1.
        dgvImport.Rows.Add(1)

        'add comboboxes
        For i = 0 To dtImportTable.Columns.Count - 1
            Dim c As New DataGridViewComboBoxCell
            dgvImport.Rows(0).Cells(i) = c
        Next


        For i = 0 To dtImportTable.Columns.Count - 1
            Dim cColumn As New DataGridViewComboBoxCell
            cColumn = CType(dgvImport.Rows(0).Cells(i), DataGridViewComboBoxCell)
            ' The first item is the fallback selection when no header matches.
            cColumn.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))

            cColumn.Items.Add(LocRM.GetString("myName"))
            cColumn.Items.Add(LocRM.GetString("myDateTime"))
            ' Each lookup reads dr(0), so a missing Uni_name row throws; a null unit gives an item
            ' such as "Name ()".
            Dim dr As DataRow() = dtParamTable.Select("Uni_name = 'Waterlevel'")
            Dim Param_name As String = dr(0)("Param_name")
            Dim Unit_water As String
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'Temp_field'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'Cond_field'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'TDS_field'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'pH_field'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'ORP_field'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'Dis_oxygen_field'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'Flow_rate'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            dr = dtParamTable.Select("Uni_name = 'Pressure'")
            Param_name = dr(0)("Param_name")
            If Not IsDBNull(dr(0)("Unit_water")) Then
                Unit_water = dr(0)("Unit_water")
            Else
                Unit_water = ""
            End If
            cColumn.Items.Add(Param_name & " " & "(" & Unit_water & ")")

            cColumn.Items.Add(LocRM.GetString("Depth_piezo"))
            cColumn.Items.Add(LocRM.GetString("ValueType"))
            cColumn.Items.Add(LocRM.GetString("Method"))

            cColumn.Items.Add(LocRM.GetString("Geology"))
            cColumn.Items.Add(LocRM.GetString("Description"))

        Next

        'add values
        For i = 0 To dtImportTable.Rows.Count - 1
            dgvImport.Rows.Add(1)
            For j = 0 To dtImportTable.Columns.Count - 1
                dgvImport.Rows(i + 1).Cells(j).Value = dtImportTable.Rows(i)(j)
            Next

            ' Only the mapping row stays editable.
            dgvImport.Rows(i + 1).ReadOnly = True
        Next

        'preselect dgv imports with first entry
        For i = 0 To dtImportTable.Columns.Count - 1
            Dim cColumn As New DataGridViewComboBoxCell
            cColumn = CType(dgvImport.Rows(0).Cells(i), DataGridViewComboBoxCell)
            Dim preselected As Boolean = False
            Dim value As String = ""
            For j = 0 To cColumn.Items.Count - 1
                ' Grid row 1 is the header, read as empty when there is no data row. The ring sign
                ' is mapped to the degree sign so headers match units written with °.
                Dim str As String = If(dtImportTable.Rows.Count > 0, dgvImport.Rows(1).Cells(i).Value.ToString.ToLower.Replace("˚"c, "°"c), "")
                ' The first item in list order wins when it contains the header, is contained in
                ' it or equals it; for example, the header "abc" matches the item "abc (xyz)". An
                ' empty header matches item 0 because every string contains "".
                If cColumn.Items(j).ToString.ToLower.Contains(str) Or str.Contains(cColumn.Items(j).ToString.ToLower) Or cColumn.Items(j).ToString.ToLower = str Then
                    value = cColumn.Items(j).ToString
                    preselected = True
                    Exit For
                End If

            Next
            If preselected Then
                cColumn.Value = value
            Else
                ' Unmatched columns fall back to the first item.
                cColumn.Value = cColumn.Items(0)
            End If

        Next

        'textcolor of values from valuetype grid
        If dgvValueTypes.SelectedRows.Count > 0 Then
            ' The appended value-type column is the last column, so its values are shown in red;
            ' the loop starts at 1 to skip the mapping row.
            For i = 1 To dgvImport.Rows.Count - 1
                dgvImport.Rows(i).Cells(dgvImport.Columns.Count - 1).Style.ForeColor = Color.Red
            Next
        Else
            For i = 1 To dgvImport.Rows.Count - 1
                dgvImport.Rows(i).Cells(dgvImport.Columns.Count - 1).Style.ForeColor = Color.Black
            Next
        End If


        dgvImport.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' Grid row 1 holds the table's first row, the header row, when the table has data.
        If dtImportTable.Rows.Count > 0 Then dgvImport.Rows(1).HeaderCell.Value = LocRM.GetString("Header")

        dgvImport.RowHeadersWidth = 80
        dgvImport.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Column header texts are empty, so the column header strip is kept minimal and fixed.
        dgvImport.ColumnHeadersHeight = 12
    End Sub
End Class
