' Loads lookup lists from a MySQL database into this form's combo boxes and grids, validates the
' single-object entry fields, and turns tab-separated clipboard text into a table for a batch
' grid. Each reader builds a select, fills a fresh DataTable through a MySqlDataAdapter on the
' shared connection conn, then clears and refills the dependent controls so entries from an
' earlier area, type or object are dropped. ReadParameters fills dtParameters, which
' FillDGVBatchBHs queries later, so it has to run first. The table returned by PasteClipboard is
' the kind of input FillDGVBatchBHs lays out for column mapping.
Imports MySql.Data.MySqlClient

Partial Public Class fDynamoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the authors stored for the area chosen in cbArea. The area is passed as a query
    ''' parameter rather than concatenated into the SQL.
    ''' </summary>
    Private Sub ReadAuthor()
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            Dim mySelArea As String = cbArea.SelectedItem.ToString
            Dim SQL2 As String = "Select Author FROM Authors WHERE Area = @Area;"
            Dim adapterX As New MySqlDataAdapter(SQL2, conn)
            adapterX.SelectCommand.Parameters.AddWithValue("@Area", mySelArea)
            Dim datasetX As New DataTable
            datasetX.Clear()
            adapterX.Fill(datasetX)
            ' Fill ComboBox:
            cbAuthor.Items.Clear()
            ' The old list and selection are cleared even when the query returns no rows, so an
            ' area without authors leaves cbAuthor empty.
            cbAuthor.SelectedItem = Nothing
            If datasetX.Rows.Count > 0 Then
                For i = 0 To datasetX.Rows.Count - 1
                    cbAuthor.Items.Add(datasetX.Rows(i).Item("Author"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the objects of one area and type, ordered by the Ord column of OrderObjects joined on
    ''' OID, and puts their short names into cbObject, cbObj2Del and cbObjectDatalog. Both detail
    ''' grids are unbound so they don't keep showing data of a previously chosen object.
    ''' </summary>
    Private Sub ReadObject(ByVal sArea As String, sType As String)
        Dim SQLObjects As String
        SQLObjects = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"
        Dim adapterOID As MySqlDataAdapter = New MySqlDataAdapter(SQLObjects, conn)
        adapterOID.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adapterOID.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim datasetOID As New DataTable
        datasetOID.Clear()
        adapterOID.Fill(datasetOID)
        ' Fill ComboBox:
        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()
        If datasetOID.Rows.Count > 0 Then
            For i = 0 To datasetOID.Rows.Count - 1
                cbObject.Items.Add(datasetOID.Rows(i).Item("Short_name").ToString)
            Next
        End If
        dgvObject.DataSource = Nothing

        cbObj2Del.SelectedItem = Nothing
        cbObj2Del.Items.Clear()

        ' The DataSource is detached before Items.Clear because WinForms does not let the Items
        ' collection of a data-bound combo box be changed.
        cbObjectDatalog.DataSource = Nothing
        cbObjectDatalog.Items.Clear()

        If datasetOID.Rows.Count > 0 Then
            For i = 0 To datasetOID.Rows.Count - 1
                cbObj2Del.Items.Add(datasetOID.Rows(i).Item("Short_name").ToString)
                cbObjectDatalog.Items.Add(datasetOID.Rows(i).Item("Short_name").ToString)
            Next
        End If
        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Lists the distinct timestamps stored for one object in the per-user view whose name ends
    ''' with UserName. Grouping on the formatted string and the raw value gives one entry per
    ''' timestamp, oldest first, shown down to the second.
    ''' </summary>
    Private Sub ReadDates2Del(ByVal sArea As String, sType As String, sObject As String)
        Dim SQLObjects As String
        SQLObjects = "SELECT DATE_FORMAT(myDate,'%Y-%m-%d %H:%i:%s') AS myDate_str, myDate FROM vSampleValue_" & UserName &
            " WHERE Area = @Area AND myType = @Type AND Object = @Object GROUP BY myDate_str, myDate ORDER BY myDate ASC;"
        Dim adapterOID As MySqlDataAdapter = New MySqlDataAdapter(SQLObjects, conn)
        adapterOID.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adapterOID.SelectCommand.Parameters.AddWithValue("@Type", sType)
        adapterOID.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        Dim datasetOID As New DataTable
        datasetOID.Clear()
        adapterOID.Fill(datasetOID)
        ' Fill ComboBox:
        cbDate2Del.SelectedItem = Nothing
        ' Unbinding first lets Items be cleared and refilled by hand, as in ReadObject.
        cbDate2Del.DataSource = Nothing
        cbDate2Del.Items.Clear()
        If datasetOID.Rows.Count > 0 Then
            For i = 0 To datasetOID.Rows.Count - 1
                cbDate2Del.Items.Add(datasetOID.Rows(i).Item("myDate_str").ToString)
            Next
        End If
        ' The delete grid is emptied because its rows belonged to the previous date list.
        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Reads only the anchor_force row from the language-specific parameter table into
    ''' dtParameters. If the table has no such row, the user is warned and the form closes, because
    ''' the batch grid needs this parameter for its limit-value choice.
    ''' </summary>
    Private Sub ReadParameters()
        Dim sSQL As String = "SELECT Param_orig, Param_name, Uni_name, Unit_soil, Negative FROM Parameter_" & LangName & " WHERE Uni_name In('anchor_force');"
        Dim daParam As New MySqlDataAdapter(sSQL, conn)

        dtParameters = New DataTable
        dtParameters.Clear()
        daParam.Fill(dtParameters)
        If dtParameters.Rows.Count < 1 Then
            MsgBox(LocRM.GetString("sMsg2_fDynamoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Me.Close()
        End If
    End Sub

    Private Sub ReadValueTypes()
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then

            ' Finds the language of the selected area in dtAreaEPSG. Single quotes are doubled so
            ' that a name such as O'Hara becomes O''Hara and stays a valid filter literal.
            Dim oRows As DataRow() = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim sLangName As String = oRows(0).Item("Lang")

            Dim mySQL As String = "SELECT ValueType, Description FROM ValueType WHERE LangName = @LangName ORDER BY ValueType ASC;"
            Dim daValueT As New MySqlDataAdapter(mySQL, conn)
            daValueT.SelectCommand.Parameters.AddWithValue("@LangName", sLangName)
            dtValueType = New DataTable
            dtValueType.Clear()
            daValueT.Fill(dtValueType)
            ' The columns are styled by position, so this relies on the select returning ValueType
            ' first and Description second.
            dgvValueTypes.DataSource = dtValueType
            dgvValueTypes.Columns(0).HeaderText = LocRM.GetString("ValueType")
            dgvValueTypes.Columns(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
            dgvValueTypes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvValueTypes.Columns(1).HeaderText = LocRM.GetString("Description")
            dgvValueTypes.Columns(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Italic)
        End If
    End Sub

    ''' <summary>
    ''' Checks the single-object entry fields in a fixed order, shows a message for the first
    ''' failure and returns False there. It returns True only when every check passes.
    ''' </summary>
    Private Function CheckInput() As Boolean
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        ' Refresh repaints the status text before any message box blocks the form.
        Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If
        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        ' Characters that may not appear in an object name. The first one found makes the check
        ' fail, and the name is selected so the user can retype it.
        Dim chars() As Char = {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", "<", ">", ","}

        For Each c In chars
            If tbName.Text.Contains(c) Then
                MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
                tbName.Focus()
                tbName.SelectAll()
                Return False
            End If
        Next

        ' The name is compared in upper case against sKeyWords.
        If sKeyWords.Contains(tbName.Text.ToUpper) Then
            MsgBox(LocRM.GetString("sMsg4_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        ' This block and the next make the RL value and its date a pair. With RL "12" and an empty
        ' date, IsDate fails here. With an empty RL and a date given, the next block fails because
        ' an empty RL is not numeric. Both empty passes.
        If tbRL.Text = "" Then
        ElseIf Not IsNumeric(tbRL.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        ElseIf Not IsDate(tbDatRL.Text) Then
            MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        If tbDatRL.Text = "" Then
        ElseIf Not IsNumeric(tbRL.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        ElseIf Not IsDate(tbDatRL.Text) Then
            MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        ' Depth, stationing and the limit value are optional, but each must be numeric when it is
        ' filled.
        If tbDepth.Text = "" Then
        ElseIf Not IsNumeric(tbDepth.Text) Then
            MsgBox(LocRM.GetString("sMsg24_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        If tbStationing.Text = "" Then
        ElseIf Not IsNumeric(tbStationing.Text) Then
            MsgBox(LocRM.GetString("sMsg25_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If

        If tbLimitValueAnFor.Text = "" Then
        ElseIf Not IsNumeric(tbLimitValueAnFor.Text) Then
            MsgBox(LocRM.GetString("sMsg1_fTiltEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds a string-only DataTable from tab-separated clipboard text. It returns Nothing for an
    ''' empty clipboard or a FormatException, so callers have to handle Nothing.
    ''' </summary>
    Private Function PasteClipboard() As DataTable

        Dim tblReturn As New DataTable

        Try
            Dim bFirstRow As Boolean = True

            'dissect text
            Dim sClipboard As String = Clipboard.GetText()
            If sClipboard.Length = 0 Then
                Beep()
                Return Nothing
            End If
            ' Rows are split on CR, and the LF left at the start of each following piece is
            ' trimmed, so CRLF text gives clean rows.
            Dim sRows As String() = sClipboard.Split(New Char() {ControlChars.Cr})

            For Each sRow In sRows
                Dim sRowTrimmed As String = sRow.TrimStart(ControlChars.Lf)
                Dim sCells As String() = sRowTrimmed.Split(New Char() {ControlChars.Tab})

                'add columns (first line)
                If bFirstRow Then
                    ' The cell count of the first row fixes the column count, and columns get the
                    ' localized "Column" caption plus an index. The first row is also added as
                    ' data, not used as a header.
                    For i As Integer = 0 To sCells.GetLength(0) - 1
                        Dim tblColumn As New DataColumn
                        tblColumn.ColumnName = LocRM.GetString("Column") & i
                        tblColumn.DataType = Type.GetType("System.String")
                        tblReturn.Columns.Add(tblColumn)
                    Next
                    bFirstRow = False
                End If

                'add rows
                If sCells.Length = tblReturn.Columns.Count Then 'not to add a row if it contains too few or many cells

                    ' A trailing line break leaves a last piece that trims to an empty string.
                    ' With one column this gives a single empty cell, which is skipped here. With
                    ' more columns, the count check above already drops it.
                    If sCells.Length = 1 And sCells(0) = "" Then    'an ending return may hav no tab!
                    Else
                        Dim tblRow As DataRow = tblReturn.NewRow
                        For i As Integer = 0 To sCells.GetLength(0) - 1
                            tblRow(i) = sCells(i)
                        Next
                        tblReturn.Rows.Add(tblRow)
                    End If
                End If
            Next
        Catch ex As FormatException
            MsgBox(LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return Nothing
        End Try

        Return tblReturn

    End Function

    ''' <summary>
    ''' Shows dtInput in dgvBatchBHs with an extra row 0 of combo cells, where the user picks which
    ''' field each column holds. Rows 1 and on are read-only copies of the input.
    ''' </summary>
    Private Sub FillDGVBatchBHs(dtInput As DataTable)
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
        dgvBatchBHs.EditMode = DataGridViewEditMode.EditOnEnter
        For i As Integer = 0 To dtInput.Columns.Count - 1
            dgvBatchBHs.Columns.Add("Col" & CStr(i + 1), "")
            dgvBatchBHs.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dgvBatchBHs.Rows.Add(1)
        For i = 0 To dtInput.Columns.Count - 1
            Dim cmbCell As New DataGridViewComboBoxCell()
            ' Each cell of row 0 is replaced by a combo cell so every column gets its own
            ' drop-down.
            dgvBatchBHs.Rows(0).Cells(i) = cmbCell
        Next
        ' The status turns red if dtParameters holds no anchor_force row, and black otherwise.
        Dim foundRows() As DataRow = dtParameters.Select("Uni_name = 'anchor_force'")
        If foundRows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg2_fDynamoEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            myStatusLabel.ForeColor = Color.Black
        End If
        For chCo As Integer = 0 To dtInput.Columns.Count - 1
            Dim cmbCell As New DataGridViewComboBoxCell()
            ' Items are added to the combo cell already placed in row 0.
            cmbCell = dgvBatchBHs.Rows(0).Cells(chCo)
            cmbCell.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cmbCell.Items.Add(LocRM.GetString("myName"))
            cmbCell.Items.Add("Longitude_X")
            cmbCell.Items.Add("Latitude_Y")
            cmbCell.Items.Add(LocRM.GetString("sLbl6_fAdd_Object"))
            cmbCell.Items.Add(LocRM.GetString("myDate"))
            cmbCell.Items.Add(LocRM.GetString("Depth"))
            cmbCell.Items.Add(LocRM.GetString("Stationing"))
            cmbCell.Items.Add(LocRM.GetString("Description"))
            ' The last choice names the limit value with the parameter's display name from
            ' dtParameters.
            cmbCell.Items.Add(LocRM.GetString("LimitValue") & " - " & foundRows(0).Item("Param_name").ToString)
        Next
        For row As Integer = 0 To dtInput.Rows.Count - 1
            ' Data starts at grid row 1 because row 0 holds the combo cells.
            dgvBatchBHs.Rows.Add(1)
            For col As Integer = 0 To dtInput.Columns.Count - 1
                dgvBatchBHs.Rows(row + 1).Cells(col).Value = dtInput.Rows(row)(col)
            Next
            dgvBatchBHs.Rows(row + 1).ReadOnly = True
        Next
        ' Preselects each combo. If the first data row's cell matches one of the captions, as with
        ' a pasted header row of the same labels, that caption is chosen. Otherwise the first item
        ' is chosen.
        For chCo As Integer = 0 To dtInput.Columns.Count - 1
            Dim cmbCell As New DataGridViewComboBoxCell()
            cmbCell = dgvBatchBHs.Rows(0).Cells(chCo)
            Dim myResult As Boolean = False
            For it As Integer = 0 To cmbCell.Items.Count - 1
                ' Checking the row count keeps Rows(1) from being read when the input has no rows.
                If dtInput.Rows.Count > 0 AndAlso cmbCell.Items(it) = dgvBatchBHs.Rows(1).Cells(chCo).Value Then
                    myResult = True
                    Exit For
                End If
            Next it
            If myResult = True Then
                cmbCell.Value = dgvBatchBHs.Rows(1).Cells(chCo).Value
            Else
                cmbCell.Value = cmbCell.Items(0)
            End If
        Next chCo
        dgvBatchBHs.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' Row 1 is labelled as the header row, matching the preselection above, which reads the
        ' captions from it.
        If dtInput.Rows.Count > 0 Then dgvBatchBHs.Rows(1).HeaderCell.Value = LocRM.GetString("Header")
        dgvBatchBHs.RowHeadersWidth = 80
        dgvBatchBHs.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' A fixed, small column header height is used because the combo row 0 carries the meaning
        ' of each column and the header texts are empty.
        dgvBatchBHs.ColumnHeadersHeight = 12
    End Sub

End Class
