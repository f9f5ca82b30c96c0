' Validates the chemistry sample grid dgvChemData before an import and returns True only when
' every check passes, marking each offending cell in salmon with a localized tooltip. Row 0 holds
' combo-box headers that give each column either a numeric code (parameter PIDs below 10000, codes
' from 10000 up for the other fields) or a localized label. Row 1 receives column-level warnings,
' and data starts at row 2. The stages run in a fixed order and each one stops the function when
' it fails: form selections, header assignments and absolute/relative parameter pairing, mandatory
' and empty cells, value types and ranges, duplicates, then MySQL lookups for object existence,
' relative-value prerequisites and depth. The pairing stage refills the form-level tables
' dtAbsoluteImport and dtRelativeImport, and the last stage only highlights values already stored
' in the database without failing the check.
Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Italic variant of the grid font, used for cells whose value already exists in the database.
    ''' It is created lazily on the first such cell and then reused by every later call on this form
    ''' instance, so the grid font in effect at that first moment fixes its face and size.
    ''' </summary>
    Private fntExistingValue As Drawing.Font

    ''' <summary>
    ''' Returns True only by reaching the final Return. Every earlier Exit Function leaves the
    ''' implicit return value at its default False, even when result itself is still True. So a
    ''' declined dialog, a missing selection or an unknown object all read as a failed check. Most
    ''' stages end with "If result = False Then Exit Function", so later stages can rely on earlier
    ''' rules, for example that date cells parse.
    ''' </summary>
    Private Function CheckInputChem() As Boolean
        ' Collects failures within a stage, so all offending cells of that stage are marked before
        ' the stage stops the function and the user sees every problem at once.
        Dim result As Boolean = True
        Dim sSQL As String
        Dim dra As MySqlDataAdapter
        Dim dsa As DataTable
        Dim arDataTable() As DataRow
        Dim myoldname As String

        ' The status strip is repainted immediately because the checks below run synchronously on
        ' the UI thread, and the new text would otherwise not show until the method returns.
        myStatusLabel.Text = LocRM.GetString("sMsg22_fASCIIDataImportOption")
        StatusStrip1.Refresh()

        Cursor.Current = Cursors.WaitCursor

        ' Area, monitoring type and material must all be chosen; area and type later filter every
        ' database query. A missing choice shows a message and returns False.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Function
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Function
        End If

        If IsNothing(cbMaterial.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg105_fHGEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Function
        End If

        ' Only the space character is trimmed, so a cell holding tabs or other whitespace is not
        ' treated as empty.
        Dim char2Trim() As Char = {" "}

        'označí všechny prázdné buňky v DGV
        For i As Integer = 2 To dgvChemData.Rows.Count - 1
            For j As Integer = 0 To dgvChemData.Columns.Count - 1
                ' Rows 0 and 1 are header rows and are skipped. Each blank-looking data cell
                ' becomes DBNull, so the later empty tests (IsDBNull OrElse = "") see one
                ' consistent form.
                If Not IsDBNull(dgvChemData.Rows(i).Cells(j).Value) Then
                    If dgvChemData.Rows(i).Cells(j).Value.ToString.Trim(char2Trim) = "" Then
                        dgvChemData.Rows(i).Cells(j).Value = DBNull.Value
                    End If
                End If
            Next
        Next

        'Kontroluje XLS
        Dim arParam As List(Of String)
        ' Collects the assignment of each column except those set to 10000 or to the sLbl13 label,
        ' which the later stages also leave out of parameter handling.
        arParam = New List(Of String)

        'Vyplní mi seznam
        For i As Integer = 0 To dgvChemData.Columns.Count - 1
            Dim cbChem As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            ' The header combo cell of this column in row 0. The instance created on the line
            ' above is replaced, so only the header cell is used. Its Value is either a numeric
            ' code or a label string, and the branch below picks the comparison.
            cbChem = dgvChemData.Rows(0).Cells(i)

            If IsNumeric(cbChem.Value) Then

                ' The numeric code 10000 is left out of the duplicate test, as is the sLbl13 label
                ' in the Else branch.
                If cbChem.Value <> 10000 Then
                    arParam.Add(cbChem.Value)
                End If
            Else
                If cbChem.Value <> LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                    arParam.Add(cbChem.Value)
                End If
            End If
        Next

        ' Distinct collapses repeated assignments, so any column assigned twice makes the counts
        ' differ. For example, headers 15, 15 and 10001 give Count 3 against Distinct 2, and the
        ' check stops with a message.
        If arParam.Count > arParam.Distinct.Count Then
            MsgBox(LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Function
        End If

        ' iColDsp counts descriptive columns and iRowDsp counts parameter columns; both must reach
        ' a minimum for the layout to be accepted.
        Dim iRowDsp, iColDsp As Integer
        iRowDsp = 0
        iColDsp = 0

        For ic As Integer = 0 To dgvChemData.Columns.Count - 1
            Dim cbChem As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            cbChem = dgvChemData.Rows(0).Cells(ic)

            If IsNumeric(cbChem.Value) Then
                If cbChem.Value <> 10000 Then
                    Select Case cbChem.Value

                        ' These seven numeric codes count as descriptive. The codes 10003, 10004,
                        ' 10009 and 10011 match neither case and are counted nowhere.
                        Case 10001, 10002, 10005, 10006, 10007, 10008, 10010
                            iColDsp = iColDsp + 1

                        ' Any code from 1 to 9999 is a parameter PID.
                        Case 1 To 9999
                            iRowDsp = iRowDsp + 1

                    End Select
                End If
            Else
                If cbChem.Value <> LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                    Select Case cbChem.Value

                        ' The seven labels listed here count as descriptive. Any other label that
                        ' is not the sLbl13 label counts as a parameter column, including labels
                        ' such as Depth_piezo or Description.
                        Case LocRM.GetString("myName"), LocRM.GetString("myDateTime"), LocRM.GetString("Staff"), LocRM.GetString("Method"), LocRM.GetString("Lab"), LocRM.GetString("LabNum"), LocRM.GetString("ValueType")
                            iColDsp = iColDsp + 1

                        Case Else
                            iRowDsp = iRowDsp + 1
                    End Select
                End If
            End If
        Next

        ' Duplicates were rejected above and each list holds seven entries, so passing needs seven
        ' distinct descriptive assignments plus at least one parameter column. For example, six
        ' descriptive columns with ten parameters still fail.
        If iColDsp < 7 Or iRowDsp < 1 Then
            MsgBox(LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Function
        End If

        'Určí tabulkz přiřazení parametrů
        dtAbsoluteImport = New DataTable
        ' dtAbsoluteImport receives parameter pairs whose absolute and relative columns are both
        ' loaded. Both tables are rebuilt on every call, so no pairs from a previous run remain.
        Dim dcA As New DataColumn
        With dcA
            .ColumnName = "Relative"
            .DataType = Type.GetType("System.String")

        End With
        dtAbsoluteImport.Columns.Add(dcA)

        dcA = New DataColumn
        With dcA
            .ColumnName = "Absolute"
            .DataType = Type.GetType("System.String")
        End With
        dtAbsoluteImport.Columns.Add(dcA)

        dtRelativeImport = New DataTable
        ' Clone copies only the schema, so dtRelativeImport starts empty with the same Relative
        ' and Absolute string columns; it receives pairs where only the relative column is loaded.
        dtRelativeImport = dtAbsoluteImport.Clone

        ' Set when any relative-only pair is found. It later triggers the ObjectsRL lookup, which
        ' requires each object to have a record dated on or before its sample.
        Dim bAdditionalVar As Boolean
        bAdditionalVar = False

        ' Each row of dtAbsRelParam names one absolute and one relative parameter. All grid
        ' headers are resolved to parameter names to see which of the two are loaded.
        For i As Integer = 0 To dtAbsRelParam.Rows.Count - 1
            ' -1 means not found. If several columns resolve to the same name, the last column
            ' scanned wins.
            Dim myAbs As Integer = -1
            Dim myRel As Integer = -1

            'zkoumá jestli nejsou duplicitní a má načtené hodnoty
            For iCol As Integer = 0 To dgvChemData.Columns.Count - 1

                Dim cbChem2 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
                cbChem2 = dgvChemData.Rows(0).Cells(iCol)

                Dim sAbs, sRel As String
                sAbs = dtAbsRelParam.Rows(i).Item("Absolute").ToString
                sRel = dtAbsRelParam.Rows(i).Item("Relative").ToString

                Dim arDataTab() As DataRow

                If IsNumeric(cbChem2.Value) Then
                    ' Numeric headers are looked up by PID and label headers by ParamUnitChem in
                    ' dtParamTable. A header with no matching row, such as a descriptive code,
                    ' leaves arDataTab empty and is ignored.
                    arDataTab = dtParamTable.Select("PID = " & cbChem2.Value)
                Else
                    arDataTab = dtParamTable.Select("ParamUnitChem = '" & cbChem2.Value & "'")
                End If

                'potka zřejmě plný číselník
                If arDataTab.Count > 0 Then

                    ' Only the first matching parameter row is compared. Absolute is tested before
                    ' Relative, so a name equal to both sets only myAbs.
                    If arDataTab(0).Item("Param_name") = sAbs Then
                        myAbs = iCol

                    ElseIf arDataTab(0).Item("Param_name") = sRel Then
                        myRel = iCol

                    End If
                End If
            Next

            'Jsou zároveň
            If myAbs >= 0 And myRel >= 0 Then

                ' Both columns of the pair are loaded, so the user is asked to confirm importing
                ' both.
                Dim msg As MsgBoxResult
                msg = MsgBox(LocRM.GetString("sLbl18_fASCIIDataImportOption") & vbCrLf & LocRM.GetString("Parameter") & ": " & dtAbsRelParam.Rows(i).Item("Absolute"), vbYesNo, LocRM.GetString("sLbl1_fASCIIDataImportOption"))

                ' Answering No clears the absolute column's assignment and returns False, so the
                ' user can review the grid and run the check again; nothing from this pair is
                ' recorded.
                If msg = MsgBoxResult.No Then
                    'Vybraný parametr se nebude byrát!!!
                    Dim cbChem2 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
                    cbChem2 = dgvChemData.Rows(0).Cells(myAbs)

                    bIniChemDGV = True

                    If IsNumeric(cbChem2.Value) Then
                        ' A numeric header is reset to the second field of the first item in the
                        ' combo's list. A label header is set to the sLbl13 label, which the later
                        ' stages treat as an excluded column.
                        dgvChemData(myAbs, 0).Value = DirectCast(cbChem2.Items(0), Data.DataRowView)(1).ToString
                    Else
                        cbChem2.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption")
                    End If

                    Exit Function
                End If

                Dim dr2 As DataRow
                ' Answering Yes keeps both columns, and the pair goes into dtAbsoluteImport.
                dr2 = dtAbsoluteImport.NewRow
                dr2.Item("Absolute") = dtAbsRelParam.Rows(i).Item("Absolute")
                dr2.Item("Relative") = dtAbsRelParam.Rows(i).Item("Relative")
                dtAbsoluteImport.Rows.Add(dr2)

            Else
                'pokud je jenom absol bez rel
                If myAbs >= 0 And myRel < 0 Then

                    ' An absolute value without its relative partner is rejected outright, and the
                    ' check returns False.
                    MsgBox(LocRM.GetString("Parameter") & ": " & dtAbsRelParam.Rows(i).Item("Absolute") & " " & LocRM.GetString("sLbl19_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fASCIIDataImportOption"))
                    Exit Function

                ElseIf myAbs < 0 And myRel >= 0 Then

                    Dim dr2 As DataRow
                    ' Relative-only pairs go into dtRelativeImport. A pair with neither column
                    ' loaded is skipped without any message.
                    dr2 = dtRelativeImport.NewRow
                    dr2.Item("Absolute") = dtAbsRelParam.Rows(i).Item("Absolute")
                    dr2.Item("Relative") = dtAbsRelParam.Rows(i).Item("Relative")
                    dtRelativeImport.Rows.Add(dr2)

                    bAdditionalVar = True
                End If
            End If
        Next

        'Aby to umělo rychle úpravy
        'Promaže mi stav předchozí kontroly
        'Kontrola vypsání všech sloupců od 2 řádku
        For iX As Integer = 2 To dgvChemData.Rows.Count - 1
            For iy As Integer = 0 To dgvChemData.Columns.Count - 1
                Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
                cbChem3 = dgvChemData.Rows(0).Cells(iy)
                ' Each data cell is reset to white first, so markings from a previous run
                ' disappear once the user corrects a value and checks again.
                dgvChemData.Rows(iX).Cells(iy).Style.BackColor = Color.White

                If IsNumeric(cbChem3.Value) Then
                    ' Mandatory numeric-coded columns: an empty cell fails here. This list
                    ' includes 10004, which was not counted among the descriptive codes earlier.
                    If cbChem3.Value = 10001 Or cbChem3.Value = 10002 Or cbChem3.Value = 10004 Or cbChem3.Value = 10005 Or cbChem3.Value = 10006 Or cbChem3.Value = 10007 Or cbChem3.Value = 10008 Or cbChem3.Value = 10010 Then
                        If IsDBNull(dgvChemData.Rows(iX).Cells(iy).Value) OrElse dgvChemData.Rows(iX).Cells(iy).Value = "" Then
                            dgvChemData.Rows(iX).Cells(iy).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(iX).Cells(iy).ToolTipText = LocRM.GetString("sMsg8_fAdd_Object")
                            result = False
                        End If
                    End If

                Else
                    ' Mandatory label columns. myType is included here although it was not counted
                    ' among the descriptive labels earlier.
                    If cbChem3.Value = LocRM.GetString("myName") Or cbChem3.Value = LocRM.GetString("myDateTime") Or cbChem3.Value = LocRM.GetString("myType") Or cbChem3.Value = LocRM.GetString("Staff") Or cbChem3.Value = LocRM.GetString("Method") Or cbChem3.Value = LocRM.GetString("Lab") Or cbChem3.Value = LocRM.GetString("LabNum") Or cbChem3.Value = LocRM.GetString("ValueType") Then
                        If IsDBNull(dgvChemData.Rows(iX).Cells(iy).Value) OrElse dgvChemData.Rows(iX).Cells(iy).Value = "" Then
                            dgvChemData.Rows(iX).Cells(iy).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(iX).Cells(iy).ToolTipText = LocRM.GetString("sMsg8_fAdd_Object")
                            result = False
                        End If
                    End If
                End If
            Next
        Next
        ' All empty mandatory cells are marked before the function leaves.
        If result = False Then Exit Function

        For i As Integer = 2 To dgvChemData.Rows.Count - 1
            ' coun counts this row's parameter columns, and nul counts how many of them are empty.
            Dim coun, nul As Integer
            coun = 0
            nul = 0
            ' Cell 0 carries the row-level warning, so its colour is reset before recounting.
            dgvChemData.Rows(i).Cells(0).Style.BackColor = Color.White

            For j As Integer = 0 To dgvChemData.Columns.Count - 1

                Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
                cbChem3 = dgvChemData.Rows(0).Cells(j)

                If IsNumeric(cbChem3.Value) Then
                    ' Numeric headers below 10000 are parameter PIDs; codes from 10000 up never
                    ' count toward coun.
                    If cbChem3.Value < 10000 Then
                        coun = coun + 1
                        If IsDBNull(dgvChemData.Rows(i).Cells(j).Value) OrElse dgvChemData.Rows(i).Cells(j).Value = "" Then
                            nul = nul + 1
                        End If
                    End If

                Else
                    ' The empty Then branch skips the twelve descriptive and excluded labels, so
                    ' every other label counts as a parameter column.
                    If cbChem3.Value = LocRM.GetString("myName") Or cbChem3.Value = LocRM.GetString("myDateTime") Or cbChem3.Value = LocRM.GetString("Depth_piezo") Or cbChem3.Value = LocRM.GetString("myType") Or cbChem3.Value = LocRM.GetString("Staff") Or cbChem3.Value = LocRM.GetString("Method") Or cbChem3.Value = LocRM.GetString("Lab") Or cbChem3.Value = LocRM.GetString("LabNum") Or cbChem3.Value = LocRM.GetString("Description") Or cbChem3.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or cbChem3.Value = LocRM.GetString("ValueType") Or cbChem3.Value = LocRM.GetString("Geology") Then
                    Else
                        coun = coun + 1
                        If IsDBNull(dgvChemData.Rows(i).Cells(j).Value) OrElse dgvChemData.Rows(i).Cells(j).Value = "" Then
                            nul = nul + 1
                        End If
                    End If

                End If
            Next

            'Všechny proměnlé buňky jsou nevyplněné
            If coun > 0 AndAlso coun = nul Then
                ' A row with at least one parameter column, all of them empty, carries no
                ' measurement. With coun 4 and nul 4 the row is flagged; with nul 3 it passes. A
                ' layout without parameter columns never triggers this.
                dgvChemData.Rows(i).Cells(0).Style.BackColor = Color.Salmon
                dgvChemData.Rows(i).Cells(0).ToolTipText = LocRM.GetString("sMsg43_fHGEdit")
                result = False
            End If
        Next

        If result = False Then Exit Function

        'Kontrola ve sloupcích konzistence řádků tzn. toho že nemohou být moc sloupců ve zdroji ale chybějící parametry ve filtru skupiny...
        For i As Integer = 0 To dgvChemData.Columns.Count - 1
            ' Column-level counterpart of the row check: a parameter column with no value in any
            ' data row is flagged on row 1, directly under the headers.
            Dim coun, nul As Integer
            coun = 0
            nul = 0
            Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            cbChem3 = dgvChemData.Rows(0).Cells(i)
            dgvChemData.Rows(1).Cells(i).Style.BackColor = Color.White

            If IsNumeric(cbChem3.Value) Then
                If cbChem3.Value < 10000 Then
                    ' With no data rows (Rows.Count of 2) this loop does not run. coun and nul
                    ' both stay 0, so every parameter column is flagged.
                    For j As Integer = 2 To dgvChemData.Rows.Count - 1

                        coun = coun + 1
                        If IsDBNull(dgvChemData.Rows(j).Cells(i).Value) OrElse dgvChemData.Rows(j).Cells(i).Value = "" Then
                            nul = nul + 1
                        End If
                    Next

                    ' For example, three data rows that are all empty give coun 3 equal to nul 3,
                    ' and the column's row-1 cell turns salmon.
                    If coun = nul Then
                        dgvChemData.Rows(1).Cells(i).Style.BackColor = Color.Salmon
                        dgvChemData.Rows(1).Cells(i).ToolTipText = LocRM.GetString("sMsg44_fHGEdit")
                        result = False
                    End If
                End If

            Else
                If cbChem3.Value = LocRM.GetString("myName") Or cbChem3.Value = LocRM.GetString("myDateTime") Or cbChem3.Value = LocRM.GetString("Depth_piezo") Or cbChem3.Value = LocRM.GetString("myType") Or cbChem3.Value = LocRM.GetString("Staff") Or cbChem3.Value = LocRM.GetString("Method") Or cbChem3.Value = LocRM.GetString("Lab") Or cbChem3.Value = LocRM.GetString("LabNum") Or cbChem3.Value = LocRM.GetString("Description") Or cbChem3.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or cbChem3.Value = LocRM.GetString("ValueType") Or cbChem3.Value = LocRM.GetString("Geology") Then
                Else
                    For j As Integer = 2 To dgvChemData.Rows.Count - 1
                        coun = coun + 1
                        If IsDBNull(dgvChemData.Rows(j).Cells(i).Value) OrElse dgvChemData.Rows(j).Cells(i).Value = "" Then
                            nul = nul + 1
                        End If
                    Next

                    If coun = nul Then
                        dgvChemData.Rows(1).Cells(i).Style.BackColor = Color.Salmon
                        dgvChemData.Rows(1).Cells(i).ToolTipText = LocRM.GetString("sMsg44_fHGEdit")
                        result = False
                    End If
                End If
            End If
        Next

        If result = False Then Exit Function

        'Kontrola datových typů.
        myStatusLabel.Text = LocRM.GetString("sMsg24_fAdd_Object")
        StatusStrip1.Refresh()

        ' Type and range checks run column by column; the header is read once per column and its
        ' rule applied to every data row.
        For ic As Integer = 0 To dgvChemData.Columns.Count - 1
            Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            cbChem3 = dgvChemData.Rows(0).Cells(ic)

            For i As Integer = 2 To dgvChemData.Rows.Count - 1
                If IsNumeric(cbChem3.Value) Then

                    ' These numeric codes are not validated for type or range.
                    If cbChem3.Value = 10001 Or cbChem3.Value = 10004 Or cbChem3.Value = 10005 Or cbChem3.Value = 10006 Or cbChem3.Value = 10007 Or cbChem3.Value = 10008 Or cbChem3.Value = 10000 Or cbChem3.Value = 10009 Or cbChem3.Value = 10011 Then
                        'nic se nekontroluje
                    ElseIf cbChem3.Value = 10003 Then
                        'Barva textu
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White
                        'Musí to být číslo
                        If IsDBNull(dgvChemData.Rows(i).Cells(ic).Value) OrElse dgvChemData.Rows(i).Cells(ic).Value = "" Then
                            'NIC
                        Else
                            ' The 10003 column, when filled, must hold a non-negative number. The
                            ' same rule is applied further down to the Depth_piezo label.
                            If Not IsNumeric(dgvChemData.Rows(i).Cells(ic).Value) Then
                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                result = False
                            ElseIf dgvChemData.Rows(i).Cells(ic).Value < 0 Then
                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                result = False
                            End If
                        End If

                    ElseIf cbChem3.Value = 10002 Then
                        'Barva textu
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White
                        ' The 10002 column must hold something IsDate accepts under the current
                        ' culture. Empty cells were already rejected as mandatory, so this catches
                        ' text that does not parse. The DateTime.Parse calls further down rely on
                        ' this check.
                        If Not IsDate(dgvChemData.Rows(i).Cells(ic).Value) Then
                            dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg8_fBHinfo")
                            result = False
                        End If
                        'Pokud je to typ hodnoty zdroji
                    ElseIf cbChem3.Value = 10010 Then
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White

                        ' The 10010 column must be numeric and match an existing ValueType in
                        ' dtValueType. The value is spliced into the filter as a number, so 3
                        ' becomes "ValueType = 3".
                        If Not IsNumeric(dgvChemData.Rows(i).Cells(ic).Value) Then
                            dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                            result = False
                        Else
                            arDataTable = dtValueType.Select("ValueType = " & dgvChemData.Rows(i).Cells(ic).Value)
                            If arDataTable.Count = 0 Then
                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg48_fHGEdit")
                                result = False
                            End If
                        End If

                    Else
                        ' The remaining numeric headers are parameter PIDs. Empty cells are
                        ' allowed here because the row and column checks already demand values
                        ' elsewhere.
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White

                        If IsDBNull(dgvChemData.Rows(i).Cells(ic).Value) OrElse dgvChemData.Rows(i).Cells(ic).Value = "" Then
                            'NIC
                        Else

                            If Not IsNumeric(dgvChemData.Rows(i).Cells(ic).Value) Then

                                Dim sVal As String
                                sVal = dgvChemData.Rows(i).Cells(ic).Value

                                ' Non-numeric text is accepted only as a limit: a leading < or >
                                ' followed by a number. Mid from position 2 takes the rest of the
                                ' string, so "<0.05" is checked as 0.05, while "n.d." fails.
                                If sVal(0) = "<"c Or sVal(0) = ">"c Then
                                    If Not IsNumeric(Mid(sVal, 2, Len(sVal) - 1)) Then
                                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                        dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                        result = False
                                    Else
                                        'Kontrola indexu
                                        Dim d2 As Double = Mid(sVal, 2, Len(sVal) - 1)

                                        ' The parameter's row in dtParamTable supplies two rules:
                                        ' Negative equal to 0 forbids values below zero, and a
                                        ' Uni_name of pH limits the value to 0 through 14.
                                        arDataTable = dtParamTable.Select("PID = " & cbChem3.Value)

                                        Dim iMinimum As Byte
                                        iMinimum = arDataTable(0).Item("Negative")

                                        If iMinimum = 0 Then
                                            'ne-negativní
                                            If d2 < 0 Then
                                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                                result = False
                                            End If
                                        End If

                                        ' For example, "<15" in a pH column yields 15, which is
                                        ' above 14, so the cell is flagged; "<7" passes.
                                        If arDataTable(0).Item("Uni_name") = "pH" Then
                                            If d2 < 0 Or d2 > 14 Then
                                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg10_fASCIIDataImportOption") & "."
                                                result = False
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Any other non-numeric text is rejected.
                                    dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                    dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                    result = False

                                End If
                            Else
                                'Je číselné
                                arDataTable = dtParamTable.Select("PID = " & cbChem3.Value)

                                Dim iMinimum As Byte
                                ' Plain numbers get the same sign and pH checks, with the cell
                                ' value compared directly.
                                iMinimum = arDataTable(0).Item("Negative")

                                If iMinimum = 0 Then
                                    'ne-negativní
                                    If dgvChemData.Rows(i).Cells(ic).Value < 0 Then
                                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                        dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                        result = False
                                    End If
                                End If

                                If arDataTable(0).Item("Uni_name") = "pH" Then
                                    If dgvChemData.Rows(i).Cells(ic).Value < 0 Or dgvChemData.Rows(i).Cells(ic).Value > 14 Then
                                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                        dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg10_fASCIIDataImportOption") & "."
                                        result = False
                                    End If

                                End If
                            End If
                        End If
                    End If

                Else
                    ' Label columns follow the same scheme. These labels are not validated;
                    ' Depth_piezo, myDateTime and ValueType get the same rules as 10003, 10002 and
                    ' 10010; every other label is a parameter.
                    If cbChem3.Value = LocRM.GetString("myName") Or cbChem3.Value = LocRM.GetString("myType") Or cbChem3.Value = LocRM.GetString("Staff") Or cbChem3.Value = LocRM.GetString("Method") Or cbChem3.Value = LocRM.GetString("Lab") Or cbChem3.Value = LocRM.GetString("LabNum") Or cbChem3.Value = LocRM.GetString("Description") Or cbChem3.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or cbChem3.Value = LocRM.GetString("Geology") Then
                        'nic se nekontroluje
                    ElseIf cbChem3.Value = LocRM.GetString("Depth_piezo") Then
                        'Barva textu
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White
                        'Musí to být číslo
                        If IsDBNull(dgvChemData.Rows(i).Cells(ic).Value) OrElse dgvChemData.Rows(i).Cells(ic).Value = "" Then
                            'NIC
                        Else
                            If Not IsNumeric(dgvChemData.Rows(i).Cells(ic).Value) Then
                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                result = False
                            ElseIf dgvChemData.Rows(i).Cells(ic).Value < 0 Then
                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                result = False
                            End If
                        End If
                        'Datum
                    ElseIf cbChem3.Value = LocRM.GetString("myDateTime") Then
                        'Barva textu
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White
                        If Not IsDate(dgvChemData.Rows(i).Cells(ic).Value) Then
                            dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg8_fBHinfo")
                            result = False
                        End If
                    ElseIf cbChem3.Value = LocRM.GetString("ValueType") Then
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White

                        If Not IsNumeric(dgvChemData.Rows(i).Cells(ic).Value) Then
                            dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                            result = False
                        Else
                            arDataTable = dtValueType.Select("ValueType = " & dgvChemData.Rows(i).Cells(ic).Value)
                            If arDataTable.Count = 0 Then
                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg48_fHGEdit")
                                result = False
                            End If
                        End If

                    Else
                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.White

                        If IsDBNull(dgvChemData.Rows(i).Cells(ic).Value) OrElse dgvChemData.Rows(i).Cells(ic).Value = "" Then
                            'NIC
                        Else
                            If Not IsNumeric(dgvChemData.Rows(i).Cells(ic).Value) Then
                                Dim sVal As String
                                sVal = dgvChemData.Rows(i).Cells(ic).Value

                                If sVal(0) = "<"c Or sVal(0) = ">"c Then
                                    If Not IsNumeric(Mid(sVal, 2, Len(sVal) - 1)) Then
                                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                        dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                        result = False
                                    Else
                                        'Kontrola inedxu
                                        Dim d2 As Double = Mid(sVal, 2, Len(sVal) - 1)

                                        ' Parameter labels are resolved through ParamUnitChem
                                        ' instead of PID. Apart from that, the limit, sign and pH
                                        ' rules match the numeric branch above.
                                        arDataTable = dtParamTable.Select("ParamUnitChem = '" & cbChem3.Value & "'")
                                        Dim iMinimum As Byte
                                        iMinimum = arDataTable(0).Item("Negative")

                                        If iMinimum = 0 Then
                                            'ne-negativní
                                            If d2 < 0 Then
                                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                                result = False
                                            End If
                                        End If

                                        If arDataTable(0).Item("Uni_name") = "pH" Then
                                            If d2 < 0 Or d2 > 14 Then
                                                dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                                dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg10_fASCIIDataImportOption") & "."
                                                result = False
                                            End If
                                        End If
                                    End If
                                Else
                                    dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                    dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                    result = False
                                End If
                            Else
                                'je číslo
                                arDataTable = dtParamTable.Select("ParamUnitChem = '" & cbChem3.Value & "'")

                                Dim iMinimum As Byte
                                iMinimum = arDataTable(0).Item("Negative")

                                If iMinimum = 0 Then
                                    'ne-negativní
                                    If dgvChemData.Rows(i).Cells(ic).Value < 0 Then
                                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                        dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                        result = False
                                    End If
                                End If

                                If arDataTable(0).Item("Uni_name") = "pH" Then
                                    If dgvChemData.Rows(i).Cells(ic).Value < 0 Or dgvChemData.Rows(i).Cells(ic).Value > 14 Then
                                        dgvChemData.Rows(i).Cells(ic).Style.BackColor = Color.Salmon
                                        dgvChemData.Rows(i).Cells(ic).ToolTipText = LocRM.GetString("sMsg10_fASCIIDataImportOption") & "."
                                        result = False
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Next
        If result = False Then Exit Function

        myStatusLabel.Text = LocRM.GetString("sMsg7_fInklinoEdit")
        StatusStrip1.Refresh()

        ' iHloubka starts at -1 so later code can tell whether a depth column exists. iMyName and
        ' iDateTime start at 0 and stay 0 if no header matches.
        Dim iMyName, iDateTime, iHloubka As Integer
        iHloubka = -1

        ' Each of the three scans takes the first column with the numeric code or the matching
        ' label, so with two name columns only the leftmost is used.
        For ic As Integer = 0 To dgvChemData.Columns.Count - 1
            Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            cbChem3 = dgvChemData.Rows(0).Cells(ic)

            If Not IsNothing(cbChem3.Value) Then
                If IsNumeric(cbChem3.Value) Then
                    If cbChem3.Value = 10001 Then
                        iMyName = ic
                        Exit For
                    End If
                Else
                    If cbChem3.Value = LocRM.GetString("myName") Then
                        iMyName = ic
                        Exit For
                    End If
                End If
            End If
        Next

        For ic As Integer = 0 To dgvChemData.Columns.Count - 1
            Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            cbChem3 = dgvChemData.Rows(0).Cells(ic)

            If Not IsNothing(cbChem3.Value) Then
                If IsNumeric(cbChem3.Value) Then
                    If cbChem3.Value = 10002 Then
                        iDateTime = ic
                        Exit For
                    End If
                Else
                    If cbChem3.Value = LocRM.GetString("myDateTime") Then
                        iDateTime = ic
                        Exit For
                    End If
                End If
            End If
        Next

        For ic As Integer = 0 To dgvChemData.Columns.Count - 1
            Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            cbChem3 = dgvChemData.Rows(0).Cells(ic)

            If Not IsNothing(cbChem3.Value) Then
                If IsNumeric(cbChem3.Value) Then

                    If cbChem3.Value = 10003 Then
                        iHloubka = ic
                        Exit For
                    End If
                Else
                    If cbChem3.Value = LocRM.GetString("Depth_piezo") Then
                        iHloubka = ic
                        Exit For
                    End If
                End If
            End If
        Next

        ' For each parameter column, the rows that hold a value are compared by object name, date
        ' and depth to find repeated samples.
        For ic As Integer = 0 To dgvChemData.Columns.Count - 1
            Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            cbChem3 = dgvChemData.Rows(0).Cells(ic)

            ' Stays -1 for descriptive and excluded columns, which are not tested for duplicates.
            Dim iHledDuplicita As Integer
            iHledDuplicita = -1

            If Not IsNothing(cbChem3.Value) Then
                If IsNumeric(cbChem3.Value) Then
                    If cbChem3.Value = 10002 OrElse cbChem3.Value = 10000 OrElse cbChem3.Value = 10001 OrElse cbChem3.Value = 10003 OrElse cbChem3.Value = 10006 OrElse cbChem3.Value = 10005 OrElse cbChem3.Value = 10007 OrElse cbChem3.Value = 10008 OrElse cbChem3.Value = 10004 OrElse cbChem3.Value = 10009 OrElse cbChem3.Value = 10010 OrElse cbChem3.Value = 10011 Then
                    Else
                        iHledDuplicita = ic
                    End If

                Else
                    If cbChem3.Value = LocRM.GetString("myName") Or cbChem3.Value = LocRM.GetString("myDateTime") Or cbChem3.Value = LocRM.GetString("Depth_piezo") Or cbChem3.Value = LocRM.GetString("myType") Or cbChem3.Value = LocRM.GetString("Staff") Or cbChem3.Value = LocRM.GetString("Method") Or cbChem3.Value = LocRM.GetString("Lab") Or cbChem3.Value = LocRM.GetString("LabNum") Or cbChem3.Value = LocRM.GetString("Description") Or cbChem3.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or cbChem3.Value = LocRM.GetString("ValueType") Or cbChem3.Value = LocRM.GetString("Geology") Then
                    Else
                        iHledDuplicita = ic
                    End If
                End If
            End If

            'Existuje
            If iHledDuplicita >= 0 Then
                ' One TestCol per parameter column, collecting one Zaznam per filled row of that
                ' column.
                Dim re As TestCol = New TestCol

                re.vr = New List(Of Zaznam)

                For i As Integer = 2 To dgvChemData.Rows.Count - 1

                    ' Rows without a value in this column cannot clash and are skipped.
                    If IsDBNull(dgvChemData.Rows(i).Cells(iHledDuplicita).Value) OrElse dgvChemData.Rows(i).Cells(iHledDuplicita).Value = "" Then
                        Continue For
                    End If

                    ' Only rows that have a value in the current column get their key cells reset
                    ' to white before the new result is marked.
                    dgvChemData.Rows(i).Cells(iMyName).Style.BackColor = Color.White
                    dgvChemData.Rows(i).Cells(iDateTime).Style.BackColor = Color.White
                    dgvChemData.Rows(i).Cells(iHledDuplicita).Style.BackColor = Color.White

                    'název objektu podle Desc+cislo popisne+cas
                    Dim re2 As New Zaznam
                    re2.iRow = i

                    re2.sObjekt = dgvChemData.Rows(i).Cells(iMyName).Value
                    re2.dDate = dgvChemData.Rows(i).Cells(iDateTime).Value

                    ' A missing depth column or an empty depth cell is recorded as -999, so such
                    ' rows share that value when compared.
                    If iHloubka >= 0 AndAlso Not IsDBNull(dgvChemData.Rows(i).Cells(iHloubka).Value) Then
                        dgvChemData.Rows(i).Cells(iHloubka).Style.BackColor = Color.White
                        re2.dHloubka = dgvChemData.Rows(i).Cells(iHloubka).Value
                    Else
                        re2.dHloubka = -999
                    End If
                    re.vr.Add(re2)
                Next

                Dim dve As List(Of Zaznam)
                ' The rows selected by the Matched filter of this TestCol instance are treated as
                ' duplicates. Each one gets its name, date and value cells marked with sMsg34,
                ' plus its depth cell when a depth column exists. Any selection fails the check.
                dve = re.vr.Where(AddressOf re.Matched).Distinct.ToList

                If dve.Count > 0 Then
                    For i As Integer = 0 To dve.Count - 1
                        dgvChemData.Rows(dve(i).iRow).Cells(iMyName).Style.BackColor = Color.Salmon
                        dgvChemData.Rows(dve(i).iRow).Cells(iDateTime).Style.BackColor = Color.Salmon
                        dgvChemData.Rows(dve(i).iRow).Cells(iHledDuplicita).Style.BackColor = Color.Salmon
                        dgvChemData.Rows(dve(i).iRow).Cells(iMyName).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")
                        dgvChemData.Rows(dve(i).iRow).Cells(iDateTime).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")
                        dgvChemData.Rows(dve(i).iRow).Cells(iHledDuplicita).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")

                        If iHloubka >= 0 Then
                            dgvChemData.Rows(dve(i).iRow).Cells(iHloubka).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(dve(i).iRow).Cells(iHloubka).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")
                        End If
                    Next
                    result = False
                End If
            End If
        Next

        If result = False Then Exit Function

        myStatusLabel.Text = LocRM.GetString("sMsg11_fInklinoEdit")
        StatusStrip1.Refresh()

        'kontrola jestli existují objekty
        Dim allDates As New List(Of DateTime)
        Dim allNames As New List(Of String)

        'Chci všechny datumy
        For j As Integer = 2 To dgvChemData.Rows.Count - 1
            ' The dates are parsed with DateTime.Parse, which the earlier IsDate check allows.
            ' Their minimum and maximum later bound the query for stored values.
            allDates.Add(DateTime.Parse(dgvChemData.Rows(j).Cells(iDateTime).Value.ToString))
            allNames.Add(dgvChemData.Rows(j).Cells(iMyName).Value.ToString)
        Next

        Dim dist As List(Of String)
        ' Each object name is queried only once.
        dist = allNames.Distinct.ToList()

        ' Builds one named placeholder per distinct name and drops the trailing comma and space
        ' with Left; three names give "In (@obj0, @obj1, @obj2)". The names are bound as
        ' parameters, and sObjs is reused in the later sample query.
        Dim sObjs As String = "In ("
        For i As Integer = 0 To dist.Count - 1
            sObjs = sObjs & "@obj" & i & ", "
        Next
        sObjs = Strings.Left(sObjs, Len(sObjs) - 2) & ")"

        ' Objects_pnts is searched for the listed short names within the chosen area and
        ' monitoring type.
        sSQL = "SELECT * FROM Objects_pnts WHERE Short_name " & sObjs & " AND Area = @area AND Type = @type;"

        dra = New MySqlDataAdapter(sSQL, conn)
        For i As Integer = 0 To dist.Count - 1
            dra.SelectCommand.Parameters.AddWithValue("@obj" & i, dist(i))
        Next
        dra.SelectCommand.Parameters.AddWithValue("@area", CStr(cbArea.SelectedItem))
        dra.SelectCommand.Parameters.AddWithValue("@type", CStr(cbMonit.SelectedItem))
        dsa = New DataTable
        dsa.Clear()
        dra.Fill(dsa)

        ' The row count must equal the number of distinct names. For example, three names
        ' returning two rows means one object is unknown in this area and type, and the check
        ' returns False.
        If dsa.Rows.Count <> dist.Count Then
            MsgBox(LocRM.GetString("sMsg12_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Function
        End If

        If bAdditionalVar = True Then
            ' Relative-only parameters need ObjectsRL records. The OIDs found above are fetched
            ' with the same placeholder scheme: @oid0, @oid1 and so on.
            Dim ObjID As String = "In ("

            For o As Integer = 0 To dsa.Rows.Count - 1
                ObjID += "@oid" & o & ", "
            Next

            ObjID = Strings.Left(ObjID, Len(ObjID) - 2) & ")"

            sSQL = "SELECT * FROM ObjectsRL WHERE OID " & ObjID & ";"
            dra = New MySqlDataAdapter(sSQL, conn)
            For o As Integer = 0 To dsa.Rows.Count - 1
                dra.SelectCommand.Parameters.AddWithValue("@oid" & o, dsa.Rows(o).Item("OID"))
            Next

            Dim dtC As New DataTable
            dtC.Clear()
            dra.Fill(dtC)

            For i As Integer = 2 To dgvChemData.Rows.Count - 1
                Dim drT1() As DataRow
                ' The object's OID is found again by short name, with single quotes doubled for
                ' the DataTable filter; LastOrDefault takes the last matching row.
                drT1 = dsa.Select("Short_name = '" & dgvChemData.Rows(i).Cells(iMyName).Value.ToString.Replace("'", "''") & "'")
                Dim idLid As Integer = drT1.LastOrDefault.Item("OID")

                Dim drT2() As DataRow
                ' Keeps this object's ObjectsRL rows dated on or before the sample's date text,
                ' oldest first. An empty result means no record precedes the sample, so the name
                ' cell is flagged with sMsg107.
                drT2 = dtC.Select("OID = " & idLid & " AND myDate <= '" & dgvChemData.Rows(i).Cells(iDateTime).Value.ToString & "'", "myDate ASC")

                'nemá načtené informace (zprůměrováno mi nezajímá)
                If IsNothing(drT2.LastOrDefault) Then
                    dgvChemData.Rows(i).Cells(iMyName).Style.BackColor = Color.Salmon
                    dgvChemData.Rows(i).Cells(iMyName).ToolTipText = LocRM.GetString("sMsg107_fHGEdit")
                    result = False
                End If
            Next
        End If
        If result = False Then Exit Function

        myStatusLabel.Text = LocRM.GetString("sMsg8_fInklinoEdit")
        StatusStrip1.Refresh()

        ' Reads values already stored for these objects between the earliest and latest sample
        ' dates, from the view named with UserName. The adapter is new, so every @obj placeholder
        ' is bound again and must match the names inside sObjs.
        sSQL = "SELECT OID, Object, myDate, Parameter, Depth FROM vSampleValue_" & UserName & " WHERE Object " & sObjs & " AND Area = @area AND myType = @type AND myDate >= @dateFrom AND myDate <= @dateTo;"
        dra = New MySqlDataAdapter(sSQL, conn)
        For i As Integer = 0 To dist.Count - 1
            dra.SelectCommand.Parameters.AddWithValue("@obj" & i, dist(i))
        Next
        dra.SelectCommand.Parameters.AddWithValue("@area", CStr(cbArea.SelectedItem))
        dra.SelectCommand.Parameters.AddWithValue("@type", CStr(cbMonit.SelectedItem))
        ' The bounds are sent as yyyy-MM-dd HH:mm:ss text. The same format is used later when
        ' matching individual samples against the returned rows.
        dra.SelectCommand.Parameters.AddWithValue("@dateFrom", Format(allDates.Min, "yyyy-MM-dd HH:mm:ss"))
        dra.SelectCommand.Parameters.AddWithValue("@dateTo", Format(allDates.Max, "yyyy-MM-dd HH:mm:ss"))
        dsa = New DataTable
        dsa.Clear()
        dra.Fill(dsa)

        ' Only stored rows with a depth are kept; each one names an object whose existing data
        ' carries a depth.
        Dim lObjDep As New List(Of ObjectDepth)
        For i As Integer = 0 To dsa.Rows.Count - 1
            Dim ob As New ObjectDepth
            If IsDBNull(dsa.Rows(i).Item("Depth")) Then
                'nechci
            Else
                ob.sObject = dsa.Rows(i).Item("Object")
                ob.dDepth = dsa.Rows(i).Item("Depth")
                lObjDep.Add(ob)
            End If
            'konec ne null
        Next

        'CHCI ROZPOZNAT zobjektu existují 2 vrty v datechz kontroly
        Dim DiffObject As New List(Of ObjectDepth)

        ' DiffObject is the list the per-row depth test below compares object names against.
        DiffObject = lObjDep.Distinct.ToList

        For i As Integer = 2 To dgvChemData.Rows.Count - 1

            For j As Integer = 0 To DiffObject.Count - 1
                ' Samples of an object with depth-tagged stored values must also state a depth.
                ' With a depth column, an empty depth cell is flagged; without one, the name cell
                ' is flagged instead.
                If dgvChemData.Rows(i).Cells(iMyName).Value = DiffObject(j).sObject Then

                    If iHloubka >= 0 Then
                        dgvChemData.Rows(i).Cells(iHloubka).Style.BackColor = Color.White

                        'chybí před importem
                        If IsDBNull(dgvChemData.Rows(i).Cells(iHloubka).Value) Then
                            dgvChemData.Rows(i).Cells(iHloubka).Style.BackColor = Color.Salmon
                            dgvChemData.Rows(i).Cells(iHloubka).ToolTipText = LocRM.GetString("sMsg39_fHGEdit")
                            result = False
                        End If

                        'chybí před importem
                    Else
                        ' Keeps any tooltip already on the name cell and appends sMsg39 after a
                        ' comma, instead of replacing it.
                        Dim msgZprava As String = LocRM.GetString("sMsg39_fHGEdit")
                        If IsNothing(dgvChemData.Rows(i).Cells(iMyName).ToolTipText) OrElse dgvChemData.Rows(i).Cells(iMyName).ToolTipText = "" Then
                            'vše ok
                        Else
                            msgZprava = dgvChemData.Rows(i).Cells(iMyName).ToolTipText & ", " & LocRM.GetString("sMsg39_fHGEdit")
                        End If

                        dgvChemData.Rows(i).Cells(iMyName).Style.BackColor = Color.Salmon
                        dgvChemData.Rows(i).Cells(iMyName).ToolTipText = msgZprava
                        result = False
                    End If
                End If

            Next
        Next
        If result = False Then Exit Function

        'Označí ty neimportované řádky
        If dsa.Rows.Count > 0 Then

            ' This stage only informs: parameter cells whose value already exists in the database
            ' are shown in light yellow italics. result is not changed, so reaching this stage
            ' means the method returns True.
            For i As Integer = 2 To dgvChemData.Rows.Count - 1
                For j As Integer = 0 To dgvChemData.Columns.Count - 1
                    Dim cbChem3 As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
                    cbChem3 = TryCast(dgvChemData.Rows(0).Cells(j), DataGridViewComboBoxCell)

                    If Not IsNothing(cbChem3.Value) Then
                        If IsNumeric(cbChem3.Value) Then

                            ' Only parameter columns are compared; the codes 10000 to 10011 are
                            ' skipped.
                            If Not cbChem3.Value = 10002 AndAlso Not cbChem3.Value = 10000 AndAlso Not cbChem3.Value = 10001 AndAlso Not cbChem3.Value = 10003 AndAlso Not cbChem3.Value = 10006 AndAlso Not cbChem3.Value = 10005 AndAlso Not cbChem3.Value = 10007 AndAlso Not cbChem3.Value = 10008 AndAlso Not cbChem3.Value = 10004 AndAlso Not cbChem3.Value = 10009 AndAlso Not cbChem3.Value = 10010 AndAlso Not cbChem3.Value = 10011 Then

                                ' The sample date is reformatted to the yyyy-MM-dd HH:mm:ss text
                                ' used for the query bounds, and quotes in the name are doubled,
                                ' so both can be spliced into the DataTable filter.
                                Dim myCas As DateTime = DateTime.Parse(dgvChemData.Rows(i).Cells(iDateTime).Value.ToString)
                                Dim myCasSQL As String = Format(myCas, "yyyy-MM-dd HH:mm:ss")
                                Dim myObj As String = dgvChemData.Rows(i).Cells(iMyName).Value.ToString.Replace("'", "''")

                                'Pokud je XLS nebo OD , DO
                                arDataTable = dtParamTable.Select("PID = " & cbChem3.Value)

                                ' Stored rows name parameters by Param_name, so the header is
                                ' first translated through dtParamTable.
                                myoldname = arDataTable(0).Item("Param_name")
                                arDataTable = dsa.Select("Object = '" & myObj & "' AND myDate = '" & myCasSQL & "' AND Parameter = '" & myoldname & "'")

                                'Vyberu i hloubku
                                If iHloubka >= 0 Then
                                    If Not IsDBNull(dgvChemData.Rows(i).Cells(iHloubka).Value) Then
                                        Dim dHlout As Double
                                        dHlout = GetNumberFromString_NoTry(dgvChemData.Rows(i).Cells(iHloubka).Value)
                                        ' With a depth column and a filled depth cell, the match
                                        ' is narrowed to the same depth, converted by
                                        ' GetNumberFromString_NoTry. Otherwise depth is ignored,
                                        ' and a stored value at any depth counts.
                                        arDataTable = dsa.Select("Object = '" & myObj & "' AND myDate = '" & myCasSQL & "' AND Parameter = '" & myoldname & "' AND Depth = '" & dHlout & "'")
                                    End If
                                End If

                                If arDataTable.Count > 0 Then
                                    dgvChemData.Rows(i).Cells(j).Style.BackColor = Color.LightYellow
                                    ' All flagged cells share the single Font held in the field,
                                    ' so no new font is made per cell.
                                    If fntExistingValue Is Nothing Then fntExistingValue = New Drawing.Font(dgvChemData.Font, FontStyle.Italic)
                                    dgvChemData.Rows(i).Cells(j).Style.Font = fntExistingValue
                                End If

                            End If
                        Else
                            If Not cbChem3.Value = LocRM.GetString("myName") AndAlso Not cbChem3.Value = LocRM.GetString("myDateTime") AndAlso Not cbChem3.Value = LocRM.GetString("Depth_piezo") AndAlso Not cbChem3.Value = LocRM.GetString("myType") AndAlso Not cbChem3.Value = LocRM.GetString("Staff") AndAlso Not cbChem3.Value = LocRM.GetString("Method") AndAlso Not cbChem3.Value = LocRM.GetString("Lab") AndAlso Not cbChem3.Value = LocRM.GetString("LabNum") AndAlso Not cbChem3.Value = LocRM.GetString("Description") AndAlso Not cbChem3.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") AndAlso Not cbChem3.Value = LocRM.GetString("ValueType") AndAlso Not cbChem3.Value = LocRM.GetString("Geology") Then

                                Dim myCas As DateTime = DateTime.Parse(dgvChemData.Rows(i).Cells(iDateTime).Value.ToString)
                                Dim myCasSQL As String = Format(myCas, "yyyy-MM-dd HH:mm:ss")

                                Dim myObj As String = dgvChemData.Rows(i).Cells(iMyName).Value.ToString.Replace("'", "''")

                                'Pokud je XLS nebo OD , DO
                                arDataTable = dtParamTable.Select("ParamUnitChem = '" & cbChem3.Value & "'")
                                ' Label headers follow the same path, resolved through
                                ' ParamUnitChem instead of PID.
                                myoldname = arDataTable(0).Item("Param_name")

                                arDataTable = dsa.Select("Object = '" & myObj & "' AND myDate = '" & myCasSQL & "' AND Parameter = '" & myoldname & "'")

                                'Vyberu i hloubku
                                If iHloubka >= 0 Then
                                    If Not IsDBNull(dgvChemData.Rows(i).Cells(iHloubka).Value) Then
                                        Dim dHlout As Double
                                        dHlout = GetNumberFromString_NoTry(dgvChemData.Rows(i).Cells(iHloubka).Value)
                                        arDataTable = dsa.Select("Object = '" & myObj & "' AND myDate = '" & myCasSQL & "' AND Parameter = '" & myoldname & "' AND Depth = '" & dHlout & "'")
                                    End If
                                End If

                                If arDataTable.Count > 0 Then
                                    dgvChemData.Rows(i).Cells(j).Style.BackColor = Color.LightYellow
                                    If fntExistingValue Is Nothing Then fntExistingValue = New Drawing.Font(dgvChemData.Font, FontStyle.Italic)
                                    dgvChemData.Rows(i).Cells(j).Style.Font = fntExistingValue
                                End If
                            End If

                        End If
                    End If

                Next
            Next

        End If

        ' Reached only when every stage passed, so result is True here.
        Cursor.Current = Cursors.Default
        Return result
    End Function
End Class
