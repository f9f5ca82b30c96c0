' Builds a grid for mapping the columns of an imported DataTable onto seismic fields. Row 0 holds
' one combo box per imported column. Each combo box lists localized general labels, six seismic
' parameters read from dtParamTable with their units, and descriptive fields. The imported rows
' follow as read-only rows. Each combo box is then preselected by matching its items against the
' text of the first data row.
Imports esymon.PublicSubsFcsVars

Partial Public Class fSeismicEdit
    Inherits System.Windows.Forms.Form

    Private Sub FillDgvImportSeis(ByVal dgvImport As DataGridView, ByVal dtImportTable As DataTable)
        ' Unbinding first lets the rows and columns be cleared by hand, because a bound grid does
        ' not allow Rows.Clear.
        dgvImport.DataSource = Nothing
        dgvImport.Rows.Clear()
        dgvImport.Columns.Clear()
        ' EditOnEnter opens a combo box as soon as its cell gets focus, so a mapping can be picked
        ' with one click.
        dgvImport.EditMode = DataGridViewEditMode.EditOnEnter

        Dim dra() As DataRow
        Dim s, u As String
        Dim i, j, k As Integer

        ' header cell

        For i = 0 To dtImportTable.Columns.Count - 1
            dgvImport.Columns.Add("Col" & i + 1, "")
            ' Sorting is turned off so the parameter row always stays at index 0, above the data
            ' rows.
            dgvImport.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        dgvImport.Rows.Add(1)

        For i = 0 To dtImportTable.Columns.Count - 1
            Dim comboBoxCell As New DataGridViewComboBoxCell()
            dgvImport.Rows(0).Cells(i) = comboBoxCell
        Next

        For i = 0 To dtImportTable.Columns.Count - 1
            Dim comboBoxCell1 As New DataGridViewComboBoxCell()
            comboBoxCell1 = dgvImport.Rows(0).Cells(i)
            comboBoxCell1.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            comboBoxCell1.Items.Add(LocRM.GetString("myName"))
            comboBoxCell1.Items.Add(LocRM.GetString("myDateTime"))
            comboBoxCell1.Items.Add(LocRM.GetString("myDate"))
            comboBoxCell1.Items.Add(LocRM.GetString("myTime"))

            'paramList 
            dra = dtParamTable.Select("Uni_name = 'Vz_seis'")
            s = dra(0).Item("Param_name")
            If IsDBNull(dra(0).Item("Unit_soil")) = False Then u = dra(0).Item("Unit_soil") Else u = ""
            comboBoxCell1.Items.Add(s & " (" & u & ")")
            dra = dtParamTable.Select("Uni_name = 'Vn_seis'")
            s = dra(0).Item("Param_name")
            If IsDBNull(dra(0).Item("Unit_soil")) = False Then u = dra(0).Item("Unit_soil") Else u = ""
            comboBoxCell1.Items.Add(s & " (" & u & ")")
            dra = dtParamTable.Select("Uni_name = 'Ve_seis'")
            s = dra(0).Item("Param_name")
            If IsDBNull(dra(0).Item("Unit_soil")) = False Then u = dra(0).Item("Unit_soil") Else u = ""
            comboBoxCell1.Items.Add(s & " (" & u & ")")
            dra = dtParamTable.Select("Uni_name = 'fz_seis'")
            s = dra(0).Item("Param_name")
            If IsDBNull(dra(0).Item("Unit_soil")) = False Then u = dra(0).Item("Unit_soil") Else u = ""
            comboBoxCell1.Items.Add(s & " (" & u & ")")
            dra = dtParamTable.Select("Uni_name = 'fn_seis'")
            s = dra(0).Item("Param_name")
            If IsDBNull(dra(0).Item("Unit_soil")) = False Then u = dra(0).Item("Unit_soil") Else u = ""
            comboBoxCell1.Items.Add(s & " (" & u & ")")
            dra = dtParamTable.Select("Uni_name = 'fe_seis'")
            s = dra(0).Item("Param_name")
            If IsDBNull(dra(0).Item("Unit_soil")) = False Then u = dra(0).Item("Unit_soil") Else u = ""
            comboBoxCell1.Items.Add(s & " (" & u & ")")


            comboBoxCell1.Items.Add(LocRM.GetString("ValueType"))
            comboBoxCell1.Items.Add(LocRM.GetString("Method"))
            comboBoxCell1.Items.Add(LocRM.GetString("Geology"))
            comboBoxCell1.Items.Add(LocRM.GetString("Description"))
        Next

        For i = 0 To dtImportTable.Rows.Count - 1
            dgvImport.Rows.Add(1)
            For j = 0 To dtImportTable.Columns.Count - 1
                dgvImport.Rows(i + 1).Cells(j).Value = dtImportTable.Rows(i).Item(j)
            Next
            ' Only row 0 stays editable, so the user can change the mappings but not the imported
            ' values.
            dgvImport.Rows(i + 1).ReadOnly = True
        Next

        For j = 0 To dtImportTable.Columns.Count - 1
            Dim comboBoxCell As New DataGridViewComboBoxCell()
            comboBoxCell = dgvImport.Rows(0).Cells(j)
            Dim isfind As Boolean = False
            Dim s1 As String = ""
            ' The first item in list order that matches in either direction wins, so item order
            ' decides ties. If the DateTime label were "Date/Time" and the header "date", DateTime
            ' would be chosen ahead of Date. An empty or DBNull header gives "", which every item
            ' contains, so item 0 is picked.
            For i = 0 To comboBoxCell.Items.Count - 1
                ' Row 1 is the first data row from the file, used as its header row. A table
                ' without rows has no header and is read as an empty one.
                Dim kstr As String = If(dtImportTable.Rows.Count > 0, dgvImport.Rows(1).Cells(j).Value.ToString.ToLower, "")
                If comboBoxCell.Items(i).ToString.ToLower.Contains(kstr) Or kstr.Contains(comboBoxCell.Items(i).ToString.ToLower) Or (comboBoxCell.Items(i).ToString.ToLower = kstr) Then
                    s1 = comboBoxCell.Items(i).ToString
                    isfind = True
                    Exit For
                End If
            Next
            If isfind = True Then
                comboBoxCell.Value = s1
            Else
                ' With no match, the first entry in the list is selected.
                comboBoxCell.Value = comboBoxCell.Items(0)
            End If
        Next


        dgvImport.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' The header label is set only when row 1 exists, since an empty table adds no data rows.
        If dtImportTable.Rows.Count > 0 Then dgvImport.Rows(1).HeaderCell.Value = LocRM.GetString("Header")

        dgvImport.RowHeadersWidth = 80

        dgvImport.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' Column titles are empty, so a small fixed height is enough and resizing is disabled
        ' above.
        dgvImport.ColumnHeadersHeight = 12


    End Sub


End Class
