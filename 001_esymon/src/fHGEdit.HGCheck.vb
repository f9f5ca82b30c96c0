' Checks the measurement grid dgvHGdata before it is imported, and returns True only when every
' check passes. Row 0 holds combo cells that map each column to a field, row 1 carries marks for
' whole columns, and rows from index 2 on hold the data. The checks run in a fixed order:
' selections, cell clean-up, header mapping, required cells, empty rows and columns, value
' formats, duplicates, then database checks on objects, reference levels and depths. A failing
' check marks its cells salmon with a tooltip, and the method returns before the next stage
' starts, so each stage can rely on the ones before it. The last stage only highlights values that
' are already stored, using the form's shared LocRM, dtParamTable, dtValueType, conn, UserName and
' fntExistingValue.
Option Strict Off
Option Explicit On
Imports MySql.Data.MySqlClient
Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stage keeps marking bad cells until it has scanned the whole grid, then returns False.
    ''' The user therefore sees every problem of one stage at once, but never the problems of a
    ''' later stage.
    ''' </summary>
    Private Function CheckInputHG() As Boolean
        ' Holds the SQL text given to each MySqlDataAdapter below.
        Dim psSelection As Object
        ' Starts True and is only ever set to False, so one bad cell anywhere in a stage makes
        ' that stage fail.
        Dim bCheckInput As Boolean = True

        ' Refresh repaints the status strip at once, because the validation runs on the UI thread
        ' and would otherwise block the repaint until it finishes.
        myStatusLabel.Text = LocRM.GetString("sMsg22_fASCIIDataImportOption")
        StatusStrip1.Refresh()

        Cursor.Current = Cursors.WaitCursor

        ' The three selection checks show a message box and stop at once, because the area and
        ' type selections are needed later as query parameters.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        If cbAuthor.SelectedItem Is Nothing = True Then
            MsgBox(LocRM.GetString("sMsg7_fMeteo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        'kontrola odsazenych bunek => vymazat znaky
        Dim cCharSpace(0) As Char
        'prem.
        cCharSpace(0) = " "
        ' Rows 0 and 1 are skipped because they hold headers and column marks. A cell whose text
        ' trims to nothing becomes DBNull: "   " and "" both turn into DBNull, while " 5 " keeps
        ' its value, since the trim is only used for the test. The later checks can then test
        ' emptiness with IsDBNull, and Trim strips only the space character here.
        For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
            For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
                If IsDBNull(dgvHGdata.Rows(xRow).Cells(xCol).Value) = False Then
                    If dgvHGdata.Rows(xRow).Cells(xCol).Value.ToString.Trim(cCharSpace) = "" Then
                        dgvHGdata.Rows(xRow).Cells(xCol).Value = DBNull.Value
                    End If
                End If
            Next
        Next
        'kontrola parametru
        Dim slParamList As New List(Of String)
        ' Collects the field chosen in each column's header combo. Columns whose header equals the
        ' sLbl13_fASCIIDataImportOption text are left out, as in every later check.
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            Dim sCombo As New DataGridViewComboBoxCell()
            sCombo = dgvHGdata.Rows(0).Cells(xCol)
            If Not LocRM.GetString("sLbl13_fASCIIDataImportOption") = sCombo.Value Then slParamList.Add(CType(sCombo.Value, String))
        Next

        ' A field mapped to two columns makes the list longer than its distinct set. For example,
        ' headers Name, Date, pH, pH give 4 > 3, and the check is rejected.
        If slParamList.Count > slParamList.Distinct().Count Then
            MsgBox(LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        ' iParamHG counts the four required fields (name, time, method, value type) and iParamHD
        ' counts every other mapped column. Because duplicates were rejected above, iParamHG
        ' reaches 4 only when each required field appears exactly once.
        Dim iParamHG As Integer = 0, iParamHD As Integer = 0
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            Dim sCombo As New DataGridViewComboBoxCell()
            sCombo = dgvHGdata.Rows(0).Cells(xCol)
            If Not LocRM.GetString("sLbl13_fASCIIDataImportOption") = sCombo.Value Then
                Select Case sCombo.Value
                    Case LocRM.GetString("myName") : iParamHG += 1 '"Jméno objektu"
                    Case LocRM.GetString("myDateTime") : iParamHG += 1 '"Čas vzorkování"
                    Case LocRM.GetString("Method") : iParamHG += 1  '"Analytická metoda"
                    Case LocRM.GetString("ValueType") : iParamHG += 1  '"Hodnota pod mezí stanovitelnosti"
                    Case Else : iParamHD += 1
                End Select
            End If
        Next

        ' At least one column besides the four required ones must be mapped. For example, Name,
        ' Date, Method and ValueType alone give iParamHD = 0 and are rejected.
        If iParamHG < 4 Or iParamHD < 1 Then
            MsgBox(LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        'kontrola povinnych poli
        For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
            ' Every data row must have a value under each of the four required headers. Each cell
            ' is first reset to white, so marks left by an earlier run are cleared before the cell
            ' is checked again.
            For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
                Dim dgcHead As New DataGridViewComboBoxCell()
                dgcHead = dgvHGdata.Rows(0).Cells(xCol)
                dgvHGdata.Rows(xRow).Cells(xCol).Style.BackColor = Color.White
                If (dgcHead.Value = LocRM.GetString("myName") Or dgcHead.Value = LocRM.GetString("myDateTime") Or dgcHead.Value = LocRM.GetString("Method") Or dgcHead.Value = LocRM.GetString("ValueType")) Then
                    ' OrElse stops before the string comparison when the cell holds DBNull. With
                    ' Option Strict Off, Value = "" is a late-bound comparison on the cell object.
                    If (IsDBNull(dgvHGdata.Rows(xRow).Cells(xCol).Value) = True OrElse dgvHGdata.Rows(xRow).Cells(xCol).Value = "") Then
                        dgvHGdata.Rows(xRow).Cells(xCol).Style.BackColor = Color.Salmon
                        dgvHGdata.Rows(xRow).Cells(xCol).ToolTipText = LocRM.GetString("sMsg8_fAdd_Object")
                        bCheckInput = False
                    End If
                End If
            Next
        Next
        ' Stops here so that the row checks below never run on rows that are missing required
        ' values.
        If bCheckInput = False Then Return bCheckInput
        'kontrola neprazdnych radku
        For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
            ' Counts only the measurement cells of the row, leaving out name, time, method,
            ' description, unmapped, value type and geology columns. iNotEmpty is the number of
            ' cells checked and iEmpty is the number that are blank.
            Dim iNotEmpty As Integer = 0, iEmpty As Integer = 0
            dgvHGdata.Rows(xRow).Cells(0).Style.BackColor = Color.White
            For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
                Dim dgcHead As New DataGridViewComboBoxCell()
                dgcHead = dgvHGdata.Rows(0).Cells(xCol)
                If Not (dgcHead.Value = LocRM.GetString("myName") Or dgcHead.Value = LocRM.GetString("myDateTime") Or dgcHead.Value = LocRM.GetString("Method") Or dgcHead.Value = LocRM.GetString("Description") Or dgcHead.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or dgcHead.Value = LocRM.GetString("ValueType") Or dgcHead.Value = LocRM.GetString("Geology")) Then 'nebo prazdny string
                    iNotEmpty += 1
                    If (IsDBNull(dgvHGdata.Rows(xRow).Cells(xCol).Value) = True OrElse dgvHGdata.Rows(xRow).Cells(xCol).Value = "") Then
                        iEmpty += 1
                    End If
                End If
            Next
            ' If a row is blank in all of its checked cells, it is flagged on its first cell. For
            ' example, three measurement columns that are all empty give 3 = 3. When no column is
            ' checked, iNotEmpty is 0 and the row passes.
            If iNotEmpty > 0 Then
                If iNotEmpty = iEmpty Then
                    dgvHGdata.Rows(xRow).Cells(0).Style.BackColor = Color.Salmon
                    dgvHGdata.Rows(xRow).Cells(0).ToolTipText = LocRM.GetString("sMsg43_fHGEdit")
                    bCheckInput = False
                End If
            End If
        Next
        If bCheckInput = False Then Return bCheckInput
        'kontrola neprazdnych sloupcu
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            ' Same counting as the row check, but per measurement column. The mark goes on row 1
            ' so that it applies to the whole column.
            Dim iNotEmpty As Integer = 0, iEmpty As Integer = 0
            Dim dgcHead As New DataGridViewComboBoxCell()
            dgcHead = dgvHGdata.Rows(0).Cells(xCol)
            dgvHGdata.Rows(1).Cells(xCol).Style.BackColor = Color.White
            If (dgcHead.Value = LocRM.GetString("myName") Or dgcHead.Value = LocRM.GetString("myDateTime") Or dgcHead.Value = LocRM.GetString("Method") Or dgcHead.Value = LocRM.GetString("Description") Or dgcHead.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or dgcHead.Value = LocRM.GetString("ValueType") Or dgcHead.Value = LocRM.GetString("Geology")) Then 'nebo prazdny string
                Continue For
            End If
            For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
                iNotEmpty += 1
                If (IsDBNull(dgvHGdata.Rows(xRow).Cells(xCol).Value) = True OrElse dgvHGdata.Rows(xRow).Cells(xCol).Value = "") Then
                    iEmpty += 1
                End If
            Next
            ' A measurement column with no filled data cell is rejected. When the grid has no data
            ' rows at all, both counts stay 0, so every measurement column is flagged.
            If iNotEmpty = iEmpty Then
                dgvHGdata.Rows(1).Cells(xCol).Style.BackColor = Color.Salmon
                dgvHGdata.Rows(1).Cells(xCol).ToolTipText = LocRM.GetString("sMsg44_fHGEdit")
                bCheckInput = False
            End If
        Next
        If bCheckInput = False Then Return bCheckInput
        'kontrola hodnot
        myStatusLabel.Text = LocRM.GetString("sMsg24_fAdd_Object")
        StatusStrip1.Refresh()

        ' Builds the exact header texts that need value checks: time, depth, value type and nine
        ' measurement parameters. Each parameter header is built as Param_name followed by
        ' Unit_water in parentheses, so a row with Param_name P and a DBNull unit gives "P ()".
        Dim sMyFields As New List(Of String)

        With sMyFields
            .Add(LocRM.GetString("myDateTime"))
            .Add(LocRM.GetString("Depth_piezo")) : .Add(LocRM.GetString("ValueType"))
            'hydrologie
            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")
            Dim sParam, sUnit As String
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "Temp_field" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "Cond_field" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "TDS_field" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "pH_field" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")
            drParamUnit = dtParamTable.Select("Uni_name = '" & "Pressure" & "'")
            sParam = CType(drParamUnit(0).Item("Param_name"), String)
            If IsDBNull(drParamUnit(0).Item("Unit_water")) = False Then
                sUnit = CType(drParamUnit(0).Item("Unit_water"), String)
            Else
                sUnit = ""
            End If
            .Add(sParam & " (" & sUnit & ")")

        End With
        ' For each expected header, finds the first column whose header text equals it exactly,
        ' and reuses iParamHG as that column index. Fields with no such column stay at -1 and are
        ' skipped.
        For xField As Integer = 0 To sMyFields.Count - 1
            iParamHG = -1
            For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
                Dim dgcHead As New DataGridViewComboBoxCell()
                dgcHead = dgvHGdata.Rows(0).Cells(xCol)
                If dgcHead.Value = sMyFields(xField) Then
                    iParamHG = xCol
                    Exit For
                End If
            Next

            If iParamHG >= 0 Then
                'kontrola datumu
                If sMyFields(xField) = LocRM.GetString("myDateTime") Then
                    ' Every data row must hold a time that IsDate accepts. The required-cell stage
                    ' has already ruled out blanks here.
                    For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
                        dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.White
                        If IsDate(dgvHGdata.Rows(xRow).Cells(iParamHG).Value) = False Then
                            dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                            dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg8_fBHinfo")
                            bCheckInput = False
                        End If
                    Next
                Else
                    For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
                        dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.White
                        ' Measurement, depth and value-type cells may be blank; a blank cell is
                        ' not checked further.
                        If IsDBNull(dgvHGdata.Rows(xRow).Cells(iParamHG).Value) = True OrElse dgvHGdata.Rows(xRow).Cells(iParamHG).Value = "" Then Continue For

                        ' Text that is not numeric is allowed only for measurement-like fields,
                        ' and only as a number with a leading < or > sign. A value type must be
                        ' purely numeric.
                        If IsNumeric(dgvHGdata.Rows(xRow).Cells(iParamHG).Value) = False Then
                            If sMyFields(xField) = LocRM.GetString("ValueType") Then
                                dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                bCheckInput = False
                                Continue For
                            End If
                            Dim sLocalValue As String = CType(dgvHGdata.Rows(xRow).Cells(iParamHG).Value, String)
                            ' Chars(0) is reached only for non-blank text, because blank cells
                            ' were skipped above.
                            If sLocalValue.Chars(0) = "<"c Or sLocalValue.Chars(0) = ">"c Then
                                Dim iPos As Integer = 1, iLen As Integer
                                ' Substring(1, Length - 1) takes everything after the sign. For
                                ' example, "<0.5" has length 4, so Substring(1, 3) gives "0.5" and
                                ' then the number 0.5.
                                iLen = sLocalValue.Length - 1

                                If IsNumeric(sLocalValue.Substring(iPos, iLen)) = False Then
                                    dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                    dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                    bCheckInput = False
                                    Continue For
                                Else
                                    Dim iNegative As Byte, dLocalValue As Double
                                    dLocalValue = CType(sLocalValue.Substring(iPos, iLen), Double)

                                    ' Select Case True runs the first case whose condition holds.
                                    ' Parameters are matched when the header contains the
                                    ' parameter's Param_name, and the Negative column of that
                                    ' parameter row says whether values below zero are allowed.
                                    Select Case True
                                        Case sMyFields(xField) = LocRM.GetString("Depth_piezo")
                                            If dLocalValue < 0 Then
                                                dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                                dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                                bCheckInput = False
                                                Continue For
                                            End If
                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Temp_field" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Temp_field" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Cond_field" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Cond_field" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "TDS_field" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "TDS_field" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "pH_field" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "pH_field" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)
                                            ' pH must lie between 0 and 14 inclusive, so ">15" or
                                            ' "<-1" is flagged. The Negative flag is still applied
                                            ' below as well.
                                            If dLocalValue < 0 Or dLocalValue > 14 Then
                                                dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                                dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg10_fASCIIDataImportOption") & "."
                                                bCheckInput = False
                                            End If

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Pressure" & "'")(0).Item("Param_name"))
                                            Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Pressure" & "'")
                                            iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                        Case Else : iNegative = 0
                                    End Select
                                    ' A Negative value of 0 forbids values below zero. For
                                    ' example, "<-2" for such a parameter is flagged with the same
                                    ' message as a negative depth.
                                    If iNegative = 0 Then
                                        If dLocalValue < 0 Then
                                            dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                            dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                            bCheckInput = False
                                        End If
                                    End If
                                End If
                            Else
                                ' Any other text that is not numeric, such as "abc" or "~5", is
                                ' rejected.
                                dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                bCheckInput = False
                            End If
                        Else
                            ' In the numeric branch the cell value is compared directly with
                            ' numbers, which is late-bound because Option Strict is Off.
                            Dim iNegative As Byte
                            Select Case True
                                Case sMyFields(xField) = LocRM.GetString("Depth_piezo")

                                    ' Depth is rejected when negative, whatever the parameter
                                    ' table says.
                                    If dgvHGdata.Rows(xRow).Cells(iParamHG).Value < 0 Then
                                        dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                        dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                        bCheckInput = False
                                    End If

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Temp" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Temp_field" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Cond" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Cond_field" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "TDS" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "TDS_field" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "pH_field" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "pH_field" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                    ' Same 0 to 14 range for pH as in the signed branch.
                                    If dgvHGdata.Rows(xRow).Cells(iParamHG).Value < 0 Or dgvHGdata.Rows(xRow).Cells(iParamHG).Value > 14 Then
                                        dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                        dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg10_fASCIIDataImportOption") & "."
                                        bCheckInput = False
                                    End If

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)

                                Case sMyFields(xField).ToString.Contains(dtParamTable.Select("Uni_name = '" & "Pressure" & "'")(0).Item("Param_name"))
                                    Dim drParamUnit() As DataRow = dtParamTable.Select("Uni_name = '" & "Pressure" & "'")
                                    iNegative = CType(drParamUnit(0).Item("Negative"), Byte)
                                Case sMyFields(xField) = LocRM.GetString("ValueType")
                                    ' The numeric code is placed straight into the filter, so 2
                                    ' becomes "ValueType = 2". A code that matches no row of
                                    ' dtValueType is flagged.
                                    Dim drParamUnit() As DataRow = dtValueType.Select("ValueType = " & dgvHGdata.Rows(xRow).Cells(iParamHG).Value)
                                    If drParamUnit.Count = 0 Then
                                        dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                        dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg48_fHGEdit")
                                        bCheckInput = False
                                    End If
                                Case Else : iNegative = 0
                            End Select
                            ' Applies the Negative rule set by the matched case. For fields that
                            ' match no case, iNegative is 0, so negatives are rejected.
                            If iNegative = 0 Then
                                If dgvHGdata.Rows(xRow).Cells(iParamHG).Value < 0 Then

                                    dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.Salmon
                                    dgvHGdata.Rows(xRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg11_fASCIIDataImportOption") & "."
                                    bCheckInput = False
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' The duplicate and database checks below convert cells to DateTime and Double, which
        ' assumes the value checks above passed.
        If bCheckInput = False Then Return bCheckInput
        'kontrola duplicit zaznamu
        myStatusLabel.Text = LocRM.GetString("sMsg7_fInklinoEdit")
        StatusStrip1.Refresh()

        ' Finds the name, time and depth columns by a case-insensitive Contains on the header
        ' text, taking the first match. iColHGbegin stays -1 when no depth column exists, and
        ' every later use of it checks for that.
        Dim iColName As Integer, iColDate As Integer
        Dim iColHGbegin As Integer = -1
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            Dim dgcHead As New DataGridViewComboBoxCell()
            dgcHead = dgvHGdata.Rows(0).Cells(xCol)
            If IsNothing(dgcHead.Value) = False Then
                If dgcHead.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then iColName = xCol : Exit For
            End If
        Next
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            Dim dgcHead As New DataGridViewComboBoxCell()
            dgcHead = dgvHGdata.Rows(0).Cells(xCol)
            If IsNothing(dgcHead.Value) = False Then
                If dgcHead.Value.ToString.ToLower.Contains(LocRM.GetString("myDateTime").ToLower) Then iColDate = xCol : Exit For
            End If
        Next
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            Dim dgcHead As New DataGridViewComboBoxCell()
            dgcHead = dgvHGdata.Rows(0).Cells(xCol)
            If IsNothing(dgcHead.Value) = False Then
                If dgcHead.Value.ToString.ToLower.Contains(LocRM.GetString("Depth_piezo").ToLower) Then iColHGbegin = xCol : Exit For
            End If
        Next

        ' Only columns whose header contains one of the nine parameter names take part in the
        ' duplicate check. Each such column is checked on its own.
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            Dim dgcHead As New DataGridViewComboBoxCell()
            dgcHead = dgvHGdata.Rows(0).Cells(xCol)
            iParamHG = -1
            If IsNothing(dgcHead.Value) = False Then
                If dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Temp_field" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Cond_field" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "TDS_field" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "pH_field" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Pressure" & "'")(0).Item("Param_name")) = True Or dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")(0).Item("Param_name")) = True Then
                    'parametr je vyplnen
                    iParamHG = xCol
                End If
            End If

            If iParamHG >= 0 Then
                Dim sVzorky As New List(Of Zaznam)

                ' Builds one record for each filled cell of the column, holding the grid row,
                ' object name, time, header text and depth. The cells involved are reset to white
                ' first.
                For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
                    If IsDBNull(dgvHGdata.Rows(xRow).Cells(iParamHG).Value) = True OrElse dgvHGdata.Rows(xRow).Cells(iParamHG).Value = "" Then Continue For
                    dgvHGdata.Rows(xRow).Cells(iColName).Style.BackColor = Color.White
                    dgvHGdata.Rows(xRow).Cells(iColDate).Style.BackColor = Color.White
                    dgvHGdata.Rows(xRow).Cells(iParamHG).Style.BackColor = Color.White

                    Dim nZaznam As New Zaznam
                    nZaznam.iRow = xRow
                    nZaznam.sObjekt = CType(dgvHGdata.Rows(xRow).Cells(iColName).Value, String)
                    nZaznam.dDate = CType(dgvHGdata.Rows(xRow).Cells(iColDate).Value, DateTime)
                    nZaznam.sParam = dgcHead.Value.ToString

                    ' A depth is read only from a filled depth cell. Otherwise -999 is used, so
                    ' two rows without a depth compare as equal depths.
                    If iColHGbegin >= 0 AndAlso IsDBNull(dgvHGdata.Rows(xRow).Cells(iColHGbegin).Value) = False AndAlso dgvHGdata.Rows(xRow).Cells(iColHGbegin).Value <> "" Then
                        dgvHGdata.Rows(xRow).Cells(iColHGbegin).Style.BackColor = Color.White
                        nZaznam.dHloubka = CType(dgvHGdata.Rows(xRow).Cells(iColHGbegin).Value, Double)
                    Else
                        nZaznam.dHloubka = -999
                    End If
                    sVzorky.Add(nZaznam)
                Next

                'kontrola duplicit vzorku
                Dim slDuplicity As List(Of Zaznam)

                ' A record counts as a duplicate when at least two records, itself included, share
                ' object, time, parameter and depth. For example, rows 3 and 7 with the same
                ' object, time and depth 2.0 in one pH column are both listed.
                slDuplicity = sVzorky.Where(Function(x) sVzorky.Where(Function(y) y.sObjekt = x.sObjekt AndAlso y.dDate = x.dDate AndAlso y.sParam = x.sParam AndAlso y.dHloubka = x.dHloubka).Count > 1).Distinct.ToList

                ' Marks the name, time, value and, when present, depth cells of every duplicate
                ' row. The stage still finishes scanning the remaining columns.
                If slDuplicity.Count > 0 Then
                    For xRow As Integer = 0 To slDuplicity.Count - 1
                        dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iColName).Style.BackColor = Color.Salmon
                        dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iColDate).Style.BackColor = Color.Salmon
                        dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iParamHG).Style.BackColor = Color.Salmon

                        dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iColName).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")
                        dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iColDate).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")
                        dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iParamHG).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")

                        If iColHGbegin >= 0 Then
                            dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iColHGbegin).Style.BackColor = Color.Salmon
                            dgvHGdata.Rows(slDuplicity(xRow).iRow).Cells(iColHGbegin).ToolTipText = LocRM.GetString("sMsg34_fHGEdit")
                        End If
                    Next
                    bCheckInput = False
                End If
            End If
        Next
        If bCheckInput = False Then Return bCheckInput
        'kontrola vazeb
        myStatusLabel.Text = LocRM.GetString("sMsg11_fInklinoEdit")
        StatusStrip1.Refresh()

        ' DateTime.Parse relies on the IsDate check passed above. The dates give the range for the
        ' sample query further down.
        Dim slDataDatumy As New List(Of DateTime)
        Dim slDataObjekty As New List(Of String)
        For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
            slDataDatumy.Add(DateTime.Parse(dgvHGdata.Rows(xRow).Cells(iColDate).Value.ToString))
            slDataObjekty.Add(dgvHGdata.Rows(xRow).Cells(iColName).Value.ToString)
        Next
        ' The distinct names become numbered parameters. With two names, the loop builds "In
        ' (@obj0, @obj1, " and the trim of two characters turns it into "In (@obj0, @obj1)".
        Dim slObjektyDistinct As List(Of String) = slDataObjekty.Distinct.ToList
        Dim psSQLWhere As String = "In ("
        For xObjekt As Integer = 0 To slObjektyDistinct.Count - 1
            psSQLWhere = psSQLWhere & "@obj" & xObjekt & ", "
        Next
        psSQLWhere = Strings.Left(psSQLWhere, Len(psSQLWhere) - 2) & ")"

        ' Fetches the objects among these names that belong to the selected area and monitoring
        ' type. The names, area and type are passed as command parameters.
        psSelection = "SELECT * FROM Objects_pnts WHERE Short_name " _
            & psSQLWhere & " AND Area = @area AND Type = @type;"

        Dim daObjects As New MySqlDataAdapter(psSelection, conn)
        For xObjekt As Integer = 0 To slObjektyDistinct.Count - 1
            daObjects.SelectCommand.Parameters.AddWithValue("@obj" & xObjekt, slObjektyDistinct(xObjekt))
        Next
        daObjects.SelectCommand.Parameters.AddWithValue("@area", CStr(cbArea.SelectedItem))
        daObjects.SelectCommand.Parameters.AddWithValue("@type", CStr(cbMonit.SelectedItem))
        Dim dtObjects As New DataTable

        dtObjects.Clear()
        daObjects.Fill(dtObjects)

        ' Every distinct name must match exactly one returned row. For example, three names with
        ' one unknown return two rows, so the method shows a message and returns False.
        If dtObjects.Rows.Count <> slObjektyDistinct.Count Then
            MsgBox(LocRM.GetString("sMsg12_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If


        ' Reference levels are required only when some header equals, ignoring case, the ParamUnit
        ' of the Waterlevel parameter row.
        Dim bSheetGeneralCheck As Boolean = False
        Dim drCheck() As DataRow
        ' drParamRow is reused in the last stage for the matched parameter row.
        Dim drParamRow() As DataRow = dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")
        For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
            Dim dgcHead As New DataGridViewComboBoxCell()
            dgcHead = dgvHGdata.Rows(0).Cells(xCol)
            If IsNothing(dgcHead.Value) = False Then
                If dgcHead.Value.ToString.ToLower = drParamRow(0).Item("ParamUnit").ToString.ToLower Then bSheetGeneralCheck = True : Exit For
            End If
        Next
        If bSheetGeneralCheck = True Then
            Dim psSQLWhereOID As String = "In ("

            ' The OID values come from the objects query above and are written inline into the IN
            ' list.
            For xObject As Integer = 0 To dtObjects.Rows.Count - 1
                psSQLWhereOID += dtObjects.Rows(xObject).Item("OID") & ", "
            Next
            psSQLWhereOID = Strings.Left(psSQLWhereOID, Len(psSQLWhereOID) - 2) & ")"

            psSelection = "SELECT * FROM ObjectsRL WHERE OID " _
                & psSQLWhereOID & ";"
            Dim daRLs As New MySqlDataAdapter(psSelection, conn)
            Dim dtRLs As New DataTable

            dtRLs.Clear()
            daRLs.Fill(dtRLs)

            For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
                ' Finds the object row by name, ignoring case. The objects stage above has already
                ' matched every name of the grid.
                Dim drObject As DataRow = dtObjects.Rows.Cast(Of DataRow)().LastOrDefault(Function(r) String.Equals(r.Item("Short_name").ToString, dgvHGdata.Rows(xRow).Cells(iColName).Value.ToString, StringComparison.CurrentCultureIgnoreCase))
                ' Takes the latest reference-level row dated at or before the sample time. For
                ' example, levels dated t1 and t3 with a sample at t2 give t1, while a sample
                ' before t1 gives nothing and its name cell is flagged.
                Dim drRLs As DataRow = dtRLs.Select("OID = " & drObject.Item("OID") & " AND myDate <= '" & dgvHGdata.Rows(xRow).Cells(iColDate).Value.ToString & "'", "myDate ASC").LastOrDefault
                If IsNothing(drRLs) Then
                    dgvHGdata.Rows(xRow).Cells(iColName).Style.BackColor = Color.Salmon
                    dgvHGdata.Rows(xRow).Cells(iColName).ToolTipText = LocRM.GetString("sMsg107_fHGEdit")
                    bCheckInput = False
                End If
            Next
        End If
        If bCheckInput = False Then Return bCheckInput

        'kontrola vazeb na zaznamy ve vzorkovacich datech
        myStatusLabel.Text = LocRM.GetString("sMsg8_fInklinoEdit")
        StatusStrip1.Refresh()
        ' Reads stored samples for the same objects, area and type, limited to the earliest to
        ' latest time in the grid. psSQLWhere is reused, so the @obj parameters are added again to
        ' the new adapter.
        psSelection = "SELECT OID, Object, myDate, Parameter, Depth FROM vSampleValue_" & UserName & " WHERE Object " _
            & psSQLWhere & " AND Area = @area AND myType = @type" _
            & " AND myDate >= '" _
            & Format(slDataDatumy.Min, "yyyy-MM-dd HH:mm:ss") & "' AND myDate <= '" & Format(slDataDatumy.Max, "yyyy-MM-dd HH:mm:ss") & "';"
        daObjects = New MySqlDataAdapter(psSelection, conn)
        For xObjekt As Integer = 0 To slObjektyDistinct.Count - 1
            daObjects.SelectCommand.Parameters.AddWithValue("@obj" & xObjekt, slObjektyDistinct(xObjekt))
        Next
        daObjects.SelectCommand.Parameters.AddWithValue("@area", CStr(cbArea.SelectedItem))
        daObjects.SelectCommand.Parameters.AddWithValue("@type", CStr(cbMonit.SelectedItem))
        dtObjects = New DataTable
        dtObjects.Clear()
        daObjects.Fill(dtObjects)

        Dim lsObjectDepth As New List(Of ObjectDepth)

        ' Keeps only stored samples that have a depth. Objects whose existing samples carry depths
        ' must also receive a depth in new rows.
        For xRow As Integer = 0 To dtObjects.Rows.Count - 1
            Dim nObjectDepth As New ObjectDepth
            If IsDBNull(dtObjects.Rows(xRow).Item("Depth")) = False Then
                nObjectDepth.sObject = CType(dtObjects.Rows(xRow).Item("Object"), String)
                nObjectDepth.dDepth = CType(dtObjects.Rows(xRow).Item("Depth"), Double)
                lsObjectDepth.Add(nObjectDepth)
            End If
        Next
        Dim lsHGdata As New List(Of ObjectDepth)
        lsHGdata = lsObjectDepth.Distinct.ToList

        ' For each grid row whose object appears among those depth-bearing samples, a depth is
        ' required. The first stage turned blank text into DBNull, so IsDBNull covers empty cells
        ' here.
        For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
            For xVzorek As Integer = 0 To lsHGdata.Count - 1
                If dgvHGdata.Rows(xRow).Cells(iColName).Value = lsHGdata(xVzorek).sObject Then
                    If iColHGbegin >= 0 Then
                        dgvHGdata.Rows(xRow).Cells(iColHGbegin).Style.BackColor = Color.White
                        If IsDBNull(dgvHGdata.Rows(xRow).Cells(iColHGbegin).Value) Then
                            dgvHGdata.Rows(xRow).Cells(iColHGbegin).Style.BackColor = Color.Salmon
                            dgvHGdata.Rows(xRow).Cells(iColHGbegin).ToolTipText = LocRM.GetString("sMsg39_fHGEdit")
                            bCheckInput = False
                        End If
                    Else
                        ' Without a depth column, the error goes on the name cell. The message is
                        ' added after any tooltip already there, separated by "; ".
                        Dim sTip As String = LocRM.GetString("sMsg39_fHGEdit")
                        If IsNothing(dgvHGdata.Rows(xRow).Cells(iColName).ToolTipText) = True OrElse dgvHGdata.Rows(xRow).Cells(iColName).ToolTipText = "" Then
                        Else
                            sTip = dgvHGdata.Rows(xRow).Cells(iColName).ToolTipText & "; " & LocRM.GetString("sMsg39_fHGEdit")
                        End If
                        dgvHGdata.Rows(xRow).Cells(iColName).Style.BackColor = Color.Salmon
                        dgvHGdata.Rows(xRow).Cells(iColName).ToolTipText = sTip
                        bCheckInput = False
                    End If

                End If
            Next
        Next
        If bCheckInput = False Then Return bCheckInput
        'kontrola existujicich zaznamu ve vzorkovacich datech
        If dtObjects.Rows.Count > 0 Then
            ' Highlights measurement cells whose object, time and parameter, and also depth when
            ' one is given, already exist in the stored samples. This stage never sets bCheckInput
            ' to False, so such values are marked but not rejected.
            For xRow As Integer = 2 To dgvHGdata.Rows.Count - 1
                For xCol As Integer = 0 To dgvHGdata.Columns.Count - 1
                    Dim dgcHead As New DataGridViewComboBoxCell()
                    ' TryCast yields Nothing if a header cell is not a combo cell.
                    dgcHead = TryCast(dgvHGdata.Rows(0).Cells(xCol), DataGridViewComboBoxCell)
                    If IsNothing(dgcHead.Value) = False Then
                        If dgcHead.Value.ToString.ToLower = LocRM.GetString("myDateTime").ToLower _
                            OrElse dgcHead.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") _
                            OrElse dgcHead.Value.ToString.ToLower = LocRM.GetString("myName").ToLower _
                            OrElse dgcHead.Value.ToString.ToLower = LocRM.GetString("Depth_piezo").ToLower _
                            OrElse dgcHead.Value.ToString.ToLower = LocRM.GetString("Method").ToLower _
                            OrElse dgcHead.Value.ToString.ToLower = LocRM.GetString("Description").ToLower _
                            OrElse dgcHead.Value.ToString.ToLower = LocRM.GetString("ValueType").ToLower _
                            OrElse dgcHead.Value.ToString.ToLower = LocRM.GetString("Geology").ToLower Then
                            Continue For
                        Else
                            Dim dCheckDate As DateTime
                            Dim sCheckDate, sCheckObject, sCheckParam As String
                            dCheckDate = DateTime.Parse(dgvHGdata.Rows(xRow).Cells(iColDate).Value.ToString)
                            sCheckDate = Format(dCheckDate, "yyyy-MM-dd HH:mm:ss")
                            ' Doubling each single quote keeps the name literal inside the
                            ' DataTable filter, so A'1 becomes A''1.
                            sCheckObject = dgvHGdata.Rows(xRow).Cells(iColName).Value.ToString.Replace("'", "''")
                            ' Reduces the header text to the bare Param_name stored in the
                            ' samples. A column that matches none of the nine parameters gets ""
                            ' and so matches no stored row.
                            Select Case True
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "Waterlevel" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "Flow_rate" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Temp_field" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "Temp_field" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Cond_field" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "Cond_field" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "TDS_field" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "TDS_field" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "pH_field" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "pH_field" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "ORP_field" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "Dis_oxygen_field" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case dgcHead.Value.ToString.Contains(dtParamTable.Select("Uni_name = '" & "Pressure" & "'")(0).Item("Param_name"))
                                    drParamRow = dtParamTable.Select("Uni_name = '" & "Pressure" & "'")
                                    sCheckParam = drParamRow(0).Item("Param_name")
                                Case Else : sCheckParam = ""
                            End Select
                            drCheck = dtObjects.Select("Object = '" & sCheckObject & "' AND myDate = '" & sCheckDate & "' AND Parameter = '" & sCheckParam & "'")
                            ' With a filled depth cell the match also needs an equal depth. Otherwise
                            ' object, time and parameter are enough.
                            If iColHGbegin >= 0 AndAlso IsDBNull(dgvHGdata.Rows(xRow).Cells(iColHGbegin).Value) = False AndAlso dgvHGdata.Rows(xRow).Cells(iColHGbegin).Value <> "" Then
                                Dim dCheckDepth As Double

                                ' The depth text is read as a number through
                                ' GetNumberFromString_NoTry and its Value, and that number is then
                                ' written into the filter.
                                dCheckDepth = GetNumberFromString_NoTry(CType(dgvHGdata.Rows(xRow).Cells(iColHGbegin).Value, String)).Value

                                drCheck = dtObjects.Select("Object = '" & sCheckObject & "' AND myDate = '" & sCheckDate & "' AND Parameter = '" & sCheckParam & "' AND Depth = '" & dCheckDepth & "'")
                            End If
                            If drCheck.Count > 0 Then
                                dgvHGdata.Rows(xRow).Cells(xCol).Style.BackColor = Color.LightYellow
                                ' The italic font is created once from the grid's font and kept in
                                ' fntExistingValue, so later cells and later calls share the same
                                ' Font object.
                                If fntExistingValue Is Nothing Then fntExistingValue = New System.Drawing.Font(Me.dgvHGdata.Font, FontStyle.Italic)
                                dgvHGdata.Rows(xRow).Cells(xCol).Style.Font = fntExistingValue
                            End If
                        End If
                    End If
                Next
            Next
        End If

        ' Puts the default cursor back once validation has run through every stage.
        Cursor.Current = Cursors.Default

        ' Every stage that can fail returns early when it does, so the value returned here is
        ' True, and any light-yellow marks are only hints.
        Return bCheckInput
    End Function


End Class
