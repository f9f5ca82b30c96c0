Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class fSurveyEdit

    ''' <summary>
    ''' Naplní importní grid daty ze schránky; grid měření je vždy dgvNewData (viz FillDgvImport).
    ''' </summary>
    Private Sub FillDgvImportSurvey(ByVal dgvImport As DataGridView, ByVal dtImportTable As DataTable)
        FillDgvImport(dtImportTable)
    End Sub

    ''' <summary>
    ''' Textový soubor jako tabulka textových sloupců: řádky od iRow (1 = první), počet sloupců podle řádku iRow,
    ''' kódová stránka iCodePage; s bComma se v číselných polích čárka nahradí desetinným oddělovačem systému.
    ''' </summary>
    Private Function ReadText(ByVal sFile As String, ByVal cSplit() As Char, ByVal SplitOption As StringSplitOptions, ByVal iRow As Integer,
                              ByVal iCodePage As Integer, ByVal bComma As Boolean) As DataTable
        ' The whole file is read into memory at once, decoded with the encoding for iCodePage; a
        ' code page that GetEncoding does not know throws before any table is built.
        Dim sLines() As String = File.ReadAllLines(sFile, System.Text.Encoding.GetEncoding(iCodePage))
        Dim dt As New DataTable
        ' iRow counts from 1, so a file with fewer lines than iRow gives an empty table with no
        ' columns; for example, iRow = 3 needs at least three lines. iRow must be at least 1.
        If sLines.Length < iRow Then Return dt
        ' The column count comes from splitting line iRow with the same separators and split
        ' option as the data lines. For example, "a;b;c" split on ';' gives three text columns,
        ' named with the localized "Column" prefix and 0, 1 and 2.
        For i As Integer = 0 To sLines(iRow - 1).Split(cSplit, SplitOption).Length - 1
            dt.Columns.Add(LocRM.GetString("Column") & i, GetType(String))
        Next
        ' The separator is the current culture's. Under a culture whose decimal separator is
        ' already a comma the replacement changes nothing, while under one that uses a dot "12,5"
        ' becomes "12.5".
        Dim sSep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' The loop starts at line iRow itself, so the line that set the column count is also added
        ' as the first data row.
        For l As Integer = iRow - 1 To sLines.Length - 1
            Dim sFields() As String = sLines(l).Split(cSplit, SplitOption)
            Dim oRow As DataRow = dt.NewRow
            ' Fields beyond the column count are dropped, and a shorter line leaves its remaining
            ' cells as DBNull.
            For i As Integer = 0 To Math.Min(sFields.Length, dt.Columns.Count) - 1
                ' The replaced text is kept only when it passes IsNumeric. A text field such as
                ' "a,b" stays as read, while "12,5" is stored with the system separator.
                oRow(i) = If(bComma AndAlso IsNumeric(sFields(i).Replace(",", sSep)), sFields(i).Replace(",", sSep), sFields(i))
            Next
            dt.Rows.Add(oRow)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Načte časy měření objektu (od nejstaršího) do cbDate2Del.
    ''' </summary>
    Private Sub ReadDates2Del(ByVal sArea As String, ByVal sType As String, ByVal sObject As String)
        ' Grouping by the text form and the value lists each timestamp once. The text is cut to
        ' seconds in the same "yyyy-MM-dd HH:mm:ss" shape used elsewhere in the form, and
        ' ascending order puts the oldest first.
        Dim da As New MySqlDataAdapter("SELECT DATE_FORMAT(myDate,'%Y-%m-%d %H:%i:%s') AS myDate_str, myDate FROM `vSampleValue_" & UserName &
                                       "` WHERE Area = @Area AND myType = @Type AND Object = @Object GROUP BY myDate_str, myDate ORDER BY myDate ASC;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        da.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        Dim dt As New DataTable
        da.Fill(dt)
        ' The selection is cleared before the items, so no date from the previous object stays
        ' selected.
        cbDate2Del.SelectedItem = Nothing
        cbDate2Del.Items.Clear()
        For Each oRow As DataRow In dt.Rows
            cbDate2Del.Items.Add(oRow("myDate_str").ToString)
        Next
        ' The grid of records to delete is emptied because its rows belonged to the previously
        ' chosen object or date.
        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Načte do dgvLimits limity (ParamObjectLimit) všech objektů vybrané oblasti a typu monitoringu; objekt bez limitu
    ''' dostane parametr 'displacement' jazyka oblasti, aby šel limit doplnit. Měnit lze jen sloupec Max.
    ''' </summary>
    Private Sub ReadLimits()
        ' The grid is emptied first, so any early exit below leaves it blank rather than showing
        ' the limits of another area.
        dgvLimits.DataSource = Nothing
        If IsNothing(cbArea.SelectedItem) OrElse IsNothing(cbMonit.SelectedItem) Then Exit Sub
        ' The LEFT JOIN keeps objects that have no limit; their LID, PID, Param_name and Max come
        ' back as NULL. An object with several limit rows appears once per limit.
        Dim da As New MySqlDataAdapter("SELECT ParamObjectLimit.LID, Objects_pnts.OID, Objects_pnts.Short_name, Objects_pnts.Area, Objects_pnts.Type, " &
                                       "ParamObjectLimit.PID, ParamObjectLimit.Param_name, ParamObjectLimit.Max FROM Objects_pnts LEFT JOIN ParamObjectLimit " &
                                       "ON Objects_pnts.OID = ParamObjectLimit.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Objects_pnts.OID;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        da.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem.ToString)
        Dim dt As New DataTable
        da.Fill(dt)
        ' The selected area must have a row in dtAreaEPSG, or the (0) index throws. Its Lang value
        ' picks the parameter table, so for example Lang "cz" reads Parameter_cz.
        Dim sLang As String = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")(0)("Lang").ToString
        Dim dtPar As New DataTable
        ' Only the first 'displacement' row is used below, for the PID, the name and the unit in
        ' the Max header.
        Call New MySqlDataAdapter("SELECT PID, Param_name, Unit_soil FROM Parameter_" & sLang & " WHERE Uni_name = 'displacement';", conn).Fill(dtPar)
        ' Without a displacement parameter the message is shown and the grid stays empty, since
        ' its DataSource was cleared at the start.
        If dtPar.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg2_fSurveyEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Exit Sub
        End If
        ' Rows with no limit get the displacement PID and name so that an INSERT in
        ' btSaveDatalog_Click has them. Their Max stays empty until the user types one.
        For Each oRow As DataRow In dt.Select("Param_name IS NULL")
            oRow("PID") = dtPar.Rows(0)("PID")
            oRow("Param_name") = dtPar.Rows(0)("Param_name")
        Next
        ' Only the user's edits count as changes for btSaveDatalog_Click.
        dt.AcceptChanges()
        dgvLimits.DataSource = dt
        dgvLimits.Columns("Short_name").HeaderText = LocRM.GetString("myName")
        dgvLimits.Columns("Area").HeaderText = LocRM.GetString("Area")
        dgvLimits.Columns("Type").HeaderText = LocRM.GetString("myType")
        dgvLimits.Columns("Param_name").HeaderText = LocRM.GetString("Parameter")
        dgvLimits.Columns("Max").HeaderText = LocRM.GetString("LimitValue") & " (" & dtPar.Rows(0)("Unit_soil").ToString & ")"
    End Sub

    ''' <summary>
    ''' Every entry to the page reloads from the database, so unsaved edits in dgvLimits are
    ''' replaced by the stored values.
    ''' </summary>
    Private Sub tpLimits_Enter(sender As Object, e As EventArgs) Handles tpLimits.Enter
        ' While the limits are being reloaded (bUploadLimits), switching to the page does not read them again.
        If Not bUploadLimits Then ReadLimits()
    End Sub

    Private Sub dgvLimits_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvLimits.CellBeginEdit
        ' Only the column bound to Max can be edited; editing any other cell, such as Short_name,
        ' is cancelled before it starts.
        If dgvLimits.Columns(e.ColumnIndex).DataPropertyName <> "Max" Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Changed limits are marked until they are saved (saving reloads the grid).
    ''' </summary>
    Private Sub dgvLimits_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLimits.CellValueChanged
        ' RowIndex below 0 is the header row. Changes made while bUploadLimits is set during the
        ' reload after saving are not marked.
        If Not bUploadLimits AndAlso e.RowIndex >= 0 Then dgvLimits.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.LightYellow
    End Sub

    ''' <summary>
    ''' A value that is not a number is dropped; every fourth one shows a message.
    ''' </summary>
    Private Sub dgvLimits_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvLimits.DataError
        e.Cancel = True
        ' iNervak keeps counting between errors. The first three bad values are dropped silently;
        ' the fourth shows the message and the count starts again from 0.
        iNervak += 1
        If iNervak > 3 Then
            MsgBox(LocRM.GetString("sMsg36_fInklinoEdit"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fSurveyEdit"))
            iNervak = 0
        End If
    End Sub

    ''' <summary>
    ''' Uloží změněné limity v jedné transakci: nový limit se vloží (typ limitu = typ monitoringu objektu),
    ''' smazaná hodnota limit smaže, jiná hodnota ho přepíše. Potom se limity znovu načtou.
    ''' </summary>
    Private Sub btSaveDatalog_Click(sender As Object, e As EventArgs) Handles btSaveDatalog.Click
        ' DataSource is not a DataTable when ReadLimits left the grid empty, and then there is
        ' nothing to save.
        Dim dt As DataTable = TryCast(dgvLimits.DataSource, DataTable)
        If dt Is Nothing Then Exit Sub
        ' Both edits are committed so that the value typed last reaches its DataRow and marks it
        ' Modified before the rows are checked.
        dgvLimits.EndEdit()
        dgvLimits.BindingContext(dt).EndCurrentEdit()
        Cursor.Current = Cursors.WaitCursor
        RunInTransaction(Sub(tr)
                             For Each oRow As DataRow In dt.Rows
                                 ' Unchanged rows are skipped, as is a row without a limit whose
                                 ' Max is still empty, for example one where a value was typed and
                                 ' then cleared.
                                 If oRow.RowState <> DataRowState.Modified OrElse (IsDBNull(oRow("LID")) AndAlso IsDBNull(oRow("Max"))) Then Continue For
                                 ' No LID means a new limit, so an INSERT with the row's Type
                                 ' stored as Limit_type. An existing LID with an emptied Max gives
                                 ' a DELETE, and any other value gives an UPDATE.
                                 Dim sSQL As String = If(IsDBNull(oRow("LID")), "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (@PID, @Param_name, @OID, @Short_name, @Area, @Type, @Max);",
                                                         If(IsDBNull(oRow("Max")), "DELETE FROM ParamObjectLimit WHERE LID = @LID;", "UPDATE ParamObjectLimit SET Max = @Max WHERE LID = @LID;"))
                                 Dim cmd As New MySqlCommand(sSQL, conn, tr)
                                 ' The same eight parameters are added for every statement, and
                                 ' each statement uses only the ones it names.
                                 For Each sCol As String In {"LID", "PID", "Param_name", "OID", "Short_name", "Area", "Type", "Max"}
                                     cmd.Parameters.AddWithValue("@" & sCol, oRow(sCol))
                                 Next
                                 cmd.ExecuteNonQuery()
                             Next
                         End Sub, "Class: fSurveyEdit; Sub: btSaveDatalog_Click, ParamObjectLimit, Area: " & Convert.ToString(cbArea.SelectedItem))
        ' While bUploadLimits is set, tpLimits_Enter does not read the limits again and the
        ' reload's value changes are not marked. The reload then shows the saved state without
        ' yellow marks.
        bUploadLimits = True
        ReadLimits()
        bUploadLimits = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Varování z limitů vybrané oblasti a typu monitoringu; se zaškrtnutým chbWarnEditObjs jen pro objekty uložené v tomto okně.
    ''' </summary>
    Private Sub btViewWarn_Click(sender As Object, e As EventArgs) Handles btViewWarn.Click
        ' When the box is checked but lOIDs is empty, Nothing is passed, the same as when the box
        ' is unchecked. Duplicate OIDs are removed first.
        Using f As New fWarningSurvey(cbArea.SelectedItem, cbMonit.SelectedItem, If(chbWarnEditObjs.Checked AndAlso lOIDs.Count > 0, lOIDs.Distinct.ToList, Nothing))
            f.ShowDialog()
            ' The error text is compared exactly with "No Limits".
            If f.ErrorMessage = "No Limits" Then MsgBox(LocRM.GetString("sMsg5_fOverLimit"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fSurveyEdit"))
        End Using
    End Sub

    Private Sub btHeurObj_Click(sender As Object, e As EventArgs) Handles btHeurObj.Click
        HeuristikaObjects()
    End Sub

    ''' <summary>
    ''' Heuristika hodnot: porovná hodnoty parametrů importované tabulky (dgvNewData, data od řádku 2) s hodnotami téhož objektu
    ''' a času v databázi a rozdíly ukáže v tabulce (řádek gridu, chyba, návrh opravy v SQL).
    ''' </summary>
    Private Sub btHeurValPar_Click(sender As Object, e As EventArgs) Handles btHeurValPar.Click
        ' Rows 0 and 1 of dgvNewData are header rows, so at least three rows are needed for any
        ' data.
        If dgvNewData.Rows.Count < 3 OrElse IsNothing(dtParameters) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' The labels are taken from row 0 and matched with IndexOf, which needs an exact,
        ' case-sensitive match; a missing label gives -1.
        Dim sCols As List(Of String) = (From oCell As DataGridViewCell In dgvNewData.Rows(0).Cells Select Convert.ToString(oCell.Value)).ToList
        Dim iName As Integer = sCols.IndexOf(LocRM.GetString("myName")), iDateTime As Integer = sCols.IndexOf(LocRM.GetString("myDateTime"))
        Dim iDate As Integer = sCols.IndexOf(LocRM.GetString("myDate")), iTime As Integer = sCols.IndexOf(LocRM.GetString("myTime"))
        Dim dtChyby As New DataTable
        dtChyby.Columns.Add("Cislo", GetType(Double))
        dtChyby.Columns.Add("Chyba", GetType(String))
        dtChyby.Columns.Add("SQL", GetType(String))
        For r As Integer = 2 To dgvNewData.Rows.Count - 1
            Dim oRow As DataGridViewRow = dgvNewData.Rows(r)
            ' A combined date-time column wins. Otherwise date and time are joined with a space,
            ' and if either is missing the empty text is rejected by IsDate below.
            Dim sDate As String = If(iDateTime >= 0, Convert.ToString(oRow.Cells(iDateTime).Value),
                                     If(iDate >= 0 AndAlso iTime >= 0, Convert.ToString(oRow.Cells(iDate).Value) & " " & Convert.ToString(oRow.Cells(iTime).Value), ""))
            If iName < 0 OrElse Not IsDate(sDate) Then Continue For
            Dim sObject As String = Convert.ToString(oRow.Cells(iName).Value)
            ' One query is made for each grid row, filtered to the chosen area, the monitoring
            ' type, the object and the exact time.
            Dim da As New MySqlDataAdapter("SELECT SID, Parameter, ValPar FROM `vSampleValue_" & UserName & "` WHERE Area = @Area AND myType = @Type AND Object = @Object AND myDate = @myDate;", conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
            da.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))
            da.SelectCommand.Parameters.AddWithValue("@Object", sObject)
            ' The time is sent cut to seconds in the same format in which the other queries
            ' compare myDate.
            da.SelectCommand.Parameters.AddWithValue("@myDate", CDate(sDate).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim dtDB As New DataTable
            da.Fill(dtDB)
            For Each oPar As DataRow In dtParameters.Rows
                Dim sPar As String = oPar("Param_name").ToString
                ' A grid label matches a parameter either bare or followed by its unit in
                ' parentheses, for example "dx" or "dx (mm)".
                Dim c As Integer = sCols.FindIndex(Function(s) s = sPar OrElse s = sPar & " (" & oPar("Unit_soil").ToString & ")")
                Dim drDB() As DataRow = dtDB.Select("Parameter = '" & sPar.Replace("'", "''") & "'")
                ' A parameter is skipped when the grid lacks its column, the database has no value
                ' for it at that time, or the imported cell is blank.
                If c < 0 OrElse drDB.Length = 0 OrElse Convert.ToString(oRow.Cells(c).Value).Trim = "" Then Continue For
                Dim dImport As Double? = GetNumberFromString_NoTry(Convert.ToString(oRow.Cells(c).Value).Trim)
                ' Both sides go through the same parsing, so the values are compared as parsed
                ' results; Nullable.Equals also counts two empty results as equal.
                If Nullable.Equals(dImport, GetNumberFromString_NoTry(drDB(0)("ValPar").ToString)) Then Continue For
                ' The number r + 1 gives a row count that starts at 1. The suggested UPDATE
                ' formats the value with the invariant culture, so it always has a dot; it is only
                ' shown, never run, and stays empty when the imported value did not parse.
                dtChyby.Rows.Add(r + 1, "Nesoulad parametru " & sPar & " u " & sObject & " (" & sDate & "): DB " & drDB(0)("ValPar").ToString & ", import " & oRow.Cells(c).Value & ".",
                                 If(dImport.HasValue, "UPDATE ValueTab SET ValPar = " & dImport.Value.ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE SID = " & drDB(0)("SID") & " AND Parameter = '" & sPar.Replace("'", "''") & "';", ""))
            Next
        Next
        Cursor.Current = Cursors.Default
        ' The result table is shown modally even when no differences were found.
        Dim myViewTable As New fViewTable_mini(dtChyby)
        myViewTable.ShowDialog()
        myViewTable.Dispose()
    End Sub

End Class
