' Checks and repairs the starting date of fixed points read from an import grid against their
' first recorded measurement in the MySQL database. KontrolaPocatecnihoData finds the point, date
' and time columns by the header texts in row 0 of the grid. It looks the points up in
' Objects_pnts for the selected area and type, and lists those whose first date in the user's
' sample view is earlier than the date in the file. The resulting table's TableName carries a
' Can_FIX or NO_FIX flag. FixPocatecniData takes a table of that shape (Bod, OID,
' Datum_v_souboru): it writes position and RL from the grid, deletes earlier samples and their
' values, and sets Zero_Flag on the sample at the file date.
Imports MySql.Data.MySqlClient

Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

#Region "Doplňkové funkce"


    ''' <summary>
    ''' Funkce vracející tabulku, která obsahuje záznamy výjimečných (Nedohledatelných) pevných bodů,
    ''' jejichž první záznam v DB je starší než datum v tabulce vstupních záznamů
    ''' </summary>
    ''' <param name="bShowTable">Zobraz výstupní tabulku</param>
    ''' <param name="dgv">Tabulka vstupních hodnot</param>
    ''' <returns>Data table obsahující záznamy o nevyřízených nedohledatelných bodech</returns>
    Private Function KontrolaPocatecnihoData(ByVal bShowTable As Boolean, ByVal dgv As DataGridView) As DataTable
        ' Column indexes stay at -1 when no header in row 0 matches, and later code indexes cells
        ' with them, so the name and date/time headers must be chosen in the grid before this
        ' runs.
        Dim iID As Integer = -1            'ID - Je vyhledávaný sloupec v Datagridview
        Dim iDate As Integer = -1          'DATUM - Je vyhledávaný sloupec v Datagridview
        Dim iTime As Integer = -1          'CAS - Je vyhledávaný sloupec v Datagridview
        ' Row 0 holds the header cells used to pick column meanings; point data is read from row 2
        ' onward in both methods.
        Dim iLine As Integer = 2           'U jakého řádku v Datagridview začínají data 
        Dim iZeroFlag As Integer = -1
        Dim iDateTime As Integer = -1
        Dim foundRows As System.Data.DataRow() 'Výsledek vyhledávání sloupce
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            ' Each row 0 cell is taken as a combo-box cell, so the header row is expected to
            ' consist of such cells.
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                ' The point-name column is the first one whose header text contains the localized
                ' myName string, compared case-insensitively.
                If cbcIDcolumn.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    iID = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        ' Looks up the display name of the parameter whose Uni_name is Zero_flag; the first match
        ' is read without a check, so the parameter table must contain it.
        foundRows = dtParameters.Select("Uni_name = 'Zero_flag'")
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower.Contains(foundRows(0)("Param_name").ToString.ToLower) Then
                    iZeroFlag = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                ' Date, time and combined date-time headers must equal their localized names
                ' exactly (ignoring case), whereas the name and zero-flag searches only need the
                ' header to contain the text.
                If cbcIDcolumn.Value.ToString.ToLower = LocRM.GetString("myDate").ToLower Then
                    iDate = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower Then
                    iTime = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower = LocRM.GetString("myDateTime").ToLower Then
                    iDateTime = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        ' The output has five columns: point name, OID, first date in the database, date in the
        ' file, and the number of distinct samples; both dates are stored as text in yyyy-MM-dd
        ' HH:mm:ss form.
        Dim dtOutput As New DataTable
        dtOutput.Clear()
        Dim column As DataColumn = New DataColumn()
        column.ColumnName = "Bod"
        column.DataType = Type.GetType("System.String")
        dtOutput.Columns.Add(column)
        column = New DataColumn()
        column.ColumnName = "OID"
        column.DataType = Type.GetType("System.Double")
        dtOutput.Columns.Add(column)
        column = New DataColumn()
        column.ColumnName = "Datum_v_DB"
        column.DataType = Type.GetType("System.String")
        dtOutput.Columns.Add(column)
        column = New DataColumn()
        column.ColumnName = "Datum_v_souboru"
        column.DataType = Type.GetType("System.String")
        dtOutput.Columns.Add(column)
        column = New DataColumn()
        column.ColumnName = "Pocet_zaznamu_v_SampleTab"
        column.DataType = Type.GetType("System.String")
        dtOutput.Columns.Add(column)

        Dim firstList As List(Of String) = New List(Of String)
        ' The name of every data row is collected, so a point that appears on several rows is
        ' reduced to one entry by Distinct below.
        For i = iLine To dgv.Rows.Count - 1
            firstList.Add(dgv.Rows(i).Cells(iID).Value)
        Next
        Dim todistinct As List(Of String) = New List(Of String)
        todistinct = firstList.Distinct.ToList()
        ' With no data rows, the empty but fully structured table is returned and no database
        ' query is made.
        If todistinct.Count = 0 Then Return dtOutput

        Dim s1 As String
        s1 = "In ("
        For z = 0 To todistinct.Count - 1
            s1 = s1 & "@name" & z & ", "
        Next
        ' The last two characters cut the trailing ", ". For example, two names give "In (@name0,
        ' @name1)".
        s1 = Microsoft.VisualBasic.Left(s1, Len(s1) - 2) & ")"
        Dim dtObjects As New DataTable
        ' Names are passed as @name0, @name1 and so on; area and type come from the current
        ' selections of the two combo boxes, so only points of that area and monitoring type are
        ' considered.
        Dim dSQL As String = "SELECT OID, Short_name FROM Objects_pnts WHERE Short_name " & s1 & " AND Area = @area AND Type = @type;"
        Dim adp1 As New MySqlDataAdapter(dSQL, conn)
        For z = 0 To todistinct.Count - 1
            adp1.SelectCommand.Parameters.AddWithValue("@name" & z, todistinct(z))
        Next
        adp1.SelectCommand.Parameters.AddWithValue("@area", cbArea.SelectedItem)
        adp1.SelectCommand.Parameters.AddWithValue("@type", cbMonit.SelectedItem)
        dtObjects.Clear()
        adp1.Fill(dtObjects)

        ' Starts as Can_FIX and is downgraded to NO_FIX by any listed point that has a single
        ' distinct sample or no sample count; it is returned as the table's TableName.
        Dim fix = "Can_FIX"
        If dtObjects.Rows.Count > 0 Then
            s1 = "In ("
            Dim numOfRecords As Integer = -1
            ' The sample view is per user; backticks in the user name are doubled so the name
            ' stays inside one quoted MySQL identifier.
            Dim sView As String = "`vSampleValue_" & UserName.Replace("`", "``") & "`"
            For z = 0 To dtObjects.Rows.Count - 1
                s1 += dtObjects.Rows(z)("OID") & ", "
            Next
            ' OIDs are numeric and written straight into the list; for example, OIDs 12 and 15
            ' give "In (12, 15)".
            s1 = Microsoft.VisualBasic.Left(s1, Len(s1) - 2) & ")"
            dSQL = "SELECT " & sView & ".OID, Object, FirstDate.Prvni FROM " & sView _
                & ", (SELECT " & sView & ".OID, Min(myDate) AS Prvni FROM " & sView & " GROUP BY " & sView & ".OID) AS FirstDate WHERE " & sView & ".OID " _
                & s1 & " AND " & sView & ".OID = FirstDate.OID GROUP BY " & sView & ".OID, " & sView & ".Object;"
            ' Finds each OID's earliest myDate as Prvni; the OID list is applied inside the
            ' derived table as well, so the minimum is computed only for the requested points, and
            ' rows come out ordered by OID.
            dSQL = "SELECT " & sView & ".OID, Object, FirstDate.Prvni FROM " & sView _
                & ", (SELECT " & sView & ".OID, Min(myDate) AS Prvni FROM " & sView & " WHERE " & sView & ".OID " & s1 & " GROUP BY " & sView & ".OID) AS FirstDate WHERE " & sView & ".OID " _
                & s1 & " AND " & sView & ".OID = FirstDate.OID GROUP BY " & sView & ".OID, " & sView & ".Object ORDER BY " & sView & ".OID;"
            Dim adp As New MySqlDataAdapter(dSQL, conn)
            Dim dt As New DataTable
            dt.Clear()
            adp.Fill(dt)

            Dim dtDataNum As New DataTable
            ' Counts distinct SIDs per OID and Object, giving the Num value reported for each
            ' point.
            dSQL = "SELECT OID, Object, Count(Distinct SID) AS Num FROM " & sView & " WHERE OID " & s1 & " GROUP BY OID, Object;"
            adp = New MySqlDataAdapter(dSQL, conn)
            dtDataNum.Clear()
            adp.Fill(dtDataNum)


            Dim dNewDate As DateTime
            For z = 0 To todistinct.Count - 1
                numOfRecords = -1
                ' Only the first grid row with this name sets numOfRecords and the file date;
                ' later rows with the same name are ignored.
                For g = iLine To dgv.Rows.Count - 1
                    If todistinct(z) = dgv.Rows(g).Cells(iID).Value And numOfRecords < 0 Then
                        numOfRecords = g
                        ' A combined date-time column, when it is found, is
                        ' used instead of joining the separate date and time cells.
                        If iDateTime >= 0 Then
                            ' DateTime.Parse follows the current culture, so the cell text must
                            ' use a date format that this culture accepts.
                            dNewDate = DateTime.Parse(dgv.Rows(g).Cells(iDateTime).Value)
                        Else
                            dNewDate = DateTime.Parse(dgv.Rows(g).Cells(iDate).Value & " " & dgv.Rows(g).Cells(iTime).Value)
                        End If
                    End If
                Next
                If dt.Rows.Count > 0 Then
                    ' Query results are matched back to the grid by the Object column, not by OID;
                    ' FilterLiteral doubles quotes so that a name containing ' still forms a valid
                    ' filter literal.
                    foundRows = dt.Select("Object = '" & FilterLiteral(todistinct(z)) & "'")
                    If foundRows.Count > 0 Then
                        ' A point is listed only when the file date is strictly later than the
                        ' earliest database date: a first DB record one day before the file row is
                        ' reported, while an equal or later DB date is not.
                        If DateTime.Compare(dNewDate, foundRows(0)("Prvni")) > 0 Then
                            Dim dtrOutput As DataRow = dtOutput.NewRow 'nevyřízeno'
                            dtrOutput(0) = todistinct(z)
                            dtrOutput(1) = foundRows(0)("OID")
                            dtrOutput(2) = CDate(foundRows(0)("Prvni")).ToString("yyyy-MM-dd HH:mm:ss")
                            dtrOutput(3) = dNewDate.ToString("yyyy-MM-dd HH:mm:ss")
                            If dtDataNum.Rows.Count > 0 Then
                                Dim numRows As System.Data.DataRow() = dtDataNum.Select("Object = '" & FilterLiteral(todistinct(z)) & "'")
                                If numRows.Count > 0 Then
                                    dtrOutput(4) = numRows(0)("Num")
                                    ' Example: two listed points with Num 3 and 1 leave TableName
                                    ' as NO_FIX, while Num 3 and 2 keep Can_FIX.
                                    If numRows(0)("Num") = 1 Then
                                        fix = "NO_FIX"
                                    End If
                                Else
                                    ' A listed point missing from the count query is reported as
                                    ' n/a and also sets NO_FIX.
                                    dtrOutput(4) = "n/a"
                                    fix = "NO_FIX"
                                End If
                            Else
                                dtrOutput(4) = "n/a"
                                fix = "NO_FIX"
                            End If
                            dtOutput.Rows.Add(dtrOutput)
                        End If 'end záznam bodu je starší'
                    End If 'end vyskytl se ve statingu'
                End If 'zadná data'
            Next
        End If
        ' The fix flag travels with the table through its TableName; points absent from
        ' Objects_pnts or from the view never appear in the output.
        dtOutput.TableName = fix
        If dtOutput.Rows.Count > 0 Then
            ' The modal preview is shown only when there are rows and the caller asks for it, and
            ' the form is disposed right after it closes.
            If bShowTable Then
                Dim fVT As New fViewTable_mini(dtOutput)
                fVT.ShowDialog()
                fVT.Dispose()
            End If 'zobraz tabulku'
        End If
        Return dtOutput
    End Function

    ''' <summary>
    ''' Upravuje a doplňuje výjimečné (Nedohledatelné) pevné body 
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' 1. Doplň polohu bodu a RL ze souboru
    ''' 2. Odeber všechny záznamy měření ze SampleTab a ValueTab, pokud je datum menší než datum z nového souboru v tabulce vstupních zaznamů
    ''' 3. Označ příslušný záznam v ValueTab (Zero Flag = 1)
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
    ''' </summary>
    ''' <param name="dtInput">Tabulka vstupních hodnot</param>
    ''' <param name="dgv">Zrcadlová tabulka kontrolních hodnot</param>
    Private Sub FixPocatecniData(ByVal dtInput As DataTable, ByVal dgv As DataGridView)
        Dim iID As Integer = -1            'ID - Je vyhledávaný sloupec v Datagridview
        Dim iDate As Integer = -1          'DATUM - Je vyhledávaný sloupec v Datagridview
        Dim iTime As Integer = -1          'CAS - Je vyhledávaný sloupec v Datagridview
        Dim iE As Integer = -1             'X - Je vyhledávaný sloupec v Datagridview
        Dim [iN] As Integer = -1             'Y - Je vyhledávaný sloupec v Datagridview
        Dim iRL As Integer = -1            'Z - Je vyhledávaný sloupec v Datagridview
        Dim iDateTime As Integer = -1     'DATUM_a_CAS - Je vyhledávaný sloupec v Datagridview
        Dim iLine As Integer = 2           'U jakého řádku v Datagridview začínají data 
        Dim foundRows As System.Data.DataRow()
        Dim bStart As Boolean
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    iID = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                ' Unlike the check function, date, time and date-time headers are matched here by
                ' substring, so the first header containing the localized text is taken.
                If cbcIDcolumn.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) Then
                    iDate = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower.Contains(LocRM.GetString("myTime").ToLower) Then
                    iTime = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower.Contains(LocRM.GetString("myDateTime").ToLower) Then
                    iDateTime = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        ' The E, N and RL columns are found through the display names of the X_survey, Y_survey
        ' and Z_survey parameters, each read as the first match, so all three must exist in the
        ' parameter table.
        foundRows = dtParameters.Select("Uni_name = 'X_survey'")
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower.Contains(foundRows(0)("Param_name").ToString.ToLower) Then
                    iE = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        foundRows = dtParameters.Select("Uni_name = 'Y_survey'")
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower.Contains(foundRows(0)("Param_name").ToString.ToLower) Then
                    [iN] = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next
        foundRows = dtParameters.Select("Uni_name = 'Z_survey'")
        For i = 0 To dgv.Columns.Count - 1
            Dim cbcIDcolumn As New DataGridViewComboBoxCell
            cbcIDcolumn = dgv.Rows(0).Cells(i)
            If IsNothing(cbcIDcolumn.Value) = False Then 'jen aby byla tabulka inicializována
                If cbcIDcolumn.Value.ToString.ToLower.Contains(foundRows(0)("Param_name").ToString.ToLower) Then
                    iRL = i
                    Exit For 'Dataload start from here
                End If
            End If
        Next

        ' The connection and the cursor are reset in Finally, so an exception part way through
        ' leaves neither the cursor busy nor the connection open; changes already executed for
        ' earlier points stay in the database.
        Cursor.Current = Cursors.WaitCursor
        Try

        ' Each input row must carry Bod, OID and Datum_v_souboru in the form produced by
        ' KontrolaPocatecnihoData, and points are handled one at a time.
        For i = 0 To dtInput.Rows.Count - 1 'dt obsahuje záznamy ze staringu
            bStart = True
            Dim E, N, RL As String
            Dim dDate As DateTime
            For g = iLine To dgv.Rows.Count - 1
                ' Only the first grid row for the point is used; bStart and Exit For both stop any
                ' further match.
                If dtInput.Rows(i).Item("Bod") = dgv.Rows(g).Cells(iID).Value And bStart = True Then 'Nalezen bod
                    ' Commas are replaced by dots so that coordinates written with a decimal comma
                    ' reach MySQL as dot-decimal text; for example, 12,5 becomes 12.5.
                    E = dgv.Rows(g).Cells(iE).Value.ToString.Replace(",", ".")
                    N = dgv.Rows(g).Cells([iN]).Value.ToString.Replace(",", ".")
                    RL = dgv.Rows(g).Cells(iRL).Value.ToString.Replace(",", ".")
                    If iDateTime >= 0 Then
                        dDate = DateTime.Parse(dgv.Rows(g).Cells(iDateTime).Value)
                    Else
                        dDate = DateTime.Parse(dgv.Rows(g).Cells(iDate).Value & " " & dgv.Rows(g).Cells(iTime).Value)
                    End If
                    bStart = False
                    Exit For
                End If
            Next
            ' N is written to Lat_dec and E to Lon_dec, and the OID is inserted from the input
            ' table into the statement text.
            Dim sql As String = "UPDATE Objects_pnts SET Lat_dec = @lat" _
                        & ", Lon_dec = @lon" _
                        & " WHERE OID = " & dtInput.Rows(i).Item("OID") _
                        & ";"
            Dim cmd As MySqlCommand = New MySqlCommand(sql, conn)
            cmd.Parameters.AddWithValue("@lat", N)
            cmd.Parameters.AddWithValue("@lon", E)
            ' The connection is opened and closed around each command instead of staying open for
            ' the whole loop.
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' DATUM - CAS platí
            sql = "SELECT OID FROM ObjectsRL WHERE myDate = '" & dDate.ToString("yyyy-MM-dd HH:mm:ss") & "' AND OID = " & dtInput.Rows(i).Item("OID") & ";"
            ' If an ObjectsRL row already exists at the file's date-time, only its RL changes;
            ' otherwise every ObjectsRL row of the point gets the new RL and that date.
            Dim adp As New MySqlDataAdapter(sql, conn)
            Dim dt As New DataTable
            dt.Clear()
            adp.Fill(dt)
            If dt.Rows.Count > 0 Then
                sql = "UPDATE ObjectsRL SET RL = @rl WHERE OID = " & dtInput.Rows(i).Item("OID") _
                        & " AND myDate = '" & dDate.ToString("yyyy-MM-dd HH:mm:ss") & "';"
            Else
                sql = "UPDATE ObjectsRL SET RL = @rl, myDate = '" & dDate.ToString("yyyy-MM-dd HH:mm:ss") & "' WHERE OID = " & dtInput.Rows(i).Item("OID") _
                        & ";"
            End If
            cmd = New MySqlCommand(sql, conn)
            cmd.Parameters.AddWithValue("@rl", RL)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' Fetches samples up to and including the file date; the in-memory filter below keeps
            ' only the strictly earlier ones for deletion, leaving the sample at exactly the file
            ' date.
            sql = "SELECT SID, myDate FROM SampleTab WHERE OID = " & dtInput.Rows(i).Item("OID") & " AND myDate <= '" & DateTime.Parse(dtInput.Rows(i).Item("Datum_v_souboru")).ToString("yyyy-MM-dd HH:mm:ss") & "';"
            adp = New MySqlDataAdapter(sql, conn)
            dt = New DataTable
            dt.Clear()
            adp.Fill(dt)
            foundRows = dt.Select("myDate < '" & DateTime.Parse(dtInput.Rows(i).Item("Datum_v_souboru")).ToString("yyyy-MM-dd HH:mm:ss") & "'")
            Dim out = "In ("
            For k = 0 To foundRows.Count - 1
                out += foundRows(k).Item("SID") & ", "
            Next
            out = Microsoft.VisualBasic.Left(out, Len(out) - 2) & ")"

            ' Earlier samples are removed from SampleTab, and their values from ValueTab, using
            ' the same SID list.
            sql = "DELETE FROM SampleTab WHERE SID " & out & ";"
            cmd = New MySqlCommand(sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
            sql = "DELETE FROM ValueTab WHERE SID " & out & ";"
            cmd = New MySqlCommand(sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' The sample stored at exactly the file date must exist, since its first match is read
            ' directly; its Zero_Flag value in ValueTab is set to 1.
            foundRows = dt.Select("myDate = '" & DateTime.Parse(dtInput.Rows(i).Item("Datum_v_souboru")).ToString("yyyy-MM-dd HH:mm:ss") & "'")
            sql = "UPDATE ValueTab SET ValPar = 1 WHERE SID = " & foundRows(0).Item("SID") & " AND Parameter = 'Zero_Flag';"
            cmd = New MySqlCommand(sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
        Next
        Finally
            conn.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Escapes a value for a DataTable.Select string literal by doubling single quotes, so a'b
    ''' becomes a''b; Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function FilterLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function


#End Region

End Class
