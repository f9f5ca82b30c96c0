' Validates a water-sample entry before it is saved, and loads tab-separated clipboard text into
' an import table. CheckInputHydro checks the selectors and the date, then either height or flow
' depending on which box is enabled, then the optional field parameters. It finishes by querying
' the per-user view vSampleValue_ plus UserName through the shared MySQL connection conn, and
' refuses any parameter that already has a stored value for the same object, area, type and
' timestamp. Both the sign rule and the duplicate check look up rows by Uni_name in dtParamTable,
' so that table must be filled first. PasteClipboardHG rebuilds dtImportTableHG from scratch on
' every call.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "SUB and FUNCTIONS"

    ''' <summary>
    ''' Returns True only when every check passes. The first failing check shows a message box and
    ''' returns False at once. On those early returns the wait cursor and the status text set just
    ''' below stay in place; only the successful path at the end resets them.
    ''' </summary>
    Private Function CheckInputHydro() As Boolean

        ' Nothing below ever sets this to False, so reaching the final Return means True.
        Dim InputValid As Boolean = True

        myStatusLabel.Text = LocRM.GetString("sMsg22_fASCIIDataImportOption")
        ' Refresh forces the status strip to repaint now, because the UI thread stays busy with
        ' the checks and the query that follow.
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.WaitCursor

        ' Area, monitoring type, author and object type must all be selected. Three of these
        ' selections are later turned into strings for the duplicate query, which needs them to be
        ' non-null.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        If IsNothing(cbAuthor.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg7_fMeteo") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        'il tipo oggetto deve essere specificato
        If IsNothing(cbObjectNewData.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        ' Stops if the picker value is missing or is not recognised as a date.
        If (IsNothing(dtpNewData.Value)) OrElse (IsDate(dtpNewData.Value) = False) Then
            MsgBox(LocRM.GetString("sMsg8_fBHinfo") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        'check Altezza idrometrica o portata
        If tbH.Enabled Then
            If tbH.Text = "" OrElse IsNumeric(tbH.Text) = False Then
                MsgBox(LocRM.GetString("sMsg3_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Return False
            End If
            'check altezza negativa
            If tbH.Text < 0 Then
                MsgBox(LocRM.GetString("sMsg25_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Return False
            End If
        Else
            If (tbQ.Text = "") Then
                MsgBox(LocRM.GetString("sMsg4_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Return False
            End If
            ' Non-numeric flow is accepted only as a bounded value: a leading < or > followed by a
            ' number. For example "<0.5" passes, while "abc" and "<abc" fail. "<" alone leaves an
            ' empty remainder, which IsNumeric rejects. A plain "-3" is numeric, so it goes to the
            ' sign check in the Else branch instead.
            If IsNumeric(tbQ.Text) = False Then 'portate non rilevate
                Dim Portata As String = tbQ.Text
                Select Case Portata.Chars(0)
                    Case "<"c, ">"c 'primo carattere è un segno
                        'il resto della stringa deve dare un numero
                        Dim NumOnly As Boolean = IsNumeric(Portata.Substring(1, Portata.Length - 1))
                        If NumOnly = False Then
                            MsgBox(LocRM.GetString("sMsg4_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Return False
                        End If
                    Case Else
                        MsgBox(LocRM.GetString("sMsg4_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                End Select
            Else
                'Check for negative data
                Dim rowsCheck() As DataRow = dtParamTable.Select("Uni_name = 'Flow_rate'") 'iso qp (portata q)
                ' A Negative value of 0 means negative numbers are refused for this parameter; any
                ' other value lets them through.
                Dim isNegative As Byte = rowsCheck(0).Item("Negative") 'obrbligatorio -> negativo autorizzato
                'portata negativa
                If isNegative = 0 Then
                    ' For example, "-2.5" is rejected when the flag is 0 and accepted when it is
                    ' 1.
                    If CDbl(tbQ.Text) < 0 Then
                        MsgBox(LocRM.GetString("sMsg26_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                    End If
                End If
            End If
        End If


        '----------------------------------------------------
        'Temperature
        If (tbTemp.Text <> "") Then
            If IsNumeric(tbTemp.Text) = False Then
                Dim Temp As String = tbTemp.Text
                Select Case Temp.Chars(0)
                    Case "<"c, ">"c 'primo carattere è un segno
                        'il resto della stringa deve dare un numero
                        Dim NumOnly As Boolean = IsNumeric(Temp.Substring(1, Temp.Length - 1))
                        If NumOnly = False Then
                            MsgBox(LocRM.GetString("sMsg5_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Return False
                        End If
                    Case Else
                        MsgBox(LocRM.GetString("sMsg5_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                End Select
            Else
                'Check for negative data
                Dim rowsCheck() As DataRow = dtParamTable.Select("Uni_name = 'Temp_field'")
                Dim isNegative As Byte = rowsCheck(0).Item("Negative") 'obrbligatorio -> negativo autorizzato
                If isNegative = 0 Then
                    If CDbl(tbTemp.Text) < 0 Then
                        MsgBox(LocRM.GetString("sMsg27_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                    End If
                End If
            End If
        End If

        'Conducibilità--------------------------------------------------
        If (tbCond.Text <> "") Then
            If IsNumeric(tbCond.Text) = False Then
                Dim Hydro As String = tbCond.Text
                Select Case Hydro.Chars(0)
                    Case "<"c, ">"c 'primo carattere è un segno
                        'il resto della stringa deve dare un numero
                        Dim NumOnly As Boolean = IsNumeric(Hydro.Substring(1, Hydro.Length - 1))
                        If NumOnly = False Then
                            MsgBox(LocRM.GetString("sMsg6_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Return False
                        End If
                    Case Else
                        MsgBox(LocRM.GetString("sMsg6_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                End Select
            Else
                'Check for negative data
                Dim rowsCheck() As DataRow = dtParamTable.Select("Uni_name = 'Cond_field'")
                Dim isNegative As Byte = rowsCheck(0).Item("Negative") 'obbligatorio -> negativo autorizzato
                If isNegative = 0 Then
                    If CDbl(tbCond.Text) < 0 Then
                        MsgBox(LocRM.GetString("sMsg28_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                    End If
                End If
            End If
        End If

        'ossigeno disciolto------------------------------------------------------
        If (tbO2.Text <> "") Then
            If IsNumeric(tbO2.Text) = False Then
                Dim Hydro As String = tbO2.Text
                Select Case Hydro.Chars(0)
                    Case "<"c, ">"c 'primo carattere è un segno
                        'il resto della stringa deve dare un numero
                        Dim NumOnly As Boolean = IsNumeric(Hydro.Substring(1, Hydro.Length - 1))
                        If NumOnly = False Then
                            MsgBox(LocRM.GetString("sMsg7_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Return False
                        End If
                    Case Else
                        MsgBox(LocRM.GetString("sMsg7_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                End Select
            Else
                'Check for negative data
                Dim rowsCheck() As DataRow = dtParamTable.Select("Uni_name = 'Dis_oxygen_field'")
                Dim isNegative As Byte = rowsCheck(0).Item("Negative") 'obbligatorio -> negativo autorizzato
                If isNegative = 0 Then
                    If CDbl(tbO2.Text) < 0 Then
                        MsgBox(LocRM.GetString("sMsg29_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                    End If
                End If
            End If
        End If

        'PH-------------------------------------------------------------------------
        If (tbPH.Text <> "") Then
            If IsNumeric(tbPH.Text) = False Then
                Dim Hydro As String = tbPH.Text
                Select Case Hydro.Chars(0)
                    Case "<"c, ">"c 'primo carattere è un segno
                        'il resto della stringa deve dare un numero
                        Dim NumOnly As Boolean = IsNumeric(Hydro.Substring(1, Hydro.Length - 1))
                        If NumOnly = False Then
                            MsgBox(LocRM.GetString("sMsg8_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Return False
                        End If
                    Case Else
                        MsgBox(LocRM.GetString("sMsg8_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                End Select
            Else
                'Check for negative data
                Dim rowsCheck() As DataRow = dtParamTable.Select("Uni_name = 'pH_field'")
                Dim isNegative As Byte = rowsCheck(0).Item("Negative") 'obbrigatorio -> negativo autorizzato
                If isNegative = 0 Then
                    If CDbl(tbPH.Text) < 0 Then
                        MsgBox(LocRM.GetString("sMsg30_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                    End If
                End If
                'Check AcidBasicity
                If CDbl(tbPH.Text) > 14 Then
                    MsgBox(LocRM.GetString("sMsg33_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Return False
                End If


            End If
        End If

        'ORP------------------------------------------------------------------
        If (tbORP.Text <> "") Then
            If IsNumeric(tbORP.Text) = False Then
                Dim Hydro As String = tbORP.Text
                Select Case Hydro.Chars(0)
                    Case "<"c, ">"c 'primo carattere è un segno
                        'il resto della stringa deve dare un numero
                        Dim NumOnly As Boolean = IsNumeric(Hydro.Substring(1, Hydro.Length - 1))
                        If NumOnly = False Then
                            MsgBox(LocRM.GetString("sMsg9_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Return False
                        End If
                    Case Else
                        MsgBox(LocRM.GetString("sMsg9_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                End Select
            Else
                'Check for negative data
                Dim rowsCheck() As DataRow = dtParamTable.Select("Uni_name = 'ORP_field'")
                Dim isNegative As Byte = rowsCheck(0).Item("Negative") 'obbligatorio -> negativo autorizzato
                If isNegative = 0 Then
                    If CDbl(tbORP.Text) < 0 Then
                        MsgBox(LocRM.GetString("sMsg31_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                    End If
                End If

            End If
        End If

        'SOLIDI TOTALI DISCIOLTI------------------------------------------------------
        If (tbTDS.Text <> "") Then 'non proceede se ce nulla
            If IsNumeric(tbTDS.Text) = False Then 'non è un numero
                Dim Hydro As String = tbTDS.Text
                Select Case Hydro.Chars(0)
                    Case "<"c, ">"c 'primo carattere è un segno
                        'il resto della stringa deve dare un numero
                        Dim NumOnly As Boolean = IsNumeric(Hydro.Substring(1, Hydro.Length - 1))
                        If NumOnly = False Then
                            MsgBox(LocRM.GetString("sMsg45_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                            Return False
                        End If
                    Case Else
                        MsgBox(LocRM.GetString("sMsg45_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                End Select
            Else
                'Check for negative data
                Dim rowsCheck() As DataRow = dtParamTable.Select("Uni_name = 'TDS_field'")
                Dim isNegative As Byte = rowsCheck(0).Item("Negative") 'obbligatorio -> negativo autorizzato
                If isNegative = 0 Then
                    If CDbl(tbTDS.Text) < 0 Then
                        MsgBox(LocRM.GetString("sMsg46_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                        Return False
                    End If
                End If


            End If
        End If

        'Metodica
        If tbMethod.Text = "" Then
            MsgBox(LocRM.GetString("sMsg10_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        ' The selected items are turned into strings to serve as filter values for the
        ' existing-data query.
        Dim tipo_oggetto As String = cbObjectNewData.SelectedItem.ToString
        Dim Area As String = cbArea.SelectedItem.ToString
        Dim Matrice As String = cbMonit.SelectedItem.ToString
        Dim myDate As DateTime = dtpNewData.Value
        'verifica se ci sono dati per i parametri
        Dim strsql As String = "SELECT * FROM `vSampleValue_" & UserName & "` WHERE Object = @Object AND Area = @Area AND myType = @myType AND myDate = @myDate;"
        ' The adapter opens conn for Fill if it is closed and closes it again afterwards; a
        ' connection that is already open stays open.
        Dim sqlDA As New MySqlDataAdapter(strsql, conn)
        sqlDA.SelectCommand.Parameters.AddWithValue("@Object", tipo_oggetto)
        sqlDA.SelectCommand.Parameters.AddWithValue("@Area", Area)
        sqlDA.SelectCommand.Parameters.AddWithValue("@myType", Matrice)
        sqlDA.SelectCommand.Parameters.AddWithValue("@myDate", Format(myDate, "yyyy-MM-dd HH:mm:ss"))
        Dim dtTest As New DataTable
        dtTest.Clear()
        sqlDA.Fill(dtTest)

        Dim rowsParam() As DataRow 'array dataRows per la query 
        ' If no stored values exist for this object, area, type and timestamp, there can be no
        ' conflict, so all the per-parameter checks are skipped.
        If dtTest.Rows.Count > 0 Then

            'Portata
            rowsParam = dtParamTable.Select("Uni_name = 'Flow_rate'") 'iso G (portata)
            Dim Parametro As String = rowsParam(0).Item("Param_name") 'nome del parametro esistente
            ' The filter is built by wrapping the parameter name in single quotes inside a
            ' DataTable expression.
            rowsParam = dtTest.Select("Parameter = '" & Parametro & "'")
            If rowsParam.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg18_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Return False
            End If


            'Temperatura--------------------------------------------------
            If (tbTemp.Text <> "") Then
                'Check if exist
                rowsParam = dtParamTable.Select("Uni_name = 'Temp_field'")
                Parametro = rowsParam(0).Item("Param_name")
                rowsParam = dtTest.Select("Parameter = '" & Parametro & "'")
                If rowsParam.Count > 0 Then
                    MsgBox(LocRM.GetString("sMsg19_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Return False
                End If
            End If

            'Conducibilità --------------------------------------------------
            If (tbCond.Text <> "") Then
                'Check if exist
                rowsParam = dtParamTable.Select("Uni_name = 'Cond_field'")
                Parametro = rowsParam(0).Item("Param_name")
                rowsParam = dtTest.Select("Parameter = '" & Parametro & "'")
                If rowsParam.Count > 0 Then
                    MsgBox(LocRM.GetString("sMsg20_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Return False
                End If
            End If

            'ossigeno disciolto--------------------------------------------------
            If (tbO2.Text <> "") Then
                'Check if exist
                rowsParam = dtParamTable.Select("Uni_name = 'Dis_oxygen_field'")
                Parametro = rowsParam(0).Item("Param_name")
                rowsParam = dtTest.Select("Parameter = '" & Parametro & "'")
                If rowsParam.Count > 0 Then
                    MsgBox(LocRM.GetString("sMsg21_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Return False
                End If
            End If

            'PH-------------------------------------------------------------------------
            If (tbPH.Text <> "") Then
                'Check if exist
                rowsParam = dtParamTable.Select("Uni_name = 'pH_field'")
                Parametro = rowsParam(0).Item("Param_name")
                rowsParam = dtTest.Select("Parameter = '" & Parametro & "'")
                If rowsParam.Count > 0 Then
                    MsgBox(LocRM.GetString("sMsg22_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Return False
                End If
            End If

            'ORP-------------------------------------------------------------------------
            If (tbORP.Text <> "") Then
                'Check if exist
                rowsParam = dtParamTable.Select("Uni_name = 'ORP_field'")
                Parametro = rowsParam(0).Item("Param_name")
                rowsParam = dtTest.Select("Parameter = '" & Parametro & "'")
                If rowsParam.Count > 0 Then
                    MsgBox(LocRM.GetString("sMsg23_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Return False
                End If
            End If

            'Solidi disciolti totali ANCHE SALINITA--------------------------------------------------
            If (tbTDS.Text <> "") Then 'non proceede se ce nulla
                'Check if exist
                rowsParam = dtParamTable.Select("Uni_name = 'TDS_field'")
                Parametro = rowsParam(0).Item("Param_name")
                rowsParam = dtTest.Select("Parameter = '" & Parametro & "'")
                If rowsParam.Count > 0 Then
                    MsgBox(LocRM.GetString("sMsg47_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                    Return False
                End If
            End If

        End If

        ' Only the successful path reaches this point; it restores the normal status text and
        ' cursor before returning True.
        myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
        Return InputValid

    End Function

    ' Paste the clipboard data into the import DataTable.
    Private Function PasteClipboardHG() As Boolean
        Try
            Dim FirstLine As Boolean = True
            ' A new table replaces any earlier import, so a failed paste leaves only a partially
            ' filled or empty table behind.
            dtImportTableHG = New Data.DataTable
            'Get the Text stored in the Clipboard.
            Dim ClipString As String = Clipboard.GetText()
            'check Clipboard
            If ClipString.Length = 0 Then
                Beep()
                Return False
            End If

            ' Records are split on CR only. For text with CRLF line ends, every record after the
            ' first starts with LF, for example "a" tab "b" CR LF "c" tab "d" gives "a" tab "b"
            ' and LF "c" tab "d".
            Dim SplitChars() As Char = {Chr(13)}
            'Content of clipboard is divided
            Dim Records() As String = ClipString.Split(SplitChars) 'array di stringe
            For Each myRecord As String In Records
                'rimuove spazi dalla string passata
                Dim SubRecords() As String = myRecord.TrimStart(Chr(10), " "c).Split(Chr(9)) 'array di sottostringhe dopo Chr(9)
                ' The first record only decides how many columns to create; it is still added
                ' below as an ordinary data row.
                If FirstLine Then
                    'Add column in the datatable
                    For NumColTable As Integer = 0 To SubRecords.GetLength(0) - 1
                        'aggiunge colonne nella tabella
                        Dim newColumn As New DataColumn
                        'nome colonna
                        newColumn.ColumnName = LocRM.GetString("Column") & CStr(NumColTable)
                        newColumn.DataType = System.Type.GetType("System.String")
                        dtImportTableHG.Columns.Add(newColumn)
                    Next
                    FirstLine = False
                End If
                ' Records of length 0 or 1 are skipped. This drops the lone LF left after a
                ' trailing CRLF, so no blank row is appended at the end.
                If (myRecord.Length > 1) Then
                    Dim myRow As DataRow = dtImportTableHG.NewRow
                    'row represents each single data record in table
                    Dim shift As Integer = 0 'shift columns irrespectively of the current columns order 
                    ' A raw record that starts with LF then tab has an empty first field. The
                    ' first column is set to null and the other fields keep their own columns.
                    ' For example, LF, tab, "5", tab, "7" gives
                    ' null, "5", "7".
                    If myRecord.Chars(0) = vbLf And myRecord.Chars(1) = vbTab Then
                        myRow.Item(0) = DBNull.Value
                        shift = 1
                    End If

                    ' Each field goes into the column with the same index; when shift is 1, column
                    ' 0 keeps the null value set above.
                    For myCol As Integer = shift To SubRecords.GetLength(0) - 1
                        myRow.Item(myCol) = SubRecords(myCol) 'riempe la riga con le colonne che contengono valori
                    Next
                    dtImportTableHG.Rows.Add(myRow) 'aggiunge riga
                End If
            Next
        Catch myEx As FormatException
            MsgBox(LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End Try
        ' True does not mean rows were added. A clipboard holding just a CR creates one column and
        ' no rows, yet the method still returns True.
        Return True

    End Function

#End Region

End Class
