' Reads monitoring points from the MySQL table Objects_pnts and prepares measurement data for
' import. SestavWhere turns the area, type, tube, mouth and point-name controls into one WHERE
' clause, which ReadObjects and LastRecord both use. Import data comes from the clipboard
' (PasteClipboard, which fills the dtImportTable field) or from a delimited text file (ReadText);
' both build tables in which every column is a string. FillDgvImport shows dtImportTable in
' dgvImportData under a row of combo boxes that map each column to a meaning. FillcbImportPDFs
' reads that mapping back, so it only works after FillDgvImport has built the grid.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports System.Text
Imports System.IO


Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    'Flag set while the import grid is being filled

#Region "READ TABLES"

    ''' <summary>
    ''' Builds the filter from the selected combo box items and the point-name text, and returns an
    ''' empty string when nothing is chosen, so callers can always append the result to the FROM
    ''' clause. For example, area "North" plus point text "A1" gives "WHERE Area = 'North' AND
    ''' Short_name like '%A1%' ".
    ''' </summary>
    Private Function SestavWhere() As String
        Dim sWhere As String = "WHERE "

        If Not IsNothing(cbArea.SelectedItem) Then sWhere += "Area = '" & MySqlHelper.EscapeString(CStr(cbArea.SelectedItem)) & "' "
        If Not IsNothing(cbMonit.SelectedItem) Then
            ' "WHERE " is exactly 6 characters, so a longer string means an earlier condition was
            ' added and this one needs a leading AND. The same length test is used for every later
            ' condition.
            If sWhere.Length > 6 Then
                sWhere += "AND Type = '" & MySqlHelper.EscapeString(CStr(cbMonit.SelectedItem)) & "' "
            Else
                sWhere += "Type = '" & MySqlHelper.EscapeString(CStr(cbMonit.SelectedItem)) & "' "
            End If
        End If
        If Not IsNothing(cbTunnelTube.SelectedItem) Then
            If sWhere.Length > 6 Then
                sWhere += "AND Tube = '" & MySqlHelper.EscapeString(CStr(cbTunnelTube.SelectedItem)) & "' "
            Else
                sWhere += "Tube = '" & MySqlHelper.EscapeString(CStr(cbTunnelTube.SelectedItem)) & "' "
            End If
        End If
        If Not IsNothing(cbTunnelMouth.SelectedItem) Then
            If sWhere.Length > 6 Then
                sWhere += "AND Mouth = '" & MySqlHelper.EscapeString(CStr(cbTunnelMouth.SelectedItem)) & "' "
            Else
                sWhere += "Mouth = '" & MySqlHelper.EscapeString(CStr(cbTunnelMouth.SelectedItem)) & "' "
            End If
        End If
        ' The point name is matched as a substring through LIKE '%...%', while the combo box
        ' filters need an exact match.
        If tbPointName.Text <> "" Then
            If sWhere.Length > 6 Then
                sWhere += "AND Short_name like '%" & MySqlHelper.EscapeString(tbPointName.Text) & "%' "
            Else
                sWhere += "Short_name like '%" & MySqlHelper.EscapeString(tbPointName.Text) & "%' "
            End If
        End If

        ' Nothing was appended after "WHERE ", so the clause is dropped; otherwise the query would
        ' contain a bare WHERE.
        If sWhere.Length = 6 Then sWhere = ""
        Return sWhere
    End Function

    Private Function ReadObjects(sWhere As String) As DataTable
        Dim dt As New DataTable()
        Dim sSQL As String
        Dim da As MySqlDataAdapter

        ' The aliases rename Short_name to ObjectID and the decimal longitude and latitude to X
        ' and Y; FillListview uses these names as its column headers.
        sSQL = "SELECT OID, Short_name AS ObjectID, Area, Type, Lon_dec AS X, Lat_dec AS Y, Tube, Mouth, Stope, MetricPoint, Description FROM Objects_pnts " & sWhere & " ORDER BY OID;"
        da = New MySqlDataAdapter(sSQL, conn)

        dt.Clear()
        ' If Fill fails, the error is shown and Nothing is returned instead of an empty or partly
        ' filled table.
        Try
            da.Fill(dt)
        Catch ex As Exception
            Dim st As New VersionHelper
            Using fe As New fErrorMessage(ex.Message, ex.ToString, "Class: fConvergence; Sub: ReadObjects, SQL: " & sSQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & st.GetCurrentVersion)
                fe.ShowDialog()
            End Using
            Return Nothing
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Rebuilds ListView1 from any table: one column per DataTable column, the first field as the
    ''' item text and the rest as subitems. A Nothing table, as ReadObjects returns after an error,
    ''' leaves the list as it was.
    ''' </summary>
    Private Sub FillListview(dtIn As DataTable)

        If Not IsNothing(dtIn) Then
            If ListView1.Items.Count > 0 Or ListView1.Columns.Count > 0 Then
                ListView1.Items.Clear()
                ListView1.Columns.Clear()
                ListView1.Clear()
            End If
            ListView1.View = View.Details
            ListView1.CheckBoxes = False
            'Add columns
            For iCol = 0 To dtIn.Columns.Count - 1
                ' A width of -2 sizes each column to its header text at first; AutoResizeColumns
                ' at the end then sizes it to the content.
                ListView1.Columns.Add(dtIn.Columns(iCol).ColumnName, -2, HorizontalAlignment.Left)
            Next
            'Add row data
            For iRow = 0 To dtIn.Rows.Count - 1
                ' ToString turns DBNull fields into empty strings, so null database values show as
                ' blank cells.
                Dim newItem = New ListViewItem(dtIn.Rows(iRow)(0).ToString)
                For iCol = 1 To dtIn.Columns.Count - 1
                    newItem.SubItems.Add(dtIn.Rows(iRow)(iCol).ToString)
                Next
                ListView1.Items.Add(newItem)
            Next
            ListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        End If

    End Sub

    ''' <summary>
    ''' Returns the Short_name of the matching point with the highest OID, using the same filter as
    ''' the list, or "n/a" when no point matches. There is no error handling here, so a failed query
    ''' throws to the caller.
    ''' </summary>
    Private Function LastRecord() As String
        Dim sWhere As String
        Dim sSQL As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable

        sWhere = SestavWhere()
        sSQL = "SELECT Short_name AS ObjectID, Area, Tube, Mouth FROM Objects_pnts " & sWhere & " ORDER BY OID DESC LIMIT 1;"
        da = New MySqlDataAdapter(sSQL, conn)
        dt = New DataTable()
        dt.Clear()
        da.Fill(dt)

        If dt.Rows.Count = 0 Then
            Return "n/a"
        Else
            ' Column 0 is the ObjectID alias; the Object value is converted to the String return
            ' type.
            Return dt.Rows(0)(0)
        End If
    End Function

    ''' <summary>
    ''' Parses tab-separated clipboard text, as copied from a spreadsheet, into the dtImportTable
    ''' field and returns False when the clipboard has no text. The number of fields in the first
    ''' line sets the column count, and the first line is also stored as a data row. Later lines
    ''' with a different number of fields are dropped.
    ''' </summary>
    Private Function PasteClipboard() As Boolean
        Try
            Dim row As String
            Dim dr As DataRow
            Dim isColName As Boolean = True
            dtImportTable = New DataTable

            'look at clipboard for text data
            Dim myClipboard = Clipboard.GetText()

            ' An empty string here means the clipboard holds no text; the beep is the only
            ' feedback.
            If myClipboard.Length = 0 Then
                Beep()
                Return False
            End If

            'function for split text to row(CR)
            Dim rows() As String = myClipboard.Split(ControlChars.Cr)

            'goes through the clipboard one row at a time
            For Each row In rows
                'function for split row to columns (TAB)
                Dim columns() As String = row.TrimStart(ControlChars.Lf).Split(ControlChars.Tab)

                ' Only the first line creates columns. With 4 fields they are named Column0 to
                ' Column3 (using the localized "Column" text), all typed String.
                If (isColName) Then
                    'create datatable colums
                    For i As Integer = 0 To columns.GetLength(0) - 1
                        Dim dc As New DataColumn()
                        dc.ColumnName = LocRM.GetString("Column") & CStr(i)
                        dc.DataType = Type.GetType("System.String")
                        dtImportTable.Columns.Add(dc)
                    Next

                    isColName = False
                End If

                ' Rows are split on CR and the LF of each CRLF is trimmed off the start of the
                ' next piece, so a trailing line break leaves one empty piece. That piece yields a
                ' single field and is added only when the table has exactly one column.
                If columns.Length() = dtImportTable.Columns.Count Then
                    dr = dtImportTable.NewRow
                    'add table rows at row
                    For i As Integer = 0 To columns.GetLength(0) - 1
                        dr.Item(i) = columns(i)
                    Next

                    dtImportTable.Rows.Add(dr)
                End If
            Next

        Catch FormatEx As FormatException
            ' Only FormatException is caught here; any other exception leaves this function
            ' unhandled.
            MsgBox(LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Reads the delimited text file twice. The first pass finds the widest line from line iRow on
    ''' to size the table, and the second pass fills it with rows from line iRow on, numbering lines
    ''' from 1. cSplit and SplitOption decide the field count, so RemoveEmptyEntries makes empty
    ''' fields between delimiters vanish and shifts later values to the left.
    ''' </summary>
    Private Function ReadText(sFile As String, cSplit() As Char, SplitOption As StringSplitOptions, iRow As Integer, iCodePage As Integer, bComma As Boolean) As DataTable
        Dim sRow As String
        Dim sSplit() As String
        Dim sItem As String
        Dim dr As DataRow
        Dim iCol As Integer

        Dim dt As New DataTable()
        Dim dc As DataColumn

        Dim iMaxColumn As Integer = 0
        Dim iRowCount As Integer = 0

        'READ TABLE COLUMN
        Using reader As StreamReader = New System.IO.StreamReader(sFile)
            'Read first row
            sRow = reader.ReadLine()
            ' Counts the line just read, so the first line of the file is number 1 when compared
            ' with iRow.
            iRowCount += 1
            While Not sRow Is Nothing
                iCol = 0
                sSplit = sRow.Split(cSplit, SplitOption)
                For Each sItem In sSplit
                    iCol = iCol + 1
                Next
                ' iRowCount is 1 for the first line, so the column count comes from the widest
                ' line from line iRow on. For example, with iRow = 3 and a widest line of 7 fields,
                ' the columns are Column0 to Column6.
                If iRowCount >= iRow Then
                    If iCol > iMaxColumn Then
                        iMaxColumn = iCol
                    End If
                End If
                'Read next row
                sRow = reader.ReadLine()
                iRowCount += 1
            End While
            'Create datatable columns
            For icol = 0 To iMaxColumn - 1
                dc = New DataColumn()
                dc.ColumnName = LocRM.GetString("Column") & CStr(icol)
                dc.DataType = Type.GetType("System.String")
                dt.Columns.Add(dc)
            Next
        End Using

        iRowCount = 0

        'READ TABLE ROW
        Using reader As StreamReader = New System.IO.StreamReader(sFile, Encoding.GetEncoding(iCodePage))
            Dim myEncoding As Encoding = Encoding.GetEncoding(iCodePage)

            'Read first row
            sRow = reader.ReadLine()
            iRowCount += 1
            While Not sRow Is Nothing
                ' Lines before iRow are skipped, and line iRow itself becomes the first row. Every
                ' row fits, because the columns match the widest line from line iRow on.
                If iRowCount >= iRow Then
                    dr = dt.NewRow()
                    iCol = 0
                    sSplit = sRow.Split(cSplit, SplitOption)
                    For Each sItem In sSplit
                        ' Each field is encoded with the code page, converted to UTF-8 and decoded
                        ' again. Characters the code page cannot encode come back as its
                        ' replacement character.
                        Dim sour = myEncoding.GetBytes(sItem)
                        Dim dest = Encoding.Convert(myEncoding, Encoding.UTF8, sour)
                        Dim chars(Encoding.UTF8.GetCharCount(dest, 0, dest.Length) - 1) As Char
                        Encoding.UTF8.GetChars(dest, 0, dest.Length, chars, 0)
                        Dim finalString = New String(chars)

                        ' With bComma set, a decimal comma becomes the current culture's
                        ' separator, but only when the result is numeric. On a culture that uses
                        ' "." the field "3,14" becomes "3.14", and "A,B" stays as it is.
                        If bComma And IsNumeric(Replace(finalString, ",", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)) Then
                            dr(iCol) = Replace(finalString, ",", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                        Else
                            dr(iCol) = finalString
                        End If

                        ' iCol never passes the last column, because every line read here was
                        ' counted when the column count was set.
                        iCol = iCol + 1
                    Next
                    dt.Rows.Add(dr)
                End If
                'Read next row
                sRow = reader.ReadLine()
                iRowCount += 1
            End While
        End Using

        'Trimm all cells
        For iRow = 0 To dt.Rows.Count - 1
            For iCol = 0 To dt.Columns.Count - 1
                ' The third column (index 2) keeps its trailing spaces and loses only leading
                ' ones; every other column is trimmed on both sides.
                If iCol = 2 Then
                    dt.Rows(iRow)(iCol) = dt.Rows(iRow)(iCol).ToString.TrimStart
                Else
                    dt.Rows(iRow)(iCol) = dt.Rows(iRow)(iCol).ToString.Trim
                End If
            Next
        Next

        Return dt
    End Function

#End Region

    ''' <summary>
    ''' Shows dtImportTable in dgvImportData. Row 0 holds one combo box per column for choosing what
    ''' the column means, and the data rows follow from row 1, so the first imported line, usually
    ''' the header, is row 1. When dtImportTable has no columns the grid is left unchanged.
    ''' </summary>
    Private Sub FillDgvImport()
        Dim ssql As String
        Dim da As MySqlDataAdapter
        Dim iRow As Integer, iCol As Integer
        Dim ccol As System.Windows.Forms.DataGridViewComboBoxCell
        If dtImportTable.Columns.Count = 0 Then Exit Sub

        ' bUploadingFlag stays True while the grid is rebuilt and is set back to False at the end
        ' of this method.
        bUploadingFlag = True

        dgvImportData.DataSource = Nothing
        dgvImportData.Rows.Clear()
        dgvImportData.Columns.Clear()
        dgvImportData.EditMode = DataGridViewEditMode.EditOnEnter

        'Set columns
        For iCol = 0 To dtImportTable.Columns.Count - 1
            dgvImportData.Columns.Add("Col" & CStr(iCol + 1), "")
            dgvImportData.Columns(iCol).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Read parameters
        ssql = "SELECT Parameter_" + LangName + ".Param_name FROM " &
            "Parameter_" + LangName + " INNER JOIN OrderParam_" + LangName + " ON Parameter_" + LangName + ".PID=OrderParam_" + LangName + ".PID " &
            "ORDER BY Ord;"
        da = New MySqlDataAdapter(ssql, conn)
        dtParameters = New DataTable()
        dtParameters.Clear()
        da.Fill(dtParameters)

        'Set first row cells as combo boxes
        dgvImportData.Rows.Add(1)
        For iCol = 0 To dtImportTable.Columns.Count - 1
            ccol = New DataGridViewComboBoxCell
            dgvImportData.Rows(0).Cells(iCol) = ccol
        Next

        'Fill combo box
        Dim ccolumn As System.Windows.Forms.DataGridViewComboBoxCell
        For iCol = 0 To dtImportTable.Columns.Count - 1
            ccolumn = New DataGridViewComboBoxCell
            ccolumn = dgvImportData.Rows(0).Cells(iCol)
            ' The fixed entries have fixed indexes: 0 is the sLbl13 label, 1 object, 2 metric
            ' point, 3 date, 4 time and 5 "Comment". The automatic matching below relies on these
            ' indexes.
            ccolumn.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            ccolumn.Items.Add(LocRM.GetString("myObject"))
            ccolumn.Items.Add(LocRM.GetString("MetPoint"))
            ccolumn.Items.Add(LocRM.GetString("myDate"))
            ccolumn.Items.Add(LocRM.GetString("myTime"))
            ccolumn.Items.Add("Comment")
            For i = 0 To dtParameters.Rows.Count - 1
                ccolumn.Items.Add(dtParameters.Rows(i)("Param_name").ToString)
            Next
        Next

        'Set row data
        For iRow = 0 To dtImportTable.Rows.Count - 1
            dgvImportData.Rows.Add(1)
            For iCol = 0 To dtImportTable.Columns.Count - 1
                dgvImportData.Rows(iRow + 1).Cells(iCol).Value = dtImportTable.Rows(iRow)(iCol)
            Next
            dgvImportData.Rows(iRow + 1).ReadOnly = False
        Next

        ' Guesses each column's meaning from its text in grid row 1, the first imported line, so
        ' at least one imported row is needed. The cases are tested in order and the first match
        ' wins, so "cross section heading stationing" has to come before "heading stationing", and
        ' a header such as "date time" maps to date.
        For iCol = 0 To dtImportTable.Columns.Count - 1
            Dim ncol As New DataGridViewComboBoxCell
            ncol = TryCast(dgvImportData.Rows(0).Cells(iCol), DataGridViewComboBoxCell)
            If ncol IsNot Nothing Then
                Select Case True
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("point id")
                        ncol.Value = ncol.Items(1)
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("cross section heading stationing")
                        ncol.Value = ncol.Items(2)
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("date")
                        ncol.Value = ncol.Items(3)
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("time")
                        ncol.Value = ncol.Items(4)
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("easting")
                        ' These cases set the combo box value to a parameter name, not to one of
                        ' the fixed items; if that assignment throws, the column falls back to
                        ' item 0.
                        Try
                            ncol.Value = "X_converg"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("northing")
                        Try
                            ncol.Value = "Y_converg"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("height")
                        Try
                            ncol.Value = "H_converg"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("zero flag")
                        Try
                            ncol.Value = "Zero_flag"

                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("remark")
                        Try
                            ncol.Value = "Comment"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("heading stationing")
                        Try
                            ncol.Value = "Heading_stng"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("horizontal offset")
                        Try
                            ncol.Value = "Horizontal_offset"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("vertical offset")
                        Try
                            ncol.Value = "Vertical_offset"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("delta stng")
                        Try
                            ncol.Value = "Delta_stng"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("delta l")
                        Try
                            ncol.Value = "Delta_L"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    Case dgvImportData.Rows(1).Cells(iCol).Value.ToString.ToLower.Contains("delta h")
                        Try
                            ncol.Value = "Delta_H"
                        Catch ex As Exception
                            ncol.Value = ncol.Items(0)
                        End Try
                    ' Headers that match no case get item 0.
                    Case Else
                        ncol.Value = ncol.Items(0)
                End Select
            End If
        Next

        ' The row headers label row 0 as parameter choices and row 1 as the file header.
        dgvImportData.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        dgvImportData.Rows(1).HeaderCell.Value = LocRM.GetString("Header")
        dgvImportData.RowHeadersWidth = 80
        dgvImportData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvImportData.ColumnHeadersHeight = 12

        'Generate number of rows
        GenerateNumOfRows(dgvImportData)

        bUploadingFlag = False

    End Sub

    ''' <summary>
    ''' Lists the distinct point prefixes found in the column that row 0 maps to object. They fill
    ''' cbObject4PDF and the object choices of a new dgvImportPDFs grid, which has Overwrite,
    ''' Object, File and Link columns. When no column is mapped to object, both controls stay
    ''' unchanged.
    ''' </summary>
    Private Sub FillcbImportPDFs()
        Dim iColumnObject As Integer = -1
        Dim iStart As Integer = 1
        Dim blChbChecked As Boolean = True

        ' Data starts at grid row 1 after the combo box row; when chbHeader is checked, row 1 is
        ' the header line and is skipped too.
        If chbHeader.Checked Then iStart = 2
        'Find column
        For iCol = 0 To dgvImportData.Columns.Count - 1
            Dim ccolumn As New System.Windows.Forms.DataGridViewComboBoxCell
            ccolumn = dgvImportData.Rows(0).Cells(iCol)
            If Not IsNothing(ccolumn.Value) Then
                ' The match is a case-insensitive substring test against the localized object
                ' text, and the first matching column from the left is used.
                If ccolumn.Value.ToString.ToLower.Contains(LocRM.GetString("myObject").ToLower) Then
                    iColumnObject = iCol
                    Exit For
                End If
            End If
        Next

        If iColumnObject > -1 Then
            'Read Table Column
            Dim listPointPrefix As New List(Of String)
            ' The loop ends one row before the last grid row, so the final row is never read.
            For iRow = iStart To dgvImportData.Rows.Count - 2
                Dim sObjectname As String
                Dim sPointPrefix As String
                sObjectname = dgvImportData.Rows(iRow).Cells(iColumnObject).Value
                Dim lastPoint = sObjectname.LastIndexOf(".")
                If lastPoint < 0 Then lastPoint = sObjectname.Length

                ' The prefix is the text before the last dot, so "A1.05" gives "A1". An object
                ' value without a dot is taken whole as its prefix.
                sPointPrefix = sObjectname.Substring(0, lastPoint)
                listPointPrefix.Add(sPointPrefix)
            Next

            Dim listPreWithoutDuplicates As New List(Of String)
            ' Distinct keeps one copy of each prefix, so points A1.01 and A1.02 give a single
            ' entry, A1.
            listPreWithoutDuplicates = listPointPrefix.Distinct.ToList

            'Generate first combobox
            cbObject4PDF.SelectedItem = Nothing
            ' The selection is cleared before the items, so no earlier prefix stays selected.
            cbObject4PDF.Items.Clear()
            For i = 0 To listPreWithoutDuplicates.Count - 1
                cbObject4PDF.Items.Add(listPreWithoutDuplicates(i))
            Next


            'Generate datagridview 2
            dgvImportPDFs.DataSource = Nothing
            dgvImportPDFs.Rows.Clear()
            dgvImportPDFs.Columns.Clear()

            'PLACE CHECKBOX
            Dim CheckBoxColumn = New DataGridViewCheckBoxColumn
            CheckBoxColumn.Name = "Over"
            CheckBoxColumn.HeaderText = LocRM.GetString("Overwrite")
            CheckBoxColumn.ReadOnly = False
            dgvImportPDFs.Columns.Add(CheckBoxColumn)

            'PLACE combobox
            Dim coCol As DataGridViewComboBoxColumn
            'New combobox
            coCol = New DataGridViewComboBoxColumn
            coCol.Name = "Object"
            coCol.HeaderText = LocRM.GetString("myObject")
            coCol.ValueType = Type.GetType("System.String")
            coCol.ReadOnly = False
            For i = 0 To listPreWithoutDuplicates.Count - 1
                coCol.Items.Add(listPreWithoutDuplicates(i))
            Next
            dgvImportPDFs.Columns.Add(coCol)

            'Place textbox
            Dim tbCol As DataGridViewTextBoxColumn
            'Textbox add
            tbCol = New DataGridViewTextBoxColumn
            ' File and Link are read-only, so their values can only be set by code; Overwrite and
            ' Object stay editable by the user.
            tbCol.Name = "File"
            tbCol.HeaderText = LocRM.GetString("myFile")
            tbCol.ValueType = Type.GetType("System.String")
            tbCol.ReadOnly = True
            dgvImportPDFs.Columns.Add(tbCol)

            'Textbox add
            tbCol = New DataGridViewTextBoxColumn
            tbCol.Name = "Link"
            tbCol.HeaderText = LocRM.GetString("myLink")
            tbCol.ValueType = Type.GetType("System.String")
            tbCol.ReadOnly = True
            dgvImportPDFs.Columns.Add(tbCol)

            dgvImportPDFs.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        End If
    End Sub

End Class
