' Loads lookup data from a MySQL database into the combo boxes and grids of a deformation-editing
' form, checks a new object's fields before saving, and turns tab-separated clipboard text into a
' table for batch import. Each reader builds a query, fills a DataTable through a MySqlDataAdapter
' on the shared connection conn, then clears and refills one or more controls. A reader that
' depends on a selection must therefore be called again when that selection changes. ReadArea and
' ReadParameters keep their results in the form-level tables dtAreaEPSG and dtParameters.
' PasteClipboard produces the table that FillDGVBatchBHs displays, topped by a row of combo boxes
' that maps each pasted column to a field.
Option Explicit On
Imports MySql.Data.MySqlClient

Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one blank row above each selected row by inserting at that row's current index, which
    ''' pushes the selected row and everything below it down by one.
    ''' </summary>
    Private Sub tsmiInsertRow_Click(sender As Object, e As EventArgs) Handles tsmiInsertRow.Click
        For Each r As DataGridViewRow In dgvObjectDatalog.SelectedRows
            dgvObjectDatalog.Rows.Insert(r.Index, 1)
        Next

    End Sub

    ''' <summary>
    ''' Reads the areas visible to the current user from a per-user view named after UserName. Each
    ''' area is left-joined to both the epsg and esri tables by its projection code, so a row
    ''' carries whichever descriptions exist, and GROUP BY collapses identical rows.
    ''' </summary>
    Private Sub ReadArea()
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then

            Dim sSQL As String
            sSQL = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)

            ' A new table is created on every call, so dtAreaEPSG holds only this query's rows
            ' when other code reads it later.
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)

            ' One combo item is added per result row, using the Area column.
            For i As Integer = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists the monitoring types of the given area that this form writes (FormWrite =
    ''' 'fDeformoEdit'), taken from the per-user type view.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)
        Dim sSQL As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable = New DataTable

        sSQL = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fDeformoEdit';"
        dt = New DataTable
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dt)

        ' The selection is cleared together with the items, so no value from a previous area stays
        ' selected.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()

        ' With no types, a red status message is shown and cbMonit stays empty; otherwise the
        ' status returns to Ready in black.
        If dt.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fDeformoEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i As Integer = 0 To dt.Rows.Count - 1
                cbMonit.Items.Add(dt.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        ' With exactly one type there is nothing to choose, so it is preselected and the combo is
        ' locked; zero or several types leave it enabled.
        If dt.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub

    Private Sub ReadAuthor()
        If Not IsNothing(cbArea.SelectedItem) OrElse (Not cbArea.SelectedItem = "") Then
            Dim dt As DataTable
            Dim da As MySqlDataAdapter
            Dim sSQL As String
            Dim sArea As String

            sArea = cbArea.SelectedItem.ToString
            sSQL = "Select Author FROM Authors WHERE Area = @Area;"
            da = New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            ' The list is emptied even when the query returns nothing, so an area without authors
            ' leaves cbAuthor blank.
            cbAuthor.Items.Clear()
            cbAuthor.SelectedItem = Nothing

            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    cbAuthor.Items.Add(dt.Rows(i).Item("Author"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the objects of one area and type, sorted by the Ord column from OrderObjects; because
    ''' of the INNER JOIN, only objects that have an OrderObjects row appear. The same short names
    ''' then fill four combo boxes.
    ''' </summary>
    Private Sub ReadObject(sArea As String, sType As String)
        Dim sSQL As String

        sSQL = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"

        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As DataTable = New DataTable
        dt.Clear()
        da.Fill(dt)

        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                cbObject.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If

        cbObjectNewData.SelectedItem = Nothing
        cbObjectNewData.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                cbObjectNewData.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If

        ' The object grid is unbound so it cannot keep showing data for an object from the
        ' previous area or type.
        dgvObject.DataSource = Nothing

        cbObj2Del.SelectedItem = Nothing
        cbObj2Del.Items.Clear()
        ' DataSource is reset before Items.Clear because a bound ComboBox does not allow its Items
        ' to be changed.
        cbObjectDatalog.DataSource = Nothing
        cbObjectDatalog.Items.Clear()

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                cbObj2Del.Items.Add(dt.Rows(i).Item("Short_name").ToString)
                cbObjectDatalog.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If

        dgvData2Del.DataSource = Nothing
        dgvObjectDatalog.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' Lists the distinct measurement timestamps of one object. Each is shown as year-month-day and
    ''' 24-hour time text, but sorted by the raw datetime, so the order is chronological. Grouping
    ''' folds all samples taken at the same moment into one entry.
    ''' </summary>
    Private Sub ReadDates2Del(sArea As String, sType As String, sObject As String)
        Dim sSQL As String

        sSQL = "SELECT DATE_FORMAT(myDate,'%Y-%m-%d %H:%i:%s') AS myDate_str, myDate FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @Type AND Object = @Object GROUP BY myDate_str, myDate ORDER BY myDate ASC;"
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        da.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        Dim dt As DataTable = New DataTable
        dt.Clear()
        da.Fill(dt)

        cbDate2Del.SelectedItem = Nothing
        ' The combo is unbound before its items are cleared, for the same reason as in ReadObject.
        cbDate2Del.DataSource = Nothing
        cbDate2Del.Items.Clear()

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                cbDate2Del.Items.Add(dt.Rows(i).Item("myDate_str").ToString)
            Next
        End If

        ' The delete preview grid is unbound so it cannot show data for a date from an earlier
        ' object.
        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Loads only the parameters whose Uni_name is displacement, from the language-specific table
    ''' named Parameter_ plus LangName, into dtParameters.
    ''' </summary>
    Private Sub ReadParameters()
        Dim da As MySqlDataAdapter

        Dim sSQL As String

        sSQL = "SELECT Param_orig, Param_name, Uni_name, Unit_soil FROM Parameter_" & LangName & " WHERE Uni_name In('displacement');"

        da = New MySqlDataAdapter(sSQL, conn)
        dtParameters = New DataTable
        dtParameters.Clear()
        da.Fill(dtParameters)

        ' Without a displacement parameter the form cannot work, so the user is warned and the
        ' form closes.
        If dtParameters.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg33_fInklinoEdit") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, showing its message and
    ''' returning False; it returns True only when every check passes. Depth and stationing are
    ''' optional but must be numeric when filled in.
    ''' </summary>
    Private Function CheckInput() As Boolean
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        ' Any of these characters rejects the name; for example "P-1.2" fails on the dot, while
        ' "P-1_2" passes because neither the hyphen nor the underscore is listed.
        Dim illegalstrings() As Char = {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", ".", "<", ">", ","}
        For Each illegalstring As Char In illegalstrings
            If tbName.Text.Contains(illegalstring) Then
                MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
                tbName.Focus()
                tbName.SelectAll()
                Return False
            End If
        Next

        ' The name is compared in upper case against sKeyWords, so a listed word is rejected
        ' whatever letter case the user typed.
        If sKeyWords.Contains(tbName.Text.ToUpper) Then
            MsgBox(LocRM.GetString("sMsg4_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        ' IsNumeric and IsDate below parse the text using the current culture's number and date
        ' rules.
        If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        If tbRL.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        Else
            If Not IsNumeric(tbRL.Text) Then
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
                Return False
            End If
        End If

        If tbDatRL.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        Else
            If Not IsDate(tbDatRL.Text) Then
                MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
                Return False
            End If
        End If

        If Not tbDepth.Text = "" Then
            If Not IsNumeric(tbDepth.Text) Then
                MsgBox(LocRM.GetString("sMsg24_fInklinoEdit") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
                Return False
            End If
        End If

        If Not tbStationing.Text = "" Then
            If Not IsNumeric(tbStationing.Text) Then
                MsgBox(LocRM.GetString("sMsg25_fInklinoEdit") & ".", vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing after a beep when the clipboard has no text, or after a message on a
    ''' FormatException; otherwise returns a table of text columns. The first line fixes the column
    ''' count. For example, if it is "A&lt;tab&gt;B&lt;tab&gt;C", a later line "1&lt;tab&gt;2" has
    ''' two fields and is dropped without notice.
    ''' </summary>
    Private Function PasteClipboard() As DataTable
        Dim dt As New DataTable()

        Try
            Dim bInitDt As Boolean = True

            Dim s As String = Clipboard.GetText()

            If s.Length = 0 Then
                Beep()
                Return Nothing
            End If

            ' Rows are split on CR only; spreadsheet rows end in CRLF, so every piece after the
            ' first starts with the LF that TrimStart removes below. Only the LF is removed, so
            ' a row whose first cell is empty keeps its leading tab and its field count.
            Dim r As String() = s.Split(vbCr)

            For Each line As String In r

                ' strip a possible leading LF
                Dim c As String() = line.TrimStart(ControlChars.Lf).Split(vbTab)

                ' initialize the data table columns
                If bInitDt Then

                    For col As Integer = 0 To c.GetLength(0) - 1
                        Dim column As New DataColumn()

                        ' default column names as per DataGridView, "Column0", "Column1", etc
                        column.ColumnName = LocRM.GetString("Column") & col
                        ' Every column is typed as String, so cells keep their exact text and
                        ' nothing is converted here.
                        column.DataType = System.Type.GetType("System.String")
                        dt.Columns.Add(column)
                    Next

                    bInitDt = False
                End If

                ' fill the data table with data from the clip
                If c.Length = dt.Columns.Count Then

                    ' A blank line, such as the empty piece left after the final CRLF, splits into
                    ' one empty field and is not added.
                    If c.Length = 1 And c(0) = "" Then
                        ' skip an empty line
                    Else
                        Dim dr As DataRow = dt.NewRow()

                        For col As Integer = 0 To c.GetLength(0) - 1
                            dr(col) = c(col)
                        Next

                        dt.Rows.Add(dr)
                    End If
                End If

            Next

        Catch ex As System.FormatException
            MsgBox(LocRM.GetString("sMsg5_fASCIIDataImportOption"), vbExclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return Nothing
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Rebuilds dgvBatchBHs from scratch with one unbound column per input column. Row 0 holds
    ''' combo-box cells for choosing each column's target field, and the pasted rows follow from row
    ''' 1, so data row n sits at grid row n + 1.
    ''' </summary>
    Private Sub FillDGVBatchBHs(dtInput As DataTable)
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
        dgvBatchBHs.EditMode = DataGridViewEditMode.EditOnEnter

        Dim i As Integer

        For i = 0 To dtInput.Columns.Count - 1
            dgvBatchBHs.Columns.Add("Col" & i + 1, "")
            dgvBatchBHs.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Row 0 is created before any data so that it stays the mapping row above the pasted rows.
        dgvBatchBHs.Rows.Add(1)
        For i = 0 To dtInput.Columns.Count - 1
            Dim cb As New DataGridViewComboBoxCell
            dgvBatchBHs.Rows(0).Cells(i) = cb
        Next

        For i = 0 To dtInput.Columns.Count - 1
            Dim cb As New DataGridViewComboBoxCell
            ' The cell already placed in the grid is fetched, so the items are added to the combo
            ' that is actually displayed.
            cb = dgvBatchBHs.Rows(0).Cells(i)
            cb.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cb.Items.Add(LocRM.GetString("myName"))
            ' These two coordinate labels are fixed text; the other entries come from the
            ' localized resources.
            cb.Items.Add("Longitude_X")
            cb.Items.Add("Latitude_Y")
            cb.Items.Add(LocRM.GetString("sLbl6_fAdd_Object"))
            cb.Items.Add(LocRM.GetString("myDate"))
            cb.Items.Add(LocRM.GetString("Depth"))
            cb.Items.Add(LocRM.GetString("Stationing"))
            cb.Items.Add(LocRM.GetString("Description"))
        Next

        For row As Integer = 0 To dtInput.Rows.Count - 1
            dgvBatchBHs.Rows.Add(1)

            For col As Integer = 0 To dtInput.Columns.Count - 1
                dgvBatchBHs.Rows(row + 1).Cells(col).Value = dtInput.Rows(row).Item(col)
            Next col

            ' Data rows are read-only, so only the mapping combos in row 0 can be edited.
            dgvBatchBHs.Rows(row + 1).ReadOnly = True
        Next row

        ' Row 1, the first pasted line, is treated as the header. If its text exactly matches a
        ' field label, that field is preselected; otherwise, and when nothing was pasted, the
        ' first item is used.
        For j As Integer = 0 To dtInput.Columns.Count - 1
            Dim cb As New DataGridViewComboBoxCell
            cb = dgvBatchBHs.Rows(0).Cells(j)
            Dim bOK As Boolean = False
            For i = 0 To cb.Items.Count - 1
                ' The text must equal a combo item exactly, with the same case and spacing, for
                ' the field to be preselected.
                If dtInput.Rows.Count > 0 AndAlso cb.Items(i) = dgvBatchBHs.Rows(1).Cells(j).Value Then
                    bOK = True
                    Exit For
                End If
            Next
            If bOK Then
                cb.Value = dgvBatchBHs.Rows(1).Cells(j).Value
            Else
                cb.Value = cb.Items(0)
            End If
        Next

        dgvBatchBHs.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' The Header label is set only when a pasted row exists, because row 1 is absent
        ' otherwise.
        If dtInput.Rows.Count > 0 Then dgvBatchBHs.Rows(1).HeaderCell.Value = LocRM.GetString("Header")
        dgvBatchBHs.RowHeadersWidth = 80
        dgvBatchBHs.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvBatchBHs.ColumnHeadersHeight = 12
    End Sub

End Class
