' Checks the edits a user made in the grid against the stored original values and, for each
' changed cell, queues an INSERT or UPDATE for ValueTab in dtZapisUpdate. CheckData groups the
' edit log dtPuvodHodn by SID and Parameter with GroupByMax and GroupByMin, then pairs each
' group's latest edit with its earliest one. A new value is accepted if it is numeric, or numeric
' with a leading "<" or ">". Each accepted change colours its grid cell and queues an SQL string,
' built with SqlText escaping. Cells that fail validation are coloured and make the check return
' False.
Imports MySql.Data.MySqlClient
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Text
Imports MapWinGIS
Imports ZedGraph
Imports Renci.SshNet.Compression

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False at once if a group has no row, or several rows, at its max date. Otherwise it
    ''' returns bOK, which is False only if some cell failed operator validation. Bad cells do not
    ''' stop the loop, so every invalid cell in the grid gets marked in one pass.
    ''' </summary>
    Private Function CheckData() As Boolean
        Dim xLast As DataTable = New DataTable               ' pomocna tabulka
        Dim xAll As DataTable = New DataTable                ' pomocna tabulka
        Dim drAkt As DataRow() = Nothing                     ' aktualni hodnota z DB
        Dim drPuv As DataRow() = Nothing                     ' puvodni hodnota z DB
        Dim drRel As DataRow() = Nothing                     ' relativni parametry
        Dim dInT2 As Integer
        Dim dInT3 As Integer
        Dim dTemp As String
        Dim dVal As Double
        Dim dRelOperator As String
        Dim bRelative As Boolean = False
        Dim bOK As Boolean = True
        Dim sVal As String
        Dim dCol As DataColumn
        Dim drr As DataRow

        ' Rebuilt on every call, so queries queued by an earlier check are discarded and only the
        ' current check's statements remain.
        dtZapisUpdate = New DataTable
        dtZapisUpdate.Clear()
        dCol = New DataColumn With {.ColumnName = "Query", .DataType = Type.GetType("System.String")}
        dtZapisUpdate.Columns.Add(dCol)

        ' Clears Tomato and SkyBlue marks from a previous check before new ones are applied.
        DataGridView1.DefaultCellStyle.BackColor = Color.White
        For iRow As Integer = 0 To DataGridView1.Rows.Count - 1
            For iCol As Integer = 0 To DataGridView1.Rows(iRow).Cells.Count - 1
                DataGridView1.Rows(iRow).Cells(iCol).Style.BackColor = Color.White
            Next
        Next

        ' vymazu tabulky
        xLast.Clear()
        xAll.Clear()
        ' bude filtrovat jen posledni zmeny
        xLast = GroupByMax(New String() {"SID", "Parameter"}, "myDate", dtPuvodHodn)
        ' Same grouping on the same table as xLast, so both DataView.ToTable distinct calls return
        ' groups in the same order, and row i of xAll belongs to the same SID and Parameter as row
        ' i of xLast.
        xAll = GroupByMin(New String() {"SID", "Parameter"}, "myDate", dtPuvodHodn)

        ' postupne procitu kazdy radek v pomocne tabulce
        ' pokud existuji u jednoho vzorku dve a vice stejnych parametru,
        ' pak vezmu ten, ktery ma posledni cas

        For i As Integer = 0 To xLast.Rows.Count - 1
            ' ziskani parametru u zmen, v db
            drAkt = dtPuvodHodn.Select("SID=" & CLng(xLast.Rows(i).Item("SID")) & " AND myDate='" & CDate(xLast.Rows(i).Item("MaxOfmyDate")) & "' AND Parameter='" & xLast.Rows(i).Item("Parameter").ToString().Replace("'", "''") & "'")
            ' The row at the earliest date of the group carries in Old the value as it was before
            ' any edit in the log.
            drPuv = dtPuvodHodn.Select("SID=" & CLng(xAll.Rows(i).Item("SID")) & " AND myDate='" & CDate(xAll.Rows(i).Item("MinOfmyDate")) & "' AND Parameter='" & xAll.Rows(i).Item("Parameter").ToString().Replace("'", "''") & "'")

            ' Both selects match on SID, date and Parameter. Only two edits of the same parameter
            ' with the same timestamp return more than one row, and the check stops with sMsg14.
            Select Case drAkt.Length
                ' The latest-date row of a group was not found. The check aborts, and
                ' dtZapisUpdate keeps whatever queries earlier groups already queued.
                Case 0
                    ' chyba - neexistuje parametr
                    MsgBox(LocRM.GetString("sMsg13_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                    Return False

                ' Example: edits at 10:00 (Old 5, myNew 6) and 10:05 (Old 6, myNew 5). The latest
                ' myNew 5 equals the earliest Old 5, so nothing is validated or queued for that
                ' cell.
                Case 1

                    ' Jcko is used as the grid column index and Icko as the grid row index of the
                    ' edited cell.
                    dInT2 = CInt(drAkt(0).Item("Jcko"))
                    dInT3 = CInt(drAkt(0).Item("Icko"))

                    ' zda se zmenila hodnota nebo doplnena pochybna hodnota
                    If drAkt(0).Item("myNew") <> drPuv(0).Item("Old") Then

                        '-- validace na oprator -------------------------------------------------------
                        dTemp = drAkt(0).Item("myNew")

                        ' Non-numeric input must be "<" or ">" followed by a number. For example
                        ' "<0.5" gives operator "<" and dVal 0.5, while "<" alone, "abc" or an
                        ' empty string is rejected.
                        If Not IsNumeric(drAkt(0).Item("myNew")) Then
                            Select Case Mid(dTemp, 1, 1)
                                Case "<"
                                    If IsNumeric(Mid(dTemp, 2, Len(dTemp) - 1)) Then
                                        dRelOperator = "<"
                                        ' Mid takes everything after the first character, and the
                                        ' assignment converts it to Double implicitly.
                                        dVal = Mid(dTemp, 2, Len(dTemp) - 1)
                                        bRelative = False
                                    Else
                                        ' Invalid input is marked in red, with a tooltip showing
                                        ' the original and the new value.
                                        DataGridView1.Rows(dInT3).Cells(dInT2).Style.BackColor = Color.Tomato
                                        DataGridView1.Rows(dInT3).Cells(dInT2).ToolTipText = LocRM.GetString("sMsg18_fBHinfo") & drPuv(0).Item("Old") & LocRM.GetString("sMsg19_fBHinfo") & drAkt(0).Item("myNew") & "."
                                        ' bRelative set to True here only keeps the
                                        ' relative-parameter check and the write below from
                                        ' running for this cell.
                                        bRelative = True
                                        ' Clearing bOK makes the whole check return False,
                                        ' although later cells are still processed.
                                        bOK = False
                                    End If
                                ' Mirrors the "<" branch for a leading ">".
                                Case ">"
                                    If IsNumeric(Mid(dTemp, 2, Len(dTemp) - 1)) Then
                                        dRelOperator = ">"
                                        dVal = Mid(dTemp, 2, Len(dTemp) - 1)
                                        bRelative = False
                                    Else
                                        DataGridView1.Rows(dInT3).Cells(dInT2).Style.BackColor = Color.Tomato
                                        DataGridView1.Rows(dInT3).Cells(dInT2).ToolTipText = LocRM.GetString("sMsg18_fBHinfo") & drPuv(0).Item("Old") & LocRM.GetString("sMsg19_fBHinfo") & drAkt(0).Item("myNew") & "."
                                        bRelative = True
                                        bOK = False
                                    End If
                                ' Covers any other leading character, including an empty new
                                ' value, since Mid of "" is "".
                                Case Else
                                    DataGridView1.Rows(dInT3).Cells(dInT2).Style.BackColor = Color.Tomato
                                    DataGridView1.Rows(dInT3).Cells(dInT2).ToolTipText = LocRM.GetString("sMsg18_fBHinfo") & drPuv(0).Item("Old") & LocRM.GetString("sMsg19_fBHinfo") & drAkt(0).Item("myNew") & "."
                                    bRelative = True
                                    bOK = False
                            End Select
                        Else
                            ' opreator "="
                            dRelOperator = "="
                            ' A plain number is stored with the "=" operator.
                            dVal = CDbl(drAkt(0).Item("myNew"))
                            bRelative = False
                        End If

                        '-- validace na relativni parametry --------------------------------------------------------------------------------
                        If Not bRelative Then
                            'podivam se, zda existuje relativni parametr
                            drRel = dtParRelAbs.Select("Absolute='" & drAkt(0).Item("Parameter") & "'")
                            ' The parameter is the Absolute side of at least one entry in
                            ' dtParRelAbs, so the user must confirm before the value is queued.
                            If drRel.Length > 0 Then
                                ' Yes runs the same write logic as the branch without a relative
                                ' parameter. No puts the original value back into the cell and
                                ' queues nothing, without affecting bOK.
                                If MsgBox(LocRM.GetString("sMsg15_fBHinfo") & vbCrLf & LocRM.GetString("sMsg16_fBHinfo") & vbCrLf & LocRM.GetString("sMsg17_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.Yes Then
                                    'zjistim puvodni hodnotu
                                    Dim sSQLpom As String = "SELECT ValueTab.Old FROM ValueTab WHERE ValueTab.SID=@SID AND ValueTab.Parameter=@Parameter;"
                                    Dim dtOldValue As DataTable = New DataTable
                                    Dim da As MySqlDataAdapter
                                    Dim sOldValue As String
                                    dtOldValue.Clear()
                                    ' Looks up the existing stored history for this sample and
                                    ' parameter. Its presence decides between INSERT and UPDATE.
                                    da = New MySqlDataAdapter(sSQLpom, conn)
                                    da.SelectCommand.Parameters.AddWithValue("@SID", drAkt(0).Item("SID"))
                                    da.SelectCommand.Parameters.AddWithValue("@Parameter", drAkt(0).Item("Parameter"))
                                    da.Fill(dtOldValue)
                                    ' A missing row and a NULL Old are both treated as empty
                                    ' history.
                                    If dtOldValue.Rows.Count = 0 Then
                                        sOldValue = ""
                                    ElseIf IsDBNull(dtOldValue.Rows(0).Item("Old")) Then
                                        sOldValue = ""
                                    Else
                                        sOldValue = dtOldValue.Rows(0).Item("Old")
                                    End If

                                    ' Unlike the other branch, this tooltip and history text is
                                    ' fixed English rather than taken from LocRM.
                                    Dim sNewVal As String = "Original value " & drPuv(0).Item("Old") & " changed to " & drAkt(0).Item("myNew") & ", date " & drAkt(0).Item("myDate") & "."
                                    DataGridView1.Rows(dInT3).Cells(dInT2).Style.BackColor = Color.SkyBlue
                                    DataGridView1.Rows(dInT3).Cells(dInT2).ToolTipText = sNewVal
                                    ' uprava desetinnych cisel s promennou dVal
                                    sVal = dVal.ToString
                                    ' dVal.ToString follows the current culture, so a comma
                                    ' decimal separator is turned into a dot for the SQL numeric
                                    ' literal. For example "0,5" becomes "0.5".
                                    sVal = sVal.Replace(",", ".")
                                    'provedu zapis do tabulky kterou budu pouzivat na zapis do databaze
                                    drr = dtZapisUpdate.NewRow
                                    ' No ValueTab row exists yet, so a new row is inserted with
                                    ' Old and Edited left NULL.
                                    If dtOldValue.Rows.Count = 0 Then
                                        drr.Item("Query") = "INSERT INTO ValueTab ( SID, Parameter, Operator, ValPar, Old, Edited ) VALUES ( " & drAkt(0).Item("SID") & ", '" & SqlText(drAkt(0).Item("Parameter")) & "', '" & dRelOperator & "', " & sVal & ", null, null );"
                                    Else
                                        ' The UPDATE appends "|" plus the new change text to the
                                        ' existing Old history, and records UserName as the
                                        ' editor. Text values pass through SqlText before being
                                        ' embedded in quotes.
                                        drr.Item("Query") = "UPDATE ValueTab SET ValueTab.Operator='" & dRelOperator & "', ValueTab.ValPar=" & sVal & ", ValueTab.Old='" & SqlText(sOldValue & "|" & sNewVal) & "', ValueTab.Edited='" & SqlText(UserName) & "'  WHERE ValueTab.SID=" & drAkt(0).Item("SID") & " AND ValueTab.Parameter='" & SqlText(drAkt(0).Item("Parameter")) & "';"
                                    End If
                                    ' Statements are only collected here, one row per changed
                                    ' cell, not run against the database.
                                    dtZapisUpdate.Rows.Add(drr)
                                Else
                                    ' zobrazeni predesle hodnoty
                                    DataGridView1.Rows(dInT3).Cells(dInT2).Value = drPuv(0).Item("Old")
                                End If
                            Else
                                'provedu zapis hodnoty 
                                'zjistim puvodni hodnotu
                                Dim sSQLpom As String = "SELECT ValueTab.Old FROM ValueTab WHERE ValueTab.SID=@SID AND ValueTab.Parameter=@Parameter;"
                                ' Same lookup as in the confirmed relative-parameter branch, used
                                ' to choose between INSERT and UPDATE.
                                Dim dtOldValue As DataTable = New DataTable
                                Dim da As MySqlDataAdapter
                                Dim sOldValue As String
                                dtOldValue.Clear()
                                da = New MySqlDataAdapter(sSQLpom, conn)
                                da.SelectCommand.Parameters.AddWithValue("@SID", drAkt(0).Item("SID"))
                                da.SelectCommand.Parameters.AddWithValue("@Parameter", drAkt(0).Item("Parameter"))
                                da.Fill(dtOldValue)
                                ' A missing row and a NULL Old both give empty history, so the
                                ' appended text then starts with "|".
                                If dtOldValue.Rows.Count = 0 Then
                                    sOldValue = ""
                                Else
                                    If IsDBNull(dtOldValue.Rows(0).Item("Old")) Then
                                        sOldValue = ""
                                    Else
                                        sOldValue = dtOldValue.Rows(0).Item("Old")
                                    End If
                                End If

                                ' The tooltip and history text is assembled from localized
                                ' fragments around the old value, the new value and the edit date.
                                Dim sNewVal As String = LocRM.GetString("sMsg18_fBHinfo") & drPuv(0).Item("Old") & LocRM.GetString("sMsg20_fBHinfo") & drAkt(0).Item("myNew") & LocRM.GetString("sMsg21_fBHinfo") & drAkt(0).Item("myDate") & "."
                                DataGridView1.Rows(dInT3).Cells(dInT2).Style.BackColor = Color.SkyBlue
                                DataGridView1.Rows(dInT3).Cells(dInT2).ToolTipText = sNewVal
                                ' uprava desetinnych cisel s promennou dVal
                                sVal = dVal.ToString
                                ' Same culture-independent dot conversion as above, for example
                                ' "12,75" becomes "12.75".
                                sVal = sVal.Replace(",", ".")
                                'provedu zapis do tabulky kterou budu pouzivat na zapis do databaze
                                drr = dtZapisUpdate.NewRow
                                ' The INSERT is chosen when ValueTab has no row for this SID and
                                ' Parameter.
                                If dtOldValue.Rows.Count = 0 Then
                                    'insert zadnou puvodni hodnotu nemam
                                    drr.Item("Query") = "INSERT INTO ValueTab ( SID, Parameter, Operator, ValPar, Old, Edited ) VALUES ( " & drAkt(0).Item("SID") & ", '" & SqlText(drAkt(0).Item("Parameter")) & "', '" & dRelOperator & "', " & sVal & ", null, null );"
                                Else
                                    'update, mam puvodni hodnotu
                                    drr.Item("Query") = "UPDATE ValueTab SET ValueTab.Operator='" & dRelOperator & "', ValueTab.ValPar=" & sVal & ", ValueTab.Old='" & SqlText(sOldValue & "|" & sNewVal) & "', ValueTab.Edited='" & SqlText(UserName) & "'  WHERE ValueTab.SID=" & drAkt(0).Item("SID") & " AND ValueTab.Parameter='" & SqlText(drAkt(0).Item("Parameter")) & "';"
                                End If
                                ' Each changed cell contributes exactly one statement to
                                ' dtZapisUpdate.
                                dtZapisUpdate.Rows.Add(drr)
                            End If
                        End If
                    End If
                ' Several edits of the same parameter share the latest timestamp, which the check
                ' refuses to resolve.
                Case Else
                    ' chyba - lze vybrat pouze jedny parametr
                    MsgBox(LocRM.GetString("sMsg14_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                    Return False
            End Select
        Next

        ' True only if every changed cell passed validation.
        Return bOK
    End Function
    ''' <summary>
    ''' Converts a cell value to text that can go inside a single-quoted MySQL literal. Nothing and
    ''' DBNull become an empty string, and anything else is escaped with MySqlHelper.EscapeString.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySqlHelper.EscapeString(value.ToString())
    End Function
    ''' <summary>
    ''' Returns one row per distinct combination of the group columns, plus a MaxOfmyDate column.
    ''' That column name is used whatever aggregate column is passed.
    ''' </summary>
    Private Function GroupByMax(ByVal i_sGroupByColumn() As String, ByVal i_sAggregateColumn As String, ByVal i_dSourceTable As DataTable) As DataTable
        Dim dv As New DataView(i_dSourceTable)
        Dim dt As DataTable = dv.ToTable(True, i_sGroupByColumn)
        dt.Columns.Add("MaxOfmyDate", GetType(DateTime))
        Dim filter As String = ""
        For Each dr As DataRow In dt.Rows
            For Each field As String In i_sGroupByColumn
                ' Builds a filter such as "SID = '12' AND Parameter = 'pH' AND ". The group values
                ' are placed in quotes without escaping.
                filter = filter & field & " = '" & dr(field) & "' AND "
            Next
            ' Cuts the trailing " AND ", which is 5 characters.
            filter = Microsoft.VisualBasic.Left(filter, Len(filter) - 5)
            ' DataTable.Compute returns the maximum of the aggregate column over source rows
            ' matching this group.
            dr("MaxOfmyDate") = i_dSourceTable.Compute("Max(" & i_sAggregateColumn & ")", filter)
            ' Reset so the next group's filter starts empty.
            filter = ""
        Next
        Return dt
    End Function
    ''' <summary>
    ''' Same as GroupByMax, but stores the minimum in a MinOfmyDate column. CheckData relies on both
    ''' functions producing groups in the same order.
    ''' </summary>
    Private Function GroupByMin(ByVal i_sGroupByColumn() As String, ByVal i_sAggregateColumn As String, ByVal i_dSourceTable As DataTable) As DataTable
        Dim dv As New DataView(i_dSourceTable)
        Dim dt As DataTable = dv.ToTable(True, i_sGroupByColumn)
        dt.Columns.Add("MinOfmyDate", GetType(DateTime))
        Dim filter As String = ""
        For Each dr As DataRow In dt.Rows
            For Each field As String In i_sGroupByColumn
                filter = filter & field & " = '" & dr(field) & "' AND "
            Next
            ' Removes the final " AND " appended by the loop above.
            filter = Microsoft.VisualBasic.Left(filter, Len(filter) - 5)
            ' For a group with dates 10:00 and 10:05, this stores 10:00.
            dr("MinOfmyDate") = i_dSourceTable.Compute("Min(" & i_sAggregateColumn & ")", filter)
            filter = ""
        Next
        Return dt
    End Function
End Class
