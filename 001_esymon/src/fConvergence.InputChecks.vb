' Validates what the user enters on the convergence form before a new point is stored or a grid of
' imported measurements is accepted. KontrolaNewPointData checks the combo selections and, outside
' import, the point ID and X/Y/Z text, querying PublicSubsFcsVars.conn for an ID clash.
' KontrolaDGV checks row 0 of dgvImportData, where a combo cell assigns a role to each column, and
' KontrolaObjektDatumuCas then checks the data cells of the object, date and time columns.
' Failures are reported through message boxes whose text comes from PublicSubsFcsVars.LocRM, and
' VycistitDGV clears the cell colours and tooltips that KontrolaObjektDatumuCas leaves on bad
' cells.
Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False at the first failed check, after showing its message and usually switching
    ''' TabControl2 to tpNew so the faulty field is visible. With bImport True, only the five combo
    ''' selections are checked; the point ID and coordinates are skipped.
    ''' </summary>
    Private Function KontrolaNewPointData(bImport As Boolean) As Boolean

        If IsNothing(cbArea.SelectedItem) Or cbArea.SelectedItem = "" Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            TabControl2.SelectedTab = tpNew
            Return False
        End If

        If IsNothing(cbMonit.SelectedItem) Or cbMonit.SelectedItem = "" Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            TabControl2.SelectedTab = tpNew
            Return False
        End If

        If IsNothing(cbTunnelTube.SelectedItem) Or cbTunnelTube.SelectedItem = "" Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            TabControl2.SelectedTab = tpNew
            Return False
        End If

        If IsNothing(cbTunnelMouth.SelectedItem) Or cbTunnelMouth.SelectedItem = "" Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            TabControl2.SelectedTab = tpNew
            Return False
        End If

        ' Unlike the checks above, a missing author leaves the selected tab unchanged.
        If IsNothing(cbAuthor.SelectedItem) Or cbAuthor.SelectedItem = "" Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg33_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            Return False
        End If

        If bImport = False Then

            '*******************************************************************************
            'KONTROLA ZADANI IDECKA BODU
            If tbPointIDAdd.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                TabControl2.SelectedTab = tpNew
                Return False
            End If

            'kontrola na ilegalni znaky
            For Each c As Char In {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c, "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "."c, "<"c, ">"c, ","c}
                ' Any single listed character rejects the ID, so "P.12" fails on the dot and
                ' "A(1)" fails on the parenthesis.
                If tbPointIDAdd.Text.Contains(c) Then
                    MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg6_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                    tbPointIDAdd.Focus()
                    tbPointIDAdd.SelectAll()
                    TabControl2.SelectedTab = tpNew
                    Return False
                End If
            Next

            'Kontrola zda PointID neni klicove slovo
            If PublicSubsFcsVars.sKeyWords.Contains(tbPointIDAdd.Text.ToUpper) Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg7_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                TabControl2.SelectedTab = tpNew
                Return False
            End If

            'kontrola na zadany PointID - zda neni jiz jindy pouzit
            Dim SQL As String
            ' A clash means the same short name within the same area, tube and mouth; cbMonit is
            ' not part of the filter, so the monitoring selection does not make an otherwise equal
            ' ID unique. All four values go in as parameters rather than being joined into the SQL
            ' text.
            SQL = "SELECT * FROM Objects_pnts INNER JOIN ObjectsRL ON Objects_pnts.OID = ObjectsRL.OID WHERE Area = @Area" _
            & " AND Objects_pnts.Short_name = @ShortName AND Tube = @Tube AND Mouth = @Mouth;"
            Dim da
            da = New MySql.Data.MySqlClient.MySqlDataAdapter(SQL, PublicSubsFcsVars.conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
            da.SelectCommand.Parameters.AddWithValue("@ShortName", tbPointIDAdd.Text)
            da.SelectCommand.Parameters.AddWithValue("@Tube", CStr(cbTunnelTube.SelectedItem))
            da.SelectCommand.Parameters.AddWithValue("@Mouth", CStr(cbTunnelMouth.SelectedItem))
            Dim dt
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            ' Any returned row, one or several, rejects the ID; the message names the rejected ID
            ' between quotes.
            If dt.Rows.Count > 0 Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("PointID") & " '" & tbPointIDAdd.Text & "' " & PublicSubsFcsVars.LocRM.GetString("sMsg8_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                TabControl2.SelectedTab = tpNew
                Return False
            End If
            '*******************************************************************************

            'KONTROLA ZADANI X
            If tbX.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg9_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                TabControl2.SelectedTab = tpNew
                Return False
            End If
            ' The trimmed text is written back into the box, so the user sees it without
            ' surrounding spaces even if a later check fails.
            tbX.Text = tbX.Text.Trim
            RemoveSpecialCharactersFromNumber(tbX.Text)
            ' IsNumeric reads tbX.Text under the current culture, so whether "1,5" passes depends
            ' on that culture's separators.
            If IsNumeric(tbX.Text) = False Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg10_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                tbX.SelectAll()
                tbX.Select()
                TabControl2.SelectedTab = tpNew
                Return False
            End If
            '*******************************************************************************

            'KONTROLA ZADANI Y
            If tbY.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg11_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                TabControl2.SelectedTab = tpNew
                Return False
            End If
            tbY.Text = tbY.Text.Trim
            RemoveSpecialCharactersFromNumber(tbY.Text)
            ' Same empty, trim and numeric sequence as for X, with Y's own messages.
            If IsNumeric(tbY.Text) = False Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg12_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                tbY.SelectAll()
                tbY.Select()
                TabControl2.SelectedTab = tpNew
                Return False
            End If
            '*******************************************************************************

            'KONTROLA ZADANI Z
            If tbZ.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg13_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                TabControl2.SelectedTab = tpNew
                Return False
            End If
            tbZ.Text = tbZ.Text.Trim
            RemoveSpecialCharactersFromNumber(tbZ.Text)
            ' Same sequence again for Z; passing it is the last step before the method returns
            ' True.
            If IsNumeric(tbZ.Text) = False Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg14_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                tbZ.SelectAll()
                tbZ.Select()
                TabControl2.SelectedTab = tpNew
                Return False
            End If
            '*******************************************************************************
        End If

        Return True
    End Function
    ''' <summary>
    ''' Builds a new string from the digits and the culture's decimal separator only and returns it;
    ''' the argument itself is not altered. Signs, spaces and grouping marks are dropped, so under
    ''' an en-US culture "-1,234.5" gives "1234.5", and under a culture with a comma separator "1
    ''' 234,5" gives "1234,5".
    ''' </summary>
    Public Shared Function RemoveSpecialCharactersFromNumber(str As String) As String
        Dim cleanvalue As New Text.StringBuilder
        Dim threadCulture As Globalization.CultureInfo = New Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.Name)
        ' The separator comes from the current thread culture.
        ' CChar keeps only its first character.
        Dim sep As String = threadCulture.NumberFormat.NumberDecimalSeparator

        For Each c As Char In str
            If (c >= "0"c AndAlso c <= "9"c) OrElse c = CChar(sep) Then
                cleanvalue.Append(c)
            End If
        Next

        Return cleanvalue.ToString()
    End Function
    ''' <summary>
    ''' TimeSpan.TryParse accepts "14:30" and also a bare number such as "5", read as five days;
    ''' text that does not parse, or a Nothing cell value, gives False.
    ''' </summary>
    Private Function IsValidTimeFormat(input As String) As Boolean
        Dim dummyOutput As TimeSpan
        Return TimeSpan.TryParse(input, dummyOutput)
    End Function
    ''' <summary>
    ''' Resets every cell of dgvImportData, role row included, to a white background and no tooltip,
    ''' undoing the OrangeRed marks and messages set by KontrolaObjektDatumuCas.
    ''' </summary>
    Private Sub VycistitDGV()
        For myColumn As Integer = 0 To dgvImportData.Columns.Count - 1
            For myRow As Integer = 0 To dgvImportData.Rows.Count - 1
                dgvImportData.Rows(myRow).Cells(myColumn).Style.BackColor = Color.White
                dgvImportData.Rows(myRow).Cells(myColumn).ToolTipText = ""
            Next
        Next
    End Sub
    ''' <summary>
    ''' Validates only the role row (row 0) of dgvImportData, in four stages that each return False
    ''' at their first failure: every column has a role, the object, point, date and time roles all
    ''' occur, no role repeats except the sLbl13_fASCIIDataImportOption label, and at least one
    ''' column carries some other role.
    ''' </summary>
    Private Function KontrolaDGV() As Boolean
        Dim sCelkHlaska As String

        For myColumn As Integer = 0 To dgvImportData.Columns.Count - 1
            'First cell - for column
            Dim cbCell As New DataGridViewComboBoxCell
            cbCell = dgvImportData.Rows(0).Cells(myColumn)

            If IsNothing(cbCell.Value) Then
                ' The column number in the message is 1-based, so an empty role in the third
                ' column reports 3.
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg18_fConvergence") & myColumn + 1, MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                Return False
            End If
        Next

        ' These localized names are the roles that must appear; each is removed from the list once
        ' some column's role text contains it.
        Dim lNamesOfColumns As New List(Of String)
        lNamesOfColumns.Add(PublicSubsFcsVars.LocRM.GetString("myObject"))
        lNamesOfColumns.Add(PublicSubsFcsVars.LocRM.GetString("MetPoint"))
        lNamesOfColumns.Add(PublicSubsFcsVars.LocRM.GetString("myDate"))
        lNamesOfColumns.Add(PublicSubsFcsVars.LocRM.GetString("myTime"))

        'check if all names of columns are in list
        For myColumn As Integer = 0 To dgvImportData.Columns.Count - 1
            'First cell - for column
            Dim cbCell As New DataGridViewComboBoxCell
            cbCell = dgvImportData.Rows(0).Cells(myColumn)

            If Not IsNothing(cbCell.Value) Then
                ' Walking backwards keeps RemoveAt from shifting entries not yet visited. Matching
                ' is by case-insensitive containment, so one role text that contains two of the
                ' names removes both.
                For i = lNamesOfColumns.Count - 1 To 0 Step -1
                    If cbCell.Value.ToString.ToLower.Contains(lNamesOfColumns(i).ToLower) Then
                        lNamesOfColumns.RemoveAt(i)
                    End If
                Next
            End If
        Next

        '*****************************************************************************************
        If lNamesOfColumns.Count > 0 Then
            'Chyba jeden ze sloupcu
            sCelkHlaska = PublicSubsFcsVars.LocRM.GetString("sMsg19_fConvergence") & ": "

            ' Every role still missing is listed, one per line, in a single message.
            For i = 0 To lNamesOfColumns.Count - 1
                sCelkHlaska = sCelkHlaska & lNamesOfColumns(i) & vbNewLine
            Next

            MsgBox(sCelkHlaska, MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            Return False
        End If

        '*****************************************************************************************
        'Check if in two or more columns is double values

        Dim CurrentColumn

        CurrentColumn = 0
        ' CurrentColumn rises in step with myColumn. Each pair of columns is compared once, and
        ' the last column has no later partner.
        For myColumn As Integer = CurrentColumn To dgvImportData.Columns.Count - 1
            'First cell - for column
            Dim cbCellFirst As New DataGridViewComboBoxCell
            ' For three columns the pairs compared are (1,2), (1,3) and (2,3), reported 1-based in
            ' the message.
            cbCellFirst = dgvImportData.Rows(0).Cells(myColumn)

            'Second compare cell - for column
            If CurrentColumn < dgvImportData.Columns.Count - 1 Then
                For myColumnSecond As Integer = CurrentColumn + 1 To dgvImportData.Columns.Count - 1
                    Dim cbCellSecond As New DataGridViewComboBoxCell
                    cbCellSecond = dgvImportData.Rows(0).Cells(myColumnSecond)

                    ' Two columns may share a role only if it is the sLbl13_fASCIIDataImportOption
                    ' label; any other repeated value fails on the first such pair.
                    If (cbCellFirst.Value = cbCellSecond.Value) AndAlso (Not cbCellFirst.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption")) Then
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg20_fConvergence") & myColumn + 1 & " & " & myColumnSecond + 1 & ": " & cbCellFirst.Value, MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                        Return False
                    End If
                Next

                CurrentColumn += 1
            End If
        Next

        '*****************************************************************************************
        'minimalne jeden sloupec s cislem = Value
        Dim bExistNumericColumn As Boolean
        bExistNumericColumn = False

        For myColumn As Integer = 0 To dgvImportData.Columns.Count - 1
            'First cell - for column
            Dim cbCell As New DataGridViewComboBoxCell
            cbCell = dgvImportData.Rows(0).Cells(myColumn)

            If Not IsNothing(cbCell.Value) Then
                ' Unlike the containment test above, these comparisons need the whole role text to
                ' equal a name, and "comment" is compared as a fixed English word rather than
                ' through LocRM.
                If cbCell.Value.ToString.ToLower <> PublicSubsFcsVars.LocRM.GetString("myObject").ToLower AndAlso _
                    cbCell.Value.ToString.ToLower <> PublicSubsFcsVars.LocRM.GetString("MetPoint").ToLower AndAlso _
                    cbCell.Value.ToString.ToLower <> PublicSubsFcsVars.LocRM.GetString("myDate").ToLower AndAlso _
                    cbCell.Value.ToString.ToLower <> PublicSubsFcsVars.LocRM.GetString("myTime").ToLower AndAlso _
                    cbCell.Value.ToString.ToLower <> "comment" Then

                    ' A column holding the sLbl13_fASCIIDataImportOption label does not count as
                    ' the required other column; the first column that does count ends the search.
                    If cbCell.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then

                    Else
                        bExistNumericColumn = True
                        Exit For
                    End If
                End If

            End If


        Next

        If bExistNumericColumn = False Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg21_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            Return False
        End If

        '*****************************************************************************************
        'kontrola
        Return True

    End Function
    ''' <summary>
    ''' Checks the data rows of the first column whose role contains the object, date or time name,
    ''' in that order. Each bad cell is coloured OrangeRed and given a tooltip; checking goes on to
    ''' the end, so every bad cell is marked before one summary message appears. A role that no
    ''' column carries is silently skipped.
    ''' </summary>
    Private Function KontrolaObjektDatumuCas() As Boolean
        Dim bData As Boolean = True
        Dim lCols As New List(Of String)
        Dim nColumnObj As Integer = 0
        Dim nColumnTime As Integer = 0
        ' Row 0 is the role row; with chbHeader checked, row 1 holds the header and data start at
        ' row 2.
        Dim nStart As Integer = 1

        If chbHeader.Checked = True Then
            nStart = 2
        End If

        'KONTROLA OBJEKTU
        For myColumn As Integer = 0 To dgvImportData.Columns.Count - 1
            'First cell - for column
            Dim cbCell As New DataGridViewComboBoxCell
            cbCell = dgvImportData.Rows(0).Cells(myColumn)

            If Not IsNothing(cbCell.Value) Then
                If cbCell.Value.ToString.ToLower.Contains(PublicSubsFcsVars.LocRM.GetString("myObject").ToLower) Then
                    nColumnObj = myColumn
                    'Next StartRows
                    For myRow As Integer = nStart To dgvImportData.Rows.Count - 2
                        'pokud je hodnota nothing nebo prazdna
                        If IsNothing(dgvImportData.Rows(myRow).Cells(myColumn).Value) = True OrElse dgvImportData.Rows(myRow).Cells(myColumn).Value = "" Then
                            dgvImportData.Rows(myRow).Cells(myColumn).Style.BackColor = Color.OrangeRed
                            dgvImportData.Rows(myRow).Cells(myColumn).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg30_fConvergence")
                            bData = False
                        End If
                    Next

                    Exit For
                End If
            End If
        Next

        'KONTROLA DATUMU
        For myColumn As Integer = 0 To dgvImportData.Columns.Count - 1
            'First cell - for column
            Dim cbCell As New DataGridViewComboBoxCell
            cbCell = dgvImportData.Rows(0).Cells(myColumn)

            If Not IsNothing(cbCell.Value) Then
                If cbCell.Value.ToString.ToLower.Contains(PublicSubsFcsVars.LocRM.GetString("myDate").ToLower) Then

                    nColumnObj = myColumn
                    'Next StartRows
                    For myRow As Integer = nStart To dgvImportData.Rows.Count - 2
                        ' IsDate parses under the current culture, so a text such as "03/04/2021"
                        ' may pass or fail depending on the user's settings.
                        If IsDate(dgvImportData.Rows(myRow).Cells(myColumn).Value) = False Then
                            dgvImportData.Rows(myRow).Cells(myColumn).Style.BackColor = Color.OrangeRed
                            dgvImportData.Rows(myRow).Cells(myColumn).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg22_fConvergence")
                            bData = False
                        End If
                    Next

                    Exit For
                End If
            End If
        Next

        'KONTROLA CASU
        For myColumn As Integer = 0 To dgvImportData.Columns.Count - 1
            'First cell - for column
            Dim cbCell As New DataGridViewComboBoxCell
            cbCell = dgvImportData.Rows(0).Cells(myColumn)

            If Not IsNothing(cbCell.Value) Then
                If cbCell.Value.ToString.ToLower.Contains(PublicSubsFcsVars.LocRM.GetString("myTime").ToLower) Then
                    nColumnTime = myColumn
                    'Next StartRows
                    For myRow As Integer = nStart To dgvImportData.Rows.Count - 2
                        ' Each time cell is handed to IsValidTimeFormat, so "14:30" passes while
                        ' an empty cell or plain words fail.
                        If IsValidTimeFormat(dgvImportData.Rows(myRow).Cells(myColumn).Value) = False Then
                            dgvImportData.Rows(myRow).Cells(myColumn).Style.BackColor = Color.OrangeRed
                            dgvImportData.Rows(myRow).Cells(myColumn).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg29_fConvergence")
                            bData = False
                        End If
                    Next
                    Exit For
                End If
            End If

        Next

        'vypis chyb
        If bData = False Then
            ' A single message covers all failures, which the user finds by the OrangeRed cells
            ' and their tooltips.
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
        End If

        Return bData
    End Function
End Class
