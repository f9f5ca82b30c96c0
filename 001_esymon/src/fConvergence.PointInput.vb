' Validates the single-point entry fields before a database write, and turns tab-separated
' clipboard text into a grid for batch import. CheckInput runs its checks in a fixed order and
' stops at the first failure, showing a localized message and resetting the status label.
' PasteClipboardBatch builds an all-string DataTable whose column count is fixed by the first
' pasted row. FillDGVBatchBHs takes a table of that shape and shows it with a row of parameter
' dropdowns above read-only data rows, preselecting each dropdown from the first data row.
Imports System.Data.OleDb
Imports Renci.SshNet
Imports MapWinGIS
Imports ZedGraph
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet


Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

#Region "General Methods"

    ''' <summary>
    ''' Each failing branch shows its message, restores the status text and returns False at once,
    ''' so only the first problem is reported. True is returned only after every check passes: area
    ''' and monitoring selected, name and X/Y present, name characters and keyword, X/Y numeric, RL
    ''' present and numeric, date present and valid, tube/portal/stope present, stationing numeric.
    ''' </summary>
    Private Function CheckInput() As Boolean 'Check if user input can be written to DB.
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg16_fAdd_Object")
        Me.StatusStrip1.Refresh()

        If IsNothing(cbArea.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Return False

        ElseIf IsNothing(cbMonit.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Return False


        ElseIf tbName.Text = "" Or tbX_single.Text = "" Or tbY_single.Text = "" Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()
            Return False

        Else
            ' Any one of these characters anywhere in the name rejects it. This runs before the
            ' keyword test, so a name such as "A+B" is reported for its character, not as a
            ' keyword.
            Dim illegal As Char() = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c, "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "<"c, ">"c, ","c}
            For Each illegalChar As Char In illegal
                If tbName.Text.Contains(illegalChar) Then
                    MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                    tbName.Focus()
                    tbName.SelectAll()
                    myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                    Me.StatusStrip1.Refresh()
                    Return False
                End If
            Next

            ' The name is uppercased before the lookup, so the comparison is made against its
            ' uppercase form.
            If PublicSubsFcsVars.sKeyWords.Contains(tbName.Text.ToUpper) Then 'tbName cannot be a keyword
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False
            End If

            ' Or evaluates both sides, and either value being non-numeric fails the check.
            If Not IsNumeric(tbX_single.Text) Or Not IsNumeric(tbY_single.Text) Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False

            ElseIf tbRL.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False

            ElseIf Not IsNumeric(tbRL.Text) Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False

            ElseIf tbDatRL.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False

            ElseIf Not IsDate(tbDatRL.Text) Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False

            ElseIf tbTube.Text = "" Or tbPortal.Text = "" Or tbStope.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False

            ElseIf tbStationing.Text <> "" Then
                ' Stationing is the last check; when it is filled it must be numeric.
                If Not IsNumeric(tbStationing.Text) Then
                    MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg25_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                    myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                    Me.StatusStrip1.Refresh()
                    Return False
                End If
            Else
                ' This branch runs only when stationing is empty, so stationing is in effect
                ' required. For example, with every other field valid and stationing blank, the
                ' result is False with the missing-input message.
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()
                Return False
            End If

            ' Reached only when stationing is non-empty and numeric.
            Return True

        End If
    End Function

    ''' <summary>
    ''' Splits the clipboard on CR and strips a leading LF from each piece, so CRLF line ends give
    ''' clean rows. Each row is then split on tabs. The first row creates the columns and is also
    ''' added as a data row. Any row with a different cell count is skipped without notice. Example:
    ''' "a\tb\r\nc\td\r\n" gives the pieces "a\tb", "\nc\td" and "\n". These become ["a","b"],
    ''' ["c","d"] and [""], so the table has two columns and two rows, and the trailing one-cell
    ''' piece is dropped.
    ''' </summary>
    Private Function PasteClipboardBatch() As System.Data.DataTable
        Dim dtExcelData As System.Data.DataTable = New System.Data.DataTable

        Try
            Dim blnHeader = True
            Dim clipboardText As String = Clipboard.GetText
            ' With no text on the clipboard it beeps and returns Nothing, so callers must handle
            ' Nothing as well as a table.
            If clipboardText.Length = 0 Then Beep() : Return Nothing

            'ABSTAND AUS ZELLE LÖSCHEN VOM PROGRAM; NICHT VOM USER
            Dim rows As String() = clipboardText.Split(ControlChars.Cr) 'new row

            For Each row As String In rows
                Dim cols As String() = row.TrimStart(ControlChars.Lf).Split(ControlChars.Tab) 'columns (tab sep.)
                If blnHeader Then
                    For i = 0 To cols.GetLength(0) - 1
                        Dim col As System.Data.DataColumn = New System.Data.DataColumn
                        ' Column names are the localized "Column" text plus the zero-based index;
                        ' every column holds strings.
                        col.ColumnName = PublicSubsFcsVars.LocRM.GetString("Column") & i
                        col.DataType = System.Type.GetType("System.String")
                        dtExcelData.Columns.Add(col)
                    Next
                    blnHeader = False
                End If
                If cols.Length = dtExcelData.Columns.Count Then
                    Dim dr As System.Data.DataRow = dtExcelData.NewRow()
                    For I = 0 To cols.GetLength(0) - 1
                        dr.Item(I) = cols(I)
                    Next
                    dtExcelData.Rows.Add(dr)
                End If
            Next
        Catch ex As System.FormatException
            ' A FormatException also yields Nothing, after a localized warning.
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fConvergence"))
            Return Nothing

        End Try

        Return dtExcelData
    End Function

    ''' <summary>
    ''' Row 0 holds the dropdown cells where the user assigns a parameter to each column. Grid rows
    ''' 1 to n mirror dtInput rows 0 to n-1 and are locked.
    ''' </summary>
    Private Sub FillDGVBatchBHs(dtInput As System.Data.DataTable)
        'reset dgv
        dgvBatchBHs.DataSource = Nothing
        ' The grid is unbound first because rows cannot be cleared or added by hand while a
        ' DataSource is set.
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()

        ' Editing starts as soon as a cell gets focus, so a header dropdown opens without an extra
        ' click.
        dgvBatchBHs.EditMode = DataGridViewEditMode.EditOnEnter


        'Erstellen der Spaltenanzahl dgv-Datengrid; Kopfzeile (1) mit Vorschlägen, (2 = A) soll Import überschriebene Köpfe anzeigen und (3) Datenzeilen
        For i = 0 To dtInput.Columns.Count - 1 '#Cols

            dgvBatchBHs.Columns.Add("Col" & i + 1, "")
            ' Sorting is disabled so the dropdown row cannot be moved away from the top.
            dgvBatchBHs.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

        Next

        'Kopfzeile anfügen
        dgvBatchBHs.Rows.Add(1)

        'Erzeuge Kopfdropdownzellen
        For i = 0 To dtInput.Columns.Count - 1
            Dim CmbCell As New DataGridViewComboBoxCell
            ' The plain cells of row 0 are swapped for combobox cells before their items are
            ' filled below.
            dgvBatchBHs.Rows(0).Cells(i) = CmbCell
        Next

        'Fülle Kopfdropdownzellen
        For i = 0 To dtInput.Columns.Count - 1
            Dim CmbCell As New DataGridViewComboBoxCell
            CmbCell = dgvBatchBHs.Rows(0).Cells(i)
            ' The first item is the fallback choice used when the first data row matches no
            ' parameter name.
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("myName"))
            CmbCell.Items.Add("Longitude_X")
            CmbCell.Items.Add("Latitude_Y")
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("sLbl6_fAdd_Object"))
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("myDate"))
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Tube"))
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Mouth"))
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Stope"))
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Stationing"))
            CmbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Description"))
        Next

        'Füge die restlichen Zeilen hinzu, wobei es sich um die zu importierenden Daten handelt.
        For I = 0 To dtInput.Rows.Count - 1
            dgvBatchBHs.Rows.Add(1)

            For j = 0 To dtInput.Columns.Count - 1
                dgvBatchBHs.Rows(I + 1).Cells(j).Value = dtInput.Rows(I).Item(j)
            Next

            'lock data row
            dgvBatchBHs.Rows(I + 1).ReadOnly = True
        Next

        'Eigene Items, versuche dieselben der Kopfzeilencombobox anzuzeigen.
        For j = 0 To dtInput.Columns.Count - 1

            Dim CmbCell As New DataGridViewComboBoxCell
            CmbCell = dgvBatchBHs.Rows(0).Cells(j)

            ' Preselection compares the text in grid row 1, the first pasted line, with each
            ' dropdown item. A cell reading "Longitude_X" selects that item; any text with no
            ' match falls back to item 0.
            Dim ItemExists As Boolean = False
            'check if the value of row(1).cell(j).value matches one of the items
            For i = 0 To CmbCell.Items.Count - 1
                If CmbCell.Items(i) = dgvBatchBHs.Rows(1).Cells(j).Value Then
                    ItemExists = True
                    Exit For
                End If
            Next

            If ItemExists Then
                CmbCell.Value = dgvBatchBHs.Rows(1).Cells(j).Value
            Else
                CmbCell.Value = CmbCell.Items(0)
            End If

        Next

        ' These labels mark row 0 as the parameter choices and row 1 as the pasted header line.
        dgvBatchBHs.Rows(0).HeaderCell.Value = PublicSubsFcsVars.LocRM.GetString("Parameter")
        dgvBatchBHs.Rows(1).HeaderCell.Value = PublicSubsFcsVars.LocRM.GetString("Header")
        dgvBatchBHs.RowHeadersWidth = 80
        dgvBatchBHs.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' The built-in column headers are kept at a fixed 12 pixels with no resizing, since column
        ' roles are set in row 0.
        dgvBatchBHs.ColumnHeadersHeight = 12
    End Sub

#End Region

End Class
