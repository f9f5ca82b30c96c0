' Builds the chemistry import preview grid from an imported DataTable. Row 0 holds one combo box
' per column for choosing the target parameter, and the rows below show the imported data
' read-only. Each combo box is bound to its own lookup table: fixed entries with PIDs 10000 to
' 10011 (10004 is skipped), then every row of dtParamTable labelled with the unit for the selected
' material. For each column, the chosen PID is written into row 0 of dgvChemData. It is found by
' matching that grid's row 1 text against the lookup names, first as written and then with the
' unit suffix stripped. When a value type is selected, an extra column carrying that value type is
' appended and shown in red.
Option Explicit On
Imports System.Drawing.Text
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports System.Math

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    Private Sub FillDgvImportChem(dgvImport As DataGridView,
                                  dtImportTable As DataTable)

        ' The flag is raised before the grid is emptied and rebuilt.
        bIniChemDGV = True
        dgvImport.DataSource = Nothing
        dgvImport.Rows.Clear()
        dgvImport.Columns.Clear()

        'Hinzufügen der Spalten im Datagridview aufgrund des Datatable
        If dgvValueTypes.SelectedRows.Count > 0 Then
            ' The extra column is added to the caller's DataTable itself, so every data row gets
            ' the selected value type as its default and later loops include it as the last
            ' column.
            Dim c As New DataColumn
            c.ColumnName = LocRM.GetString("Column") & dtImportTable.Columns.Count
            c.DataType = System.Type.GetType("System.String")
            c.DefaultValue = dgvValueTypes.SelectedRows(0).Cells(0).Value
            dtImportTable.Columns.Add(c)
            Try
                ' Labels the new column's first row as the automatic value type; the empty Catch
                ' covers a table with no rows, where Rows(0) throws.
                dtImportTable.Rows(0)(dtImportTable.Columns.Count - 1) = LocRM.GetString("ValueType") & " auto"
            Catch ex As Exception

            End Try
        End If

        dgvImport.EditMode = DataGridViewEditMode.EditOnEnter
        For k = 0 To dtImportTable.Columns.Count - 1
            Dim c As New DataGridViewTextBoxColumn
            ' Grid columns are named Col1 to ColN, matching the DataTable column order one to one.
            c.Name = "Col" & k + 1
            c.HeaderText = ""
            c.ValueType = System.Type.GetType("System.String")
            dgvImport.Columns.Add(c)
            ' Sorting is disabled so that row 0, with the parameter selectors, stays above the
            ' data rows.
            dgvImport.Columns(k).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        'Hinzufügen der ComboBoxCell in jeder Spalte der Tabelle
        dgvImport.Rows.Add(1)
        For k = 0 To dtImportTable.Columns.Count - 1
            Dim cell As New DataGridViewComboBoxCell
            ' Replaces each text cell of the new row 0 with a combo cell, which is filled and
            ' bound in the next loop.
            dgvImport.Rows(0).Cells(k) = cell
        Next

        For k = 0 To dtImportTable.Columns.Count - 1
            Dim PID As DataColumn
            PID = New DataColumn
            Dim tbl As DataTable
            tbl = New DataTable
            Dim dr As DataRow
            Dim Par As String
            Dim unit As String

            ' A separate lookup table is built for each column, so every combo cell has its own
            ' data source.
            tbl.TableName = "Parameters"
            PID.ColumnName = "PID"
            PID.DataType = System.Type.GetType("System.Double")
            tbl.Columns.Add(PID)

            PID = New DataColumn
            PID.ColumnName = "Param_name"
            PID.DataType = System.Type.GetType("System.String")
            tbl.Columns.Add(PID)

            'Neue Zeile erzeugen   
            dr = tbl.NewRow()
            'Neue Zeile mit Werten ausfüllen:
            dr("PID") = 10000
            ' The fixed entries come first, so item 0 always has PID 10000 and serves as the
            ' fallback choice below.
            dr("Param_name") = LocRM.GetString("sLbl13_fASCIIDataImportOption")
            tbl.Rows.Add(dr)
            dr = tbl.NewRow()
            dr("PID") = 10001
            dr("Param_name") = LocRM.GetString("myName")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10002
            dr("Param_name") = LocRM.GetString("myDateTime")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10003
            dr("Param_name") = LocRM.GetString("Depth_piezo")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10005
            dr("Param_name") = LocRM.GetString("Staff")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10006
            dr("Param_name") = LocRM.GetString("Method")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10007
            dr("Param_name") = LocRM.GetString("Lab")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10008
            dr("Param_name") = LocRM.GetString("LabNum")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10009
            dr("Param_name") = LocRM.GetString("Description")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10010
            dr("Param_name") = LocRM.GetString("ValueType")
            tbl.Rows.Add(dr)

            dr = tbl.NewRow()
            dr("PID") = 10011
            dr("Param_name") = LocRM.GetString("Geology")
            tbl.Rows.Add(dr)

            Dim cb As New DataGridViewComboBoxCell
            cb = dgvImport.Rows(0).Cells(k)
            For j = 0 To dtParamTable.Rows.Count - 1
                Par = dtParamTable.Rows(j)("Param_name")
                unit = ""

                dr = tbl.NewRow()
                dr("PID") = dtParamTable.Rows(j)("PID")
                ' The unit comes from the column that matches the material chosen in cbMaterial.
                ' If no material matches, or the unit is DBNull, the bare parameter name is shown,
                ' e.g. "Nitrate (mg/l)" versus "Nitrate".
                Select Case cbMaterial.SelectedItem
                    Case LocRM.GetString("Air")
                        If Not IsDBNull(dtParamTable.Rows(j)("Unit_air")) Then
                            unit = " (" & dtParamTable.Rows(j)("Unit_air") & ")"
                        End If
                    Case LocRM.GetString("Water")
                        If Not IsDBNull(dtParamTable.Rows(j)("Unit_water")) Then
                            unit = " (" & dtParamTable.Rows(j)("Unit_water") & ")"
                        End If
                    Case LocRM.GetString("Soil")
                        If Not IsDBNull(dtParamTable.Rows(j)("Unit_soil")) Then
                            unit = " (" & dtParamTable.Rows(j)("Unit_soil") & ")"
                        End If
                End Select
                dr("Param_name") = Par & unit
                tbl.Rows.Add(dr)

            Next


            tbl.EndLoadData()

            ' Columns(0) and Columns(1) give the names "PID" and "Param_name", so the cell's value
            ' is the PID and its text is the name.
            cb.ValueMember = tbl.Columns(0).ToString
            cb.DisplayMember = tbl.Columns(1).ToString
            cb.DataSource = tbl
            'Fehler wenn DisplayStyle nicht geändert wird
            cb.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
        Next


        'Überschriften der Datagridview eintragen, welche Überschrift gehört zu welcher Probenstelle. Bsp.: 001.01 Freiburg
        For i = 0 To dtImportTable.Rows.Count - 1
            dgvImport.Rows.Add(1)

            For j = 0 To dtImportTable.Columns.Count - 1
                ' Data starts at grid row i + 1 because row 0 is the selector row.
                dgvImport.Rows(i + 1).Cells(j).Value = dtImportTable.Rows(i)(j)
            Next
            'Die Zeile mit dem Probenstellennamen nicht editierbar machen
            dgvImport.Rows(i + 1).ReadOnly = True

        Next

        'Standardwerte für den Export im DataGridView anzeigen
        For j = 0 To dgvImport.Columns.Count - 1
            Dim cb As New DataGridViewComboBoxCell
            cb = dgvImport.Rows(0).Cells(j)

            Dim NameDef As String = LocRM.GetString("sLbl13_fASCIIDataImportOption")
            ' PIDDef starts as item 0's PID (10000), so a column with no matching name falls back
            ' to the first fixed entry.
            Dim PIDDef As Object = DirectCast(cb.Items(0), DataRowView)(0)
            dgvChemData.Rows(0).Cells(j).Value = DirectCast(cb.Items(1), DataRowView)(0).ToString
            ' With no imported rows there is no row 1 to compare against, so the column gets the
            ' fallback PID and matching is skipped.
            If dtImportTable.Rows.Count = 0 Then dgvChemData.Rows(0).Cells(j).Value = PIDDef : Continue For

            For k = 0 To cb.Items.Count - 1
                ' The first test compares the header text with the full display name, unit
                ' included, ignoring case.
                If dgvChemData.Rows(1).Cells(j).Value.ToString.ToLower = DirectCast(cb.Items(k), DataRowView)(1).ToString.ToLower Then

                    NameDef = DirectCast(cb.Items(k), DataRowView)(1).ToString
                    PIDDef = DirectCast(cb.Items(k), DataRowView)(0)
                    Exit For
                Else
                    ' Otherwise the unit suffix is removed from the display name by splitting on
                    ' spaces, and the remaining name is compared case-sensitively.
                    Dim s() As String = DirectCast(cb.Items(k), DataRowView)(1).ToString.Split(" ")

                    Dim sName As String = ""

                    If s.Length = 1 Then
                        sName = s(0)

                    ElseIf s.Length = 2 AndAlso (s(1).Contains("(") And s(1).Contains(")")) Then
                        sName = s(0)
                    ElseIf s.Length > 2 AndAlso (s(s.Length - 1).Contains("(") And s(s.Length - 1).Contains(")")) Then
                        For l = 0 To s.Length - 2
                            sName = sName & s(l) & " "
                        Next l
                        sName = Strings.Left(sName, Len(sName) - 1)
                    Else
                        'Begin mit dem letzten Eintrag, sobald ")" gefunden wurde, wurde die Einheit durchlaufen
                        Dim toID As Integer = 1
                        Dim iIDCount As Integer = 1
                        Dim bBraclOpen As Boolean = False
                        Dim bBraclClosed As Boolean = False
                        For l = s.Length - 1 To 0 Step -1
                            iIDCount = iIDCount + 1
                            If s(l).Contains(")") Then
                                toID = iIDCount
                                bBraclClosed = True
                            End If
                            If s(l).Contains("(") Then
                                toID = iIDCount
                                bBraclOpen = True
                            End If

                            If bBraclOpen And bBraclClosed Then
                                Exit For
                            End If
                        Next l
                        For l = 0 To s.Length - toID
                            sName = sName & s(l) & " "
                        Next l
                        sName = Strings.Left(sName, Len(sName) - 1)
                    End If

                    If dgvChemData.Rows(1).Cells(j).Value.ToString = sName Then
                        NameDef = DirectCast(cb.Items(k), DataRowView)(1).ToString
                        PIDDef = DirectCast(cb.Items(k), DataRowView)(0)
                        Exit For

                    End If
                End If
            Next

            ' The value set here is the PID from ValueMember, not the display name.
            dgvChemData.Rows(0).Cells(j).Value = PIDDef


        Next

        'Falls Wertetypen ausgewählt wurden, die Spalte rot darstellen
        If dgvValueTypes.SelectedRows.Count > 0 Then
            ' Row 0 is skipped and only the appended value type column, always the last one, is
            ' recoloured.
            For i = 1 To dgvImport.Rows.Count - 1
                dgvImport.Rows(i).Cells(dgvImport.Columns.Count - 1).Style.ForeColor = Color.Red
            Next
        Else
            For i = 1 To dgvImport.Rows.Count - 1
                dgvImport.Rows(i).Cells(dgvImport.Columns.Count - 1).Style.ForeColor = Color.Black
            Next
        End If
        dgvImport.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' Row 1 is labelled only when it exists, that is, when the import table has rows.
        If dtImportTable.Rows.Count > 0 Then dgvImport.Rows(1).HeaderCell.Value = LocRM.GetString("Header")
        dgvImport.RowHeadersWidth = 80
        dgvImport.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Column header text is empty, so the header strip is kept small and fixed in height.
        dgvImport.ColumnHeadersHeight = 12

    End Sub

End Class
