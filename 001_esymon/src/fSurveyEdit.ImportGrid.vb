' Loads a DataTable of imported survey rows into the dgvNewData grid, picks a parameter for each
' column from the header text, and checks the form and the column mapping before the data is used.
' FillDgvImport turns row 0 of the grid into combo cells and copies the table into rows 1 onward,
' so row 1 holds the table's first row, read as headers. KontrolaDGV later reads those row 0 combo
' cells and matches them against the same item texts built from LocRM and dtParameters. That only
' works if FillDgvImport has built the grid in that shape first. The remaining helpers check the
' form's selections, clear cell colouring, parse time strings and reduce number strings to digits
' and a decimal separator.
Imports DocumentFormat.OpenXml
Imports System.Globalization

Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

    'tabulka so stlpcami parametrov pre vnutorny DGV s datami merania

    'flag o nahravani

    ''' <summary>
    ''' Sub naplni vnutorny DGV pre vkladanie novych merani a bodov. Nutny import dt parametrov s popisom podla logiky inych modulov progy
    ''' </summary>
    Private Sub FillDgvImport(ByVal dt As DataTable)
        ' With no columns the sub returns before bUploadingFlag is touched, and the grid keeps its
        ' previous content.
        If dt.Columns.Count = 0 Then Exit Sub

        ' bUploadingFlag stays True while the grid is being rebuilt and is set back to False only
        ' on the last line of this sub.
        bUploadingFlag = True
        Dim sNazov As String
        Dim sJednotka As String
        Dim adr() As DataRow

        ' The data source and all rows and columns are dropped so that columns can be added by
        ' hand to match dt; the table itself is kept in Tag.
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        dgvNewData.Tag = dt
        dgvNewData.EditMode = DataGridViewEditMode.EditOnEnter

        'Naplnenie Columns ako v dt
        For c As Integer = 0 To dt.Columns.Count - 1
            ' Columns are named Col1, Col2 and so on with blank header text. Sorting is turned off
            ' so a sort cannot move the parameter row or the header row away from the top.
            dgvNewData.Columns.Add("Col" & c + 1, "")
            dgvNewData.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Vytvorim prvy riadok
        dgvNewData.Rows.Add(1)


        For c As Integer = 0 To dt.Columns.Count - 1
            Dim cb As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            ' Row 0 becomes the parameter row: each of its cells is replaced by a combo cell.
            ' KontrolaDGV relies on this when it casts row 0 cells back to combo cells.
            dgvNewData.Rows(0).Cells(c) = cb
        Next

        'Naplnenie combo boxov v prvom row parametrami. Pre vsetky boxy v DGV
        For c As Integer = 0 To dt.Columns.Count - 1
            Dim cbParam As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            ' The new cell made on the line above is thrown away; the items below are added to the
            ' combo cell that already sits in the grid.
            cbParam = dgvNewData.Rows(0).Cells(c)
            'Definovanie poloziek vo vnutornych Combo boxoch
            cbParam.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cbParam.Items.Add(LocRM.GetString("myName"))
            cbParam.Items.Add(LocRM.GetString("myDateTime"))
            cbParam.Items.Add(LocRM.GetString("myDate"))
            cbParam.Items.Add(LocRM.GetString("myTime"))

            'Tu sa naplnia parametre z parametrov
            For i As Integer = 0 To dtParameters.Rows.Count - 1
                sNazov = dtParameters.Rows(i).Item("Param_name")
                If Not IsDBNull(dtParameters.Rows(i).Item("Unit_soil")) Then
                    sJednotka = dtParameters.Rows(i).Item("Unit_soil")
                Else
                    ' A missing unit still gives the item text "name ()", so the strings built
                    ' later for auto-selection match this list exactly.
                    sJednotka = ""
                End If
                cbParam.Items.Add(sNazov & " (" & sJednotka & ")")
            Next

            For i As Integer = 0 To dtParameters.Rows.Count - 1
                cbParam.Items.Add(dtParameters.Rows(i).Item("Param_name").ToString)
            Next


            cbParam.Items.Add(LocRM.GetString("ValueType"))
            cbParam.Items.Add(LocRM.GetString("Method"))
            cbParam.Items.Add(LocRM.GetString("Geology"))
            cbParam.Items.Add(LocRM.GetString("Description"))
        Next


        For r As Integer = 0 To dt.Rows.Count - 1
            'Pridame riadok najprv
            dgvNewData.Rows.Add(1)
            For c As Integer = 0 To dt.Columns.Count - 1
                ' Table row r goes to grid row r + 1, because row 0 is taken by the combo cells.
                dgvNewData.Rows(r + 1).Cells(c).Value = dt.Rows(r).Item(c)
            Next
            dgvNewData.Rows(r + 1).ReadOnly = False
        Next

        'Autoselect items according to header
        For i As Integer = 0 To dt.Columns.Count - 1
            Dim cbParam As New DataGridViewComboBoxCell
            cbParam = TryCast(dgvNewData.Rows(0).Cells(i), DataGridViewComboBoxCell)
            If cbParam IsNot Nothing Then
                ' With no data rows there is no header row to read, so every column defaults to
                ' item 0.
                If dt.Rows.Count = 0 Then cbParam.Value = cbParam.Items(0) : Continue For
                Select Case True
                    ' Select Case True runs only the first Case whose header test is True, so the
                    ' order of these tests decides which one wins. Row 1 holds the first row of
                    ' dt, used as header text.
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("č. bodu")
                        cbParam.Value = cbParam.Items(1)
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("dátum")
                        cbParam.Value = cbParam.Items(2)
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("ys-jtsk [m]")
                        Try
                            ' Each coordinate or flag header is mapped through its Uni_name in
                            ' dtParameters. If no row matches, adr(0) throws, and the Catch falls
                            ' back to item 0. The value is rebuilt as "name (unit)" so it equals
                            ' an item added above.
                            adr = dtParameters.Select("Uni_name = 'X_survey'")
                            sJednotka = ""
                            If Not IsDBNull(adr(0).Item("Unit_soil")) Then _
                                sJednotka = adr(0).Item("Unit_soil")
                            cbParam.Value = adr(0).Item("Param_name") & " (" & sJednotka & ")"
                        Catch ex As Exception
                            cbParam.Value = cbParam.Items(0)
                        End Try
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("xs-jtsk [m]")
                        Try
                            adr = dtParameters.Select("Uni_name = 'Y_survey'")
                            sJednotka = ""
                            If Not IsDBNull(adr(0).Item("Unit_soil")) Then _
                                sJednotka = adr(0).Item("Unit_soil")
                            cbParam.Value = adr(0).Item("Param_name") & " (" & sJednotka & ")"
                        Catch ex As Exception
                            cbParam.Value = cbParam.Items(0)
                        End Try
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("zbpv [m]")
                        Try
                            adr = dtParameters.Select("Uni_name = 'Z_survey'")
                            sJednotka = ""
                            If Not IsDBNull(adr(0).Item("Unit_soil")) Then _
                                sJednotka = adr(0).Item("Unit_soil")
                            cbParam.Value = adr(0).Item("Param_name") & " (" & sJednotka & ")"
                        Catch ex As Exception
                            cbParam.Value = cbParam.Items(0)
                        End Try
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("my [mm]")
                        Try
                            adr = dtParameters.Select("Uni_name = 'mx_survey'")
                            sJednotka = ""
                            If Not IsDBNull(adr(0).Item("Unit_soil")) Then _
                                sJednotka = adr(0).Item("Unit_soil")
                            cbParam.Value = adr(0).Item("Param_name") & " (" & sJednotka & ")"
                        Catch ex As Exception
                            cbParam.Value = cbParam.Items(0)
                        End Try
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("mx [mm]")
                        Try
                            adr = dtParameters.Select("Uni_name = 'my_survey'")
                            sJednotka = ""
                            If Not IsDBNull(adr(0).Item("Unit_soil")) Then _
                                sJednotka = adr(0).Item("Unit_soil")
                            cbParam.Value = adr(0).Item("Param_name") & " (" & sJednotka & ")"
                        Catch ex As Exception
                            cbParam.Value = cbParam.Items(0)
                        End Try
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("mz [mm]")
                        Try
                            adr = dtParameters.Select("Uni_name = 'mz_survey'")
                            sJednotka = ""
                            If Not IsDBNull(adr(0).Item("Unit_soil")) Then _
                                sJednotka = adr(0).Item("Unit_soil")
                            cbParam.Value = adr(0).Item("Param_name") & " (" & sJednotka & ")"
                        Catch ex As Exception
                            cbParam.Value = cbParam.Items(0)
                        End Try
                    Case dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower().Contains("nul.meranie") 'Zero_flag
                        Try
                            adr = dtParameters.Select("Uni_name = 'Zero_flag'")
                            sJednotka = ""
                            If Not IsDBNull(adr(0).Item("Unit_soil")) Then _
                                sJednotka = adr(0).Item("Unit_soil")
                            cbParam.Value = adr(0).Item("Param_name") & " (" & sJednotka & ")"
                        Catch ex As Exception
                            cbParam.Value = cbParam.Items(0)
                        End Try
                    Case Else
                        ' Fallback matching walks the items in list order and takes the first one
                        ' whose text contains the header, or is contained in it, ignoring case.
                        ' For example, the header "depth" would select an item "Depth (m)". An
                        ' empty header is contained in item 0's text, so it gives item 0.
                        Dim bChecked As Boolean = False
                        Dim sTemp As String = ""
                        For j As Integer = 0 To cbParam.Items.Count - 1
                            Dim strValue As String = dgvNewData.Rows(1).Cells(i).Value.ToString().ToLower()
                            If cbParam.Items(j).ToString.ToLower.Contains(strValue) Or strValue.Contains(cbParam.Items(j).ToString.ToLower) Or cbParam.Items(j).ToString.ToLower = strValue Then
                                sTemp = cbParam.Items(j).ToString
                                bChecked = True
                                Exit For
                            End If
                        Next
                        If bChecked Then
                            cbParam.Value = sTemp
                        Else
                            cbParam.Value = cbParam.Items(0)
                        End If
                End Select
            End If
        Next

        ' Row 0 is labelled as the parameter row. Row 1 is labelled as the header row only if it
        ' exists.
        dgvNewData.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        If dt.Rows.Count > 0 Then dgvNewData.Rows(1).HeaderCell.Value = LocRM.GetString("Header")

        dgvNewData.RowHeadersWidth = 80
        dgvNewData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' The real column headers are blank, so they are kept short and fixed in height; the combo
        ' row does their job.
        dgvNewData.ColumnHeadersHeight = 12

        PublicSubsFcsVars.GenerateNumOfRows(dgvNewData)

        bUploadingFlag = False

    End Sub

    ''' <summary>
    ''' Sub pre vycistenie DGV od obarveni na cervene - skor to spravil v povodnftom DGV v TP funkcie
    ''' </summary>
    Private Sub VycistitDGV(ByVal dgv As DataGridView)

        ' Every cell of any grid gets a white background and an empty tooltip, which undoes the
        ' red marking of invalid cells. The refresh repaints the grid at once.
        For c As Integer = 0 To dgv.Columns.Count - 1
            For r As Integer = 0 To dgv.Rows.Count - 1
                dgv.Rows(r).Cells(c).Style.BackColor = Color.White
                dgv.Rows(r).Cells(c).ToolTipText = ""
            Next
        Next
        dgv.Refresh()
    End Sub

    ''' <summary>
    ''' Checks in turn that an area, a monitoring item and an author are chosen. The first one
    ''' missing shows its own message and returns False, so the later checks are not reached.
    ''' </summary>
    Private Function KontrolaNewPointData() As Boolean

        If IsNothing(cbArea.SelectedItem) _
            Or cbArea.SelectedItem = "" Then
            MsgBox(LocRM.GetString("sMsg1_fConvergence") _
                   , MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Return False
        End If

        If IsNothing(cbMonit.SelectedItem) _
            Or cbMonit.SelectedItem = "" Then
            MsgBox(LocRM.GetString("sMsg2_fConvergence") _
                   , MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Return False
        End If

        If IsNothing(cbAuthor.SelectedItem) _
            Or cbAuthor.SelectedItem = "" Then
            MsgBox(LocRM.GetString("sMsg33_fConvergence") _
                   , MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Return False
        End If

        'Vsetko je OK
        Return True

    End Function

    ''' <summary>
    ''' Funkcia na ziskanie cisla u desatinneho parametra zo stringu
    ''' </summary>
    Public Shared Function RemoveSpecialCharactersFromNumber(str As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim dc As CultureInfo
        ' The culture is built from the current thread culture's name, so the separator written
        ' out follows the user's regional settings.
        dc = New CultureInfo(Threading.Thread.CurrentThread.CurrentCulture.Name)

        Dim dec As String
        dec = dc.NumberFormat.NumberDecimalSeparator

        For Each c As Char In str
            ' Only digits, the minus sign and a decimal separator are kept. A "." or "," is
            ' written as the current culture's decimal separator. With "," as the separator,
            ' "1 234,5 m" gives "1234,5" and "-3.2" gives "-3,2". Empty input gives "".
            If (c >= "0"c AndAlso c <= "9"c) OrElse c = "-"c Then
                sb.Append(c)
            ElseIf c = CChar(dec) OrElse c = "."c OrElse c = ","c Then
                ' CChar keeps only the first character of the separator string.
                sb.Append(CChar(dec))
            End If
        Next

        Return sb.ToString
    End Function

    ''' <summary>
    ''' TimeSpan.TryParse uses the current culture; for example "12:30" gives True and "abc" gives
    ''' False. The parsed value is discarded.
    ''' </summary>
    Private Function IsValidTimeFormat(ByVal input As String) As Boolean
        Dim dummyOutput As TimeSpan
        Return TimeSpan.TryParse(input, dummyOutput)
    End Function

    ''' <summary>
    ''' Validates the column mapping in the row 0 combo cells before moving on. The checks run in
    ''' this order: no empty cell, every required item used, no duplicates, and at least one
    ''' measured value. The first failure shows a message and returns False.
    ''' </summary>
    Private Function KontrolaDGV(ByVal dgv As DataGridView) As Boolean


        Dim sNazov As Object
        Dim sJednotka As Object

        'Vykonat vsetky potrebne kontroly pri prechod na dalsi krok - 
        'Nesmie byt prazdny ziadny z combo boxov
        Dim j = 0
        For c As Integer = 0 To dgv.Columns.Count - 1
            Dim cbParam As New DataGridViewComboBoxCell
            cbParam = dgv.Rows(0).Cells(c)
            If IsNothing(cbParam.Value) Then
                ' The column number in the message is 1-based, so c = 0 is reported as column 1.
                MsgBox(LocRM.GetString("sMsg18_fConvergence") & c + 1, MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
                Return False
            End If
        Next


        'Tu sa budu popisovat mozne volebne parametre	
        Dim listParam As New List(Of String)
        ' Required items are the name, the date and time entries, and every parameter in its "name
        ' (unit)" form. The plain-name items and the four descriptive entries are not required.
        listParam.Add(LocRM.GetString("myName"))
        listParam.Add(LocRM.GetString("myDateTime"))
        listParam.Add(LocRM.GetString("myDate"))
        listParam.Add(LocRM.GetString("myTime"))

        'Tu sa naplnia parametre z parametrov
        For i As Integer = 0 To dtParameters.Rows.Count - 1
            sNazov = dtParameters.Rows(i).Item("Param_name")
            If Not IsDBNull(dtParameters.Rows(i).Item("Unit_soil")) Then
                sJednotka = dtParameters.Rows(i).Item("Unit_soil")
            Else
                sJednotka = ""
            End If
            listParam.Add(sNazov & " (" & sJednotka & ")")
        Next

        For c As Integer = 0 To dgv.Columns.Count - 1
            'Kazdy combo box musi byt definovany
            Dim cbParam As New DataGridViewComboBoxCell
            cbParam = dgv.Rows(0).Cells(c)
            If Not IsNothing(cbParam.Value) Then
                ' The list is walked backwards so that RemoveAt does not skip the entry after a
                ' removed one. A selection removes every entry whose text it contains, ignoring
                ' case, so one choice can tick off several entries. Choosing date and time also
                ' removes the separate date and time entries; these sit after it in the list and
                ' have already been visited.
                For i As Integer = listParam.Count - 1 To 0 Step -1
                    If cbParam.Value.ToString.ToLower.Contains(listParam(i).ToLower) Then
                        If listParam(i) = LocRM.GetString("myDateTime") Then
                            listParam.Remove(LocRM.GetString("myDate"))
                            listParam.Remove(LocRM.GetString("myTime"))
                        End If
                        listParam.RemoveAt(i)
                    End If
                Next
            End If
        Next

        ' Whatever is left was chosen in no column. All of it is listed in one message, one entry
        ' per line.
        If listParam.Count > 0 Then
            Dim text As String
            text = LocRM.GetString("sMsg19_fConvergence") & ": "
            For i As Integer = 0 To listParam.Count - 1
                text = text + listParam(i) + vbNewLine
            Next
            MsgBox(text, MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Return False
        End If

        'Nesmu su duplicitne parametre v Combo boxoch
        j = 0
        ' j goes up together with c, so each column is compared only with the columns to its
        ' right. With three columns the pairs checked are 1–2, 1–3 and 2–3.
        For c As Integer = j To dgv.Columns.Count - 1
            Dim cbParam As New DataGridViewComboBoxCell
            cbParam = dgv.Rows(0).Cells(c)
            If j < dgv.Columns.Count - 1 Then
                For next_var As Integer = j + 1 To dgv.Columns.Count - 1
                    Dim cbParamNext As New DataGridViewComboBoxCell
                    cbParamNext = dgv.Rows(0).Cells(next_var)
                    ' Any number of columns may share the import option value. Any other value
                    ' appearing twice fails, and the message names both columns.
                    If cbParam.Value = cbParamNext.Value AndAlso Not cbParam.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                        MsgBox(LocRM.GetString("sMsg20_fConvergence") & c + 1 & " & " & next_var + 1 & ": " & cbParam.Value, MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
                        Return False
                    End If
                Next
                j = j + 1
            End If
        Next

        'Popisiem aspon Value type 
        Dim bValueType As Boolean = False
        ' The first column whose value is none of the name, date, time, date and time, Description
        ' or import option entries counts as a measured value and ends the search. The first four
        ' are compared ignoring case; the last two must match exactly.
        For i As Integer = 0 To dgv.Columns.Count - 1
            Dim cbParam As New DataGridViewComboBoxCell
            cbParam = dgv.Rows(0).Cells(i)
            If Not IsNothing(cbParam.Value) Then
                If cbParam.Value.ToString().ToLower() = LocRM.GetString("myName").ToLower() Then
                    Continue For
                End If
                If cbParam.Value.ToString().ToLower() = LocRM.GetString("myDateTime").ToLower() Then
                    Continue For
                End If
                If cbParam.Value.ToString().ToLower() = LocRM.GetString("myDate").ToLower() Then
                    Continue For
                End If
                If cbParam.Value.ToString().ToLower() = LocRM.GetString("myTime").ToLower() Then
                    Continue For
                End If
                If cbParam.Value = LocRM.GetString("Description") Then
                    Continue For
                End If
                If cbParam.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                    Continue For
                End If


                bValueType = True
                Exit For
            End If
        Next
        ' If every column holds only identifying or descriptive entries, there is nothing to
        ' store, so validation fails.
        If Not bValueType Then
            MsgBox(LocRM.GetString("sMsg21_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Return False
        End If


        Return True
    End Function


End Class
