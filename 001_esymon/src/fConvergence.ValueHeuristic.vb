Imports MySql.Data.MySqlClient
Imports ZedGraph
Imports MapWinGIS

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

#Region "Heuristika, validace parametrů, import release 1.10.0"

    ''' <summary>
    ''' Heuristika zkroucení, validace parametrů
    ''' </summary>
    Private Sub HeuristikaValPar()
        'ukazeme import
        If dtImportTable Is Nothing OrElse dtImportTable.Rows.Count = 0 Then : Exit Sub : End If
        'přesýpací hodiny
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'These statements work with MySQL, did not test them
        Dim myString As String =
            "SELECT 
    `vSampleValue_" & UserName & "`.SID,
    `vSampleValue_" & UserName & "`.Object,
    DATE_FORMAT(`vSampleValue_" & UserName & "`.myDate,
            '%Y-%m-%d %H:%i:%s') AS myDate,
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Delta_H',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Delta_H',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Delta_L',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Delta_L',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Delta_stng',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Delta_stng',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Heading_stng',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Heading_stng',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Horizontal_offset',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Horizontal_offset',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'H_converg',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'H_converg',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Vertical_offset',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Vertical_offset',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'X_converg',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'X_converg',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Y_converg',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Y_converg',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Zero_flag',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Zero_flag'
FROM
    `vSampleValue_" & UserName & "`
WHERE
    (`vSampleValue_" & UserName & "`.myType LIKE 'konvergenčn%'
        OR `vSampleValue_" & UserName & "`.myType LIKE 'convergenc%')
        AND (`vSampleValue_" & UserName & "`.Area = @Area)
        AND (`vSampleValue_" & UserName & "`.Parameter = 'Delta_H'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Delta_L'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Delta_stng'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Heading_stng'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Horizontal_offset'
        OR `vSampleValue_" & UserName & "`.Parameter = 'H_converg'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Vertical_offset'
        OR `vSampleValue_" & UserName & "`.Parameter = 'X_converg'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Y_converg'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Zero_flag')
GROUP BY `vSampleValue_" & UserName & "`.SID, `vSampleValue_" & UserName & "`.myDate, `vSampleValue_" & UserName & "`.Object
ORDER BY `vSampleValue_" & UserName & "`.Object, `vSampleValue_" & UserName & "`.myDate;"

        ' Each result row is one sample (SID, myDate, Object), with the parameters turned into
        ' columns by GROUP_CONCAT. Only types whose vTypMon entry for the same area has FormWrite
        ' = 'fConvergence' are included. The comparison below reads the result by position, so the
        ' columns must stay in this order: SID 0, Object 1, myDate 2, Delta_H 3, Delta_L 4,
        ' Delta_stng 5, Heading_stng 6, Horizontal_offset 7, H_converg 8, Vertical_offset 9,
        ' X_converg 10, Y_converg 11, Zero_flag 12.
        myString =
            "SELECT 
    `vSampleValue_" & UserName & "`.SID,
    `vSampleValue_" & UserName & "`.Object,
    DATE_FORMAT(`vSampleValue_" & UserName & "`.myDate,
            '%Y-%m-%d %H:%i:%s') AS myDate,
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Delta_H',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Delta_H',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Delta_L',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Delta_L',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Delta_stng',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Delta_stng',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Heading_stng',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Heading_stng',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Horizontal_offset',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Horizontal_offset',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'H_converg',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'H_converg',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Vertical_offset',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Vertical_offset',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'X_converg',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'X_converg',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Y_converg',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Y_converg',
    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = 'Zero_flag',
            IF(`vSampleValue_" & UserName & "`.Operator = '=',
                `vSampleValue_" & UserName & "`.ValPar,
                CONCAT(`vSampleValue_" & UserName & "`.Operator,
                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16)))),
            '')
        SEPARATOR '') AS 'Zero_flag'
FROM
    `vSampleValue_" & UserName & "` INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType AND vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area
WHERE
    (FormWrite = 'fConvergence')
        AND (`vSampleValue_" & UserName & "`.Area = @Area)
        AND (`vSampleValue_" & UserName & "`.Parameter = 'Delta_H'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Delta_L'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Delta_stng'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Heading_stng'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Horizontal_offset'
        OR `vSampleValue_" & UserName & "`.Parameter = 'H_converg'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Vertical_offset'
        OR `vSampleValue_" & UserName & "`.Parameter = 'X_converg'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Y_converg'
        OR `vSampleValue_" & UserName & "`.Parameter = 'Zero_flag')
GROUP BY `vSampleValue_" & UserName & "`.SID, `vSampleValue_" & UserName & "`.myDate, `vSampleValue_" & UserName & "`.Object
ORDER BY `vSampleValue_" & UserName & "`.Object, `vSampleValue_" & UserName & "`.myDate;"


        ' The adapter reads from the per-user views vSampleValue_ and vTypMon_, whose names are
        ' built by appending UserName, so the statement targets whichever pair of views exists for
        ' the current name. When conn is closed, Fill opens it for this read and closes it again
        ' afterward. A connection that is already open is left open.
        Dim da As New MySqlDataAdapter(myString, conn)
        ' The area comes from the current selection in cbArea and is passed as a parameter, not
        ' concatenated into the statement. No selection gives an empty string, and then no rows
        ' are returned.
        da.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        ' The result table takes its column names from the SELECT aliases, which lets the later
        ' Select filter by Object and myDate. myDate arrives as text in the DATE_FORMAT layout, so
        ' the filter compares strings. The import timestamp therefore has to be rewritten to the
        ' same layout, yyyy-MM-dd HH:mm:ss, before the two can match.
        Dim myNewTable As New DataTable
        myNewTable.Clear()
        ' Fill runs on the UI thread while the wait cursor is shown. An error from the database
        ' propagates out of this method before any comparison is made.
        da.Fill(myNewTable)

        '---------------------------------

        Dim cisloObjIdx As Integer = 0
        ' All source column indexes except the time one start at 0. A heading that no column in
        ' row 0 contains therefore falls back to the first column and is compared against that
        ' column's values. A missing time column adds no time to the date.
        Dim cisloZeroFlag As Integer = 0
        ' Import column of Heading_stng. It is compared with query column 6.
        Dim cisloHeadingSTng As Integer = 0
        ' Import column of X_converg. It is compared with query column 10, even though its search
        ' loop runs before the H_converg and Delta searches.
        Dim cisloXConvIdx As Integer = 0
        ' Import column of Y_converg. It is compared with query column 11.
        Dim cisloYConvIdx As Integer = 0
        ' Import column of H_converg. It is compared with query column 8.
        Dim cisloHConvIdx As Integer = 0
        ' Import column of the date. Its cell is read for every data row, so a grid with no date
        ' assignment is parsed from column 0.
        Dim cisloTimestampIdx As Integer = 0
        ' Unlike the other indexes, this one starts at -1, which is the only value the date step
        ' checks for. The time search may find nothing, and the date cell alone must then carry
        ' the time down to the second for a sample to match.
        Dim cisloTimeIdx As Integer = -1
        ' Import column of Delta_H. It is compared with query column 3.
        Dim cisloDeltaHIdx As Integer = 0
        ' Import column of Delta_L. It is compared with query column 4.
        Dim cisloDeltaLIdx As Integer = 0
        ' Import column of Delta_stng. It is compared with query column 5.
        Dim cisloDeltaStngIdx As Integer = 0
        ' Import column of Horizontal_offset. It is compared with query column 7.
        Dim cisloHorOffsetIdx As Integer = 0
        ' Import column of Vertical_offset. It is compared with query column 9.
        Dim cisloVertOffsetIdx As Integer = 0

        ' StartRow is the first data row: 1 when the file has no header row and 2 when chbHeader
        ' marks row 1 as a header.
        Dim StartRow As Integer = 1
        ' Example: with the header box checked and a grid of 12 rows, the loop below reads rows 2
        ' through 10. Row 0 holds the assignments, row 1 the header, and row 11 is not reached
        ' because the loop ends at Count - 2.
        If chbHeader.Checked Then
            StartRow = 2
        End If

        'najdu zdrojove sloupce
        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            ' Row 0 of the import grid holds the column assignments picked by the user. A column
            ' matches when its lower-cased label contains the localized name. The first match from
            ' the left wins because of Exit For.
            Dim dgvcb As New DataGridViewComboBoxCell
            ' Assigning the cell to a combo box variable requires every cell in row 0 to be a
            ' DataGridViewComboBoxCell. Any other cell type there fails the conversion and ends
            ' the check.
            dgvcb = dgvImportData.Rows(0).Cells(S)
            ' Cells the user left unassigned have no value and are skipped, so they are never
            ' chosen for any role.
            If Not IsNothing(dgvcb.Value) Then
                ' Both the label and the resource text are lower-cased, so the match ignores case.
                ' The search term is whatever LocRM returns for the current UI culture, so the
                ' labels in row 0 must use that same language to be found.
                If dgvcb.Value.ToString.ToLower.Contains(LocRM.GetString("myObject").ToLower) Then
                    ' Example: if row 0 is labelled, from the left, with the object name, the date
                    ' name, the time name and Delta_H, this loop gives 0, the date loop 1, the
                    ' time loop 2, and the Delta_H loop 3.
                    cisloObjIdx = S : Exit For
                End If
            End If
        Next

        ' Each search below starts again from column 0 and runs on its own. A single column whose
        ' label contains two keys is therefore picked by both searches.
        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' The date search uses the myDate resource text, and its result feeds the CDate
                ' parse for every data row.
                If dgvcb.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) Then
                    cisloTimestampIdx = S : Exit For
                End If
            End If
        Next

        ' The time search is the only one whose result can stay unset. All other roles fall back
        ' to column 0 when nothing matches.
        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                If dgvcb.Value.ToString.ToLower.Contains(LocRM.GetString("myTime").ToLower) Then
                    ' Only a match moves this index off -1, and that is what lets the date step
                    ' append the time part after a space.
                    cisloTimeIdx = S : Exit For
                End If
            End If
        Next

        ' The parameter keys from here on are fixed lower-case names, not resource texts. They
        ' match the same labels whatever the UI language is.
        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' Parameter columns are found by substring. A label that contains a key anywhere
                ' also matches, and when two columns match, the leftmost one is used.
                If dgvcb.Value.ToString.ToLower.Contains("zero_flag") Then
                    cisloZeroFlag = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' Only the first column whose label contains heading_stng is used for the
                ' Heading_stng comparison and its suggested statement.
                If dgvcb.Value.ToString.ToLower.Contains("heading_stng") Then
                    cisloHeadingSTng = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' x_converg, y_converg and h_converg differ only in their first letter, so each
                ' key matches its own label and none of the other two.
                If dgvcb.Value.ToString.ToLower.Contains("x_converg") Then
                    cisloXConvIdx = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' Y_converg follows the same rule: leftmost match, or column 0 when no label
                ' contains the key.
                If dgvcb.Value.ToString.ToLower.Contains("y_converg") Then
                    cisloYConvIdx = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' The key h_converg is not contained in heading_stng or in the other converg
                ' labels, so this search is not confused with them.
                If dgvcb.Value.ToString.ToLower.Contains("h_converg") Then
                    cisloHConvIdx = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' delta_h also matches any longer label that starts with it. The leftmost such
                ' column wins over the real Delta_H column if it lies further left.
                If dgvcb.Value.ToString.ToLower.Contains("delta_h") Then
                    cisloDeltaHIdx = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' delta_l is searched separately from delta_h. The two keys differ in their last
                ' letter, so neither matches the other's label.
                If dgvcb.Value.ToString.ToLower.Contains("delta_l") Then
                    cisloDeltaLIdx = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' delta_stng is not contained in heading_stng, so the Delta_stng and Heading_stng
                ' searches pick different columns.
                If dgvcb.Value.ToString.ToLower.Contains("delta_stng") Then
                    cisloDeltaStngIdx = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' Horizontal_offset is found only through its full lower-case key.
                If dgvcb.Value.ToString.ToLower.Contains("horizontal_offset") Then
                    cisloHorOffsetIdx = S : Exit For
                End If
            End If
        Next

        For S As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim dgvcb As New DataGridViewComboBoxCell
            dgvcb = dgvImportData.Rows(0).Cells(S)
            If Not IsNothing(dgvcb.Value) Then
                ' Vertical_offset is the last column search. After it, every role has an index,
                ' whether found or the default.
                If dgvcb.Value.ToString.ToLower.Contains("vertical_offset") Then
                    cisloVertOffsetIdx = S : Exit For
                End If
            End If
        Next

        '---------------------------------

        Dim myNewOVTable As New DataTable
        ' Error table shown to the user: Cislo holds the parameter code (1 for Delta_H up to 10
        ' for Zero_flag, or 999 for a missing sample), Chyba holds the message and SQL holds the
        ' suggested statement.
        myNewOVTable.Clear()
        ' Cislo is typed Double although only whole codes are ever written. The Integer codes
        ' assigned later are converted when they are stored.
        Dim ovNewColA As New DataColumn
        ovNewColA.ColumnName = "Cislo"
        ovNewColA.DataType = System.Type.GetType("System.Double")
        myNewOVTable.Columns.Add(ovNewColA)
        ' Chyba holds the readable message, which quotes the raw stored and imported texts.
        Dim ovNewColB As New DataColumn
        ovNewColB.ColumnName = "Chyba"
        ovNewColB.DataType = System.Type.GetType("System.String")
        myNewOVTable.Columns.Add(ovNewColB)
        ' SQL holds either a suggested UPDATE or a fixed placeholder text.
        Dim ovNewColC As New DataColumn
        ovNewColC.ColumnName = "SQL"
        ovNewColC.DataType = System.Type.GetType("System.String")
        ' Rows are filled by position 0, 1 and 2, so the column order here must stay Cislo, Chyba,
        ' SQL.
        myNewOVTable.Columns.Add(ovNewColC)

        ' Row 0 holds the column assignments, and when chbHeader is checked the header row 1 is
        ' skipped too. The last grid row is never read. Date and time cells are joined with a
        ' space, parsed with CDate in the current culture and rewritten as yyyy-MM-dd HH:mm:ss. A
        ' cell that does not parse as a date throws.
        For R As Integer = StartRow To dgvImportData.Rows.Count - 2
            'najdu zdrojovy radek
            Dim myDateC As String = Format(CDate(dgvImportData.Rows(R).Cells(cisloTimestampIdx).Value & If(cisloTimeIdx >= 0, " " & Convert.ToString(dgvImportData.Rows(R).Cells(cisloTimeIdx).Value), "")), "yyyy-MM-dd HH:mm:ss")
            ' Matches on the object name and the full timestamp including seconds, so a reading
            ' that differs by one second counts as missing. When several stored samples match,
            ' only the first one is compared.
            Dim foundRows As System.Data.DataRow() = myNewTable.Select("Object = '" & Convert.ToString(dgvImportData.Rows(R).Cells(cisloObjIdx).Value).Replace("'", "''") & "' AND myDate = '" & myDateC & "'")
            ' Every parameter block below uses the same pattern: parse the stored value, compare
            ' it with the import cell, and on a mismatch add one row carrying the parameter's code
            ' from 1 to 10.
            If foundRows.Count > 0 Then
                'srovnam hodnoty
                Dim myVal As String = ""
                ' myVal and myDVal are shared by all ten blocks for one grid row. Each block
                ' overwrites both before reading them, so no value carries over from the previous
                ' parameter.
                Dim myDVal As Double = 0
                ' Tries the stored text with commas turned into dots first, then with dots turned
                ' into commas. If neither form parses, TryParse leaves myDVal at 0, so the stored
                ' value is compared as zero. Operator-prefixed text such as "<0.5" always ends up
                ' this way.
                If Not Double.TryParse(foundRows(0)(3).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(3).ToString.Replace(".", ","), myDVal) : End If
                ' Compares the two values with exact Double equality, so 1.5 and 1.50001 count as
                ' a mismatch. CDbl reads the import cell with the current culture. An empty or
                ' non-numeric cell throws here and ends the whole check.
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloDeltaHIdx).Value) Then
                    ' The message quotes the stored text and the raw import cell, not the parsed
                    ' numbers. An operator prefix such as < therefore appears in the message even
                    ' though that value was compared as zero.
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Delta_H, hodnota v DB: " & foundRows(0)(3) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloDeltaHIdx).Value & "."
                    ' NewRow only builds a row with the table's three columns. The row becomes
                    ' part of the table at Rows.Add.
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' The code equals the query column minus two: Delta_H at column 3 gives 1, and
                    ' Zero_flag at column 12 gives 10.
                    myRow(0) = 1
                    myRow(1) = myVal
                    ' The suggested statement writes the import value as CDbl gives it back with
                    ' the invariant number format, and it keys on SID plus parameter name.
                    ' The statement is only stored in the table here and is never executed.
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloDeltaHIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Delta_H';"
                    ' One row is added per mismatching parameter. A single sample can add up to
                    ' ten rows, and a sample whose values all match adds none.
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' Example: in a culture with a decimal comma, a stored 1.25 fails the first form
                ' and parses from the second form, 1,25. In a culture with a decimal point, trying
                ' the comma-to-dot form first reads a stored 1,25 as 1.25, instead of treating the
                ' comma as a thousands separator and giving 125.
                If Not Double.TryParse(foundRows(0)(4).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(4).ToString.Replace(".", ","), myDVal) : End If
                ' Query column 4 is paired with the Delta_L import column. If the SELECT column
                ' order changes, both indexes in this pair must change together.
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloDeltaLIdx).Value) Then
                    ' The message names Delta_L so the user can tell which of the ten comparisons
                    ' failed for this SID.
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Delta_L, hodnota v DB: " & foundRows(0)(4) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloDeltaLIdx).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 2 is Delta_L: query column 4 minus two.
                    myRow(0) = 2
                    myRow(1) = myVal
                    ' Example: an import cell 2,5 read by CDbl in a decimal-comma culture gives
                    ' 2.5, which is written here as ValPar = 2.5. The statement text is the same
                    ' in every culture.
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloDeltaLIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Delta_L';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' Delta_stng is read from query column 5 with the same two-step parse.
                If Not Double.TryParse(foundRows(0)(5).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(5).ToString.Replace(".", ","), myDVal) : End If
                ' The Delta_stng import column is paired with query column 5. An empty import cell
                ' throws here, as in every block.
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloDeltaStngIdx).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Delta_stng, hodnota v DB: " & foundRows(0)(5) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloDeltaStngIdx).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 3 is Delta_stng.
                    myRow(0) = 3
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloDeltaStngIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Delta_stng';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' Heading_stng is read from query column 6.
                If Not Double.TryParse(foundRows(0)(6).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(6).ToString.Replace(".", ","), myDVal) : End If
                ' The comparison uses the index from the heading_stng search, which falls back to
                ' column 0 when no label contains that key.
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloHeadingSTng).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Heading_stng, hodnota v DB: " & foundRows(0)(6) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloHeadingSTng).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 4 is Heading_stng.
                    myRow(0) = 4
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloHeadingSTng).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Heading_stng';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' Horizontal_offset is read from query column 7.
                If Not Double.TryParse(foundRows(0)(7).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(7).ToString.Replace(".", ","), myDVal) : End If
                ' The Horizontal_offset import column is paired with query column 7.
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloHorOffsetIdx).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Horizontal_offset, hodnota v DB: " & foundRows(0)(7) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloHorOffsetIdx).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 5 is Horizontal_offset.
                    myRow(0) = 5
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloHorOffsetIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Horizontal_offset';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' H_converg is read from query column 8. It is checked before Vertical_offset
                ' because the blocks follow the query order, not the order of the column searches.
                If Not Double.TryParse(foundRows(0)(8).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(8).ToString.Replace(".", ","), myDVal) : End If
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloHConvIdx).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr H_converg, hodnota v DB: " & foundRows(0)(8) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloHConvIdx).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 6 is H_converg.
                    myRow(0) = 6
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloHConvIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'H_converg';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' Vertical_offset is read from query column 9.
                If Not Double.TryParse(foundRows(0)(9).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(9).ToString.Replace(".", ","), myDVal) : End If
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloVertOffsetIdx).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Vertical_offset, hodnota v DB: " & foundRows(0)(9) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloVertOffsetIdx).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 7 is Vertical_offset.
                    myRow(0) = 7
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloVertOffsetIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Vertical_offset';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' X_converg is read from query column 10.
                If Not Double.TryParse(foundRows(0)(10).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(10).ToString.Replace(".", ","), myDVal) : End If
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloXConvIdx).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr X_converg, hodnota v DB: " & foundRows(0)(10) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloXConvIdx).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 8 is X_converg.
                    myRow(0) = 8
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloXConvIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'X_converg';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' Y_converg is read from query column 11.
                If Not Double.TryParse(foundRows(0)(11).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(11).ToString.Replace(".", ","), myDVal) : End If
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloYConvIdx).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Y_converg, hodnota v DB: " & foundRows(0)(11) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloYConvIdx).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 9 is Y_converg.
                    myRow(0) = 9
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloYConvIdx).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Y_converg';"
                    myNewOVTable.Rows.Add(myRow)
                End If

                ' Zero_flag, in query column 12, is the last column in the result.
                If Not Double.TryParse(foundRows(0)(12).ToString.Replace(",", "."), myDVal) Then : Double.TryParse(foundRows(0)(12).ToString.Replace(".", ","), myDVal) : End If
                ' Zero_flag is compared as a number like the other parameters, so its import cell
                ' must also convert with CDbl.
                If myDVal <> CDbl(dgvImportData.Rows(R).Cells(cisloZeroFlag).Value) Then
                    myVal = "SID: " & foundRows(0)(0) & "; Chyba: " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & ", parametr Zero_flag, hodnota v DB: " & foundRows(0)(12) & ", hodnota v Importu: " & dgvImportData.Rows(R).Cells(cisloZeroFlag).Value & "."
                    Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                    ' Code 10 is Zero_flag, the highest parameter code.
                    myRow(0) = 10
                    myRow(1) = myVal
                    myRow(2) = "UPDATE ValueTab SET ValPar = " & CDbl(dgvImportData.Rows(R).Cells(cisloZeroFlag).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & foundRows(0)(0) & " AND Parameter = 'Zero_flag';"
                    myNewOVTable.Rows.Add(myRow)
                End If
            Else
                'tohle je situace kdy nemame data v databázi - chyna merici bod
                Dim myRow As System.Data.DataRow = myNewOVTable.NewRow()
                ' 999 marks an imported reading with no stored sample for that object and time. No
                ' correction statement can be offered because there is no SID to update.
                myRow(0) = 999
                ' The message names the object and the rewritten timestamp. This is the same text
                ' used in the search, so the user sees exactly which key had no match.
                myRow(1) = "V DB chybí " & dgvImportData.Rows(R).Cells(cisloObjIdx).Value & " ze dne " & myDateC & "."
                ' A fixed text goes in place of a statement, so all three columns stay filled for
                ' this row too.
                myRow(2) = "Není k dispozici."
                ' Missing-sample rows are added in grid order, interleaved with the mismatch rows
                ' of other readings.
                myNewOVTable.Rows.Add(myRow)
            End If

        Next

        ' The cursor is reset before the dialog opens. The table is shown even when it has no
        ' rows, which means every reading matched.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The error table is handed to the review window, and ShowDialog blocks until the user
        ' closes it.
        Dim dr As New fViewTable_mini(myNewOVTable)
        ' ShowDialog makes the review window modal over this form, so the user cannot return to it
        ' until the table is closed.
        dr.ShowDialog()
        ' A form shown with ShowDialog is hidden, not disposed, when it is closed, so it is
        ' disposed here explicitly.
        dr.Dispose()
    End Sub

#End Region


End Class
