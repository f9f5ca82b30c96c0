Imports MySql.Data.MySqlClient
Imports System.IO
Imports Renci.SshNet
Imports ZedGraph
Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds an object name with a date and a time kept as text.
    ''' </summary>
    Public Structure myObjDateTime

        Public Sub New(sObjekt As String, datValue As Date, timValue As String)
            ObjData = sObjekt
            DateData = datValue
            TimeData = timValue
        End Sub

        Public Property ObjData As String
        Public Property DateData As Date
        Public Property TimeData As String
    End Structure

    ''' <summary>
    ''' Holds an object name with its numeric OID.
    ''' </summary>
    Public Structure myObjektOID

        Public Sub New(sObjekt As String, iOID As Long)
            ObjData = sObjekt
            OIDData = iOID
        End Sub

        Public Property ObjData As String
        Public Property OIDData As Long
    End Structure

    Private Sub HeuristikaObjects()
        ' The check runs only when dgvNewData.Tag holds a DataTable with at least one row.
        ' Otherwise nothing is read or shown.
        Dim myTable As DataTable = TryCast(dgvNewData.Tag, DataTable)
        If myTable Is Nothing OrElse myTable.Rows.Count = 0 Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        ' The localized parameter names come from dtParameters. Each Select must find a row,
        ' because item 0 is read without a check.
        Dim myRows() As DataRow = dtParameters.Select("Uni_name = 'Z_survey'")
        Dim sParamZ As String = myRows(0).Item("Param_name")
        myRows = dtParameters.Select("Uni_name = 'X_survey'")
        Dim sParamX As String = myRows(0).Item("Param_name")
        myRows = dtParameters.Select("Uni_name = 'Y_survey'")
        Dim sParamY As String = myRows(0).Item("Param_name")
        myRows = dtParameters.Select("Uni_name = 'Zero_flag'")
        Dim sParamZero As String = myRows(0).Item("Param_name")

        ' The query pivots the per-user view into one row per SID, OID, date and object. Each
        ' GROUP_CONCAT keeps only values of its own parameter; the others add ''. A non-'='
        ' operator is prefixed, so '<' with 0.5 gives "<0.5". Only the selected area and
        ' monitoring types whose FormWrite is fSurveyEdit are read.
        Dim sSQL As String = "SELECT " & vbLf & "    `vSampleValue_" & UserName & "`.SID, `vSampleValue_" & UserName & "`.OID," & vbLf & "    `vSampleValue_" & UserName & "`.Object," & vbLf & "    DATE_FORMAT(`vSampleValue_" & UserName & "`.myDate," & vbLf & "            '%Y-%m-%d %H:%i:%s') AS myDate," & vbLf & "    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = @ParamZ," & vbLf & "            IF(`vSampleValue_" & UserName & "`.Operator = '='," & vbLf & "                `vSampleValue_" & UserName & "`.ValPar," & vbLf & "                CONCAT(`vSampleValue_" & UserName & "`.Operator," & vbLf & "                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16))))," & vbLf & "            '')" & vbLf & "        SEPARATOR '') AS '" & sParamZ & "'," & vbLf & "    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = @ParamX," & vbLf & "            IF(`vSampleValue_" & UserName & "`.Operator = '='," & vbLf & "                `vSampleValue_" & UserName & "`.ValPar," & vbLf & "                CONCAT(`vSampleValue_" & UserName & "`.Operator," & vbLf & "                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16))))," & vbLf & "            '')" & vbLf & "        SEPARATOR '') AS '" & sParamX & "'," & vbLf & "    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = @ParamY," & vbLf & "            IF(`vSampleValue_" & UserName & "`.Operator = '='," & vbLf & "                `vSampleValue_" & UserName & "`.ValPar," & vbLf & "                CONCAT(`vSampleValue_" & UserName & "`.Operator," & vbLf & "                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16))))," & vbLf & "            '')" & vbLf & "        SEPARATOR '') AS '" & sParamY & "'," & vbLf & "    GROUP_CONCAT(DISTINCT IF(`vSampleValue_" & UserName & "`.Parameter = @ParamZero," & vbLf & "            IF(`vSampleValue_" & UserName & "`.Operator = '='," & vbLf & "                `vSampleValue_" & UserName & "`.ValPar," & vbLf & "                CONCAT(`vSampleValue_" & UserName & "`.Operator," & vbLf & "                        CAST(`vSampleValue_" & UserName & "`.ValPar AS CHAR (16))))," & vbLf & "            '')" & vbLf & "        SEPARATOR '') AS 'Zero_flag'" & vbLf & "FROM" & vbLf & "    `vSampleValue_" & UserName & "` INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType AND vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area" & vbLf & "WHERE" & vbLf & "    (FormWrite = 'fSurveyEdit')" & vbLf & "        AND (`vSampleValue_" & UserName & "`.Area = @Area)" & vbLf & "        AND (`vSampleValue_" & UserName & "`.Parameter = @ParamZ        " & vbLf & "        OR `vSampleValue_" & UserName & "`.Parameter = @ParamX" & vbLf & "        OR `vSampleValue_" & UserName & "`.Parameter = @ParamY" & vbLf & "        OR `vSampleValue_" & UserName & "`.Parameter = @ParamZero)" & vbLf & "GROUP BY `vSampleValue_" & UserName & "`.SID, `vSampleValue_" & UserName & "`.OID, `vSampleValue_" & UserName & "`.myDate, `vSampleValue_" & UserName & "`.Object" & vbLf & "ORDER BY `vSampleValue_" & UserName & "`.Object, `vSampleValue_" & UserName & "`.myDate;"

        Dim myAdapt As New MySqlDataAdapter(sSQL, conn)
        myAdapt.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        myAdapt.SelectCommand.Parameters.AddWithValue("@ParamZ", sParamZ)
        myAdapt.SelectCommand.Parameters.AddWithValue("@ParamX", sParamX)
        myAdapt.SelectCommand.Parameters.AddWithValue("@ParamY", sParamY)
        myAdapt.SelectCommand.Parameters.AddWithValue("@ParamZero", sParamZero)
        Dim dtHodnoty As New DataTable
        dtHodnoty.Clear()
        myAdapt.Fill(dtHodnoty)

        ' These are the objects of the same area and form, with the stored Lat_dec and Lon_dec
        ' used as the reference for X and Y.
        sSQL = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts INNER JOIN vTypMon_" & UserName & " ON Objects_pnts.Area = vTypMon_" & UserName & ".Area AND Objects_pnts.Type = vTypMon_" & UserName & ".myType WHERE Objects_pnts.Area = @Area AND FormWrite = 'fSurveyEdit';"
        Dim dtObjekty As New DataTable
        myAdapt = New MySqlDataAdapter(sSQL, conn)
        myAdapt.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        dtObjekty.Clear()
        myAdapt.Fill(dtObjekty)

        ' For OIDs 3 and 8 the loop gives "In (3, 8, ", which is trimmed to "In (3, 8)". With no
        ' objects, "In (NULL, " becomes "In (NULL)", which matches no row.
        Dim sOidIn As String = "In ("
        For i = 0 To dtObjekty.Rows.Count - 1
            sOidIn += "" & dtObjekty.Rows(i).Item("OID") & ", "
        Next
        If dtObjekty.Rows.Count = 0 Then sOidIn += "NULL, "
        sOidIn = Microsoft.VisualBasic.Left(sOidIn, Len(sOidIn) - 2) & ")"
        'sOidIn obsahuje seznam OID ve tvaru In (OID1, OID2, ..., OIDn)

        '---2. ZISKE HODNOTY RELATIVNI VYSKY K JEDNOTLIVYM OBJEKTUM---
        sSQL = "SELECT OID, Short_name, myDate, RL FROM ObjectsRL WHERE OID " & sOidIn & ";"
        ' dtRL holds every stored RL of these objects, to be matched later by OID and exact date.
        Dim dtRL As New DataTable
        myAdapt = New MySqlDataAdapter(sSQL, conn)
        dtRL.Clear()
        myAdapt.Fill(dtRL)

        '---3. KONTROLA KONSISTENCE DAT VCETNE OPRAV---
        Dim dtChybyData As New DataTable
        ' dtChybyData collects one row per finding. Cislo is the code: 1 for X, 2 for Y, 3 for Z,
        ' 4 for a new RL, and 999 when the object has no RL. Chyba is the message, and SQL is a
        ' proposed statement that is only shown, not run.
        Dim myDColumn As DataColumn
        dtChybyData.Clear()

        myDColumn = New DataColumn()
        myDColumn.ColumnName = "Cislo"
        myDColumn.DataType = Type.GetType("System.Double")
        dtChybyData.Columns.Add(myDColumn)

        myDColumn = New DataColumn()
        myDColumn.ColumnName = "Chyba"
        myDColumn.DataType = Type.GetType("System.String")
        dtChybyData.Columns.Add(myDColumn)

        myDColumn = New DataColumn()
        myDColumn.ColumnName = "SQL"
        myDColumn.DataType = Type.GetType("System.String")
        dtChybyData.Columns.Add(myDColumn)

        Dim dRows() As DataRow
        For i As Integer = 0 To dtObjekty.Rows.Count - 1
            ' Only samples marked with Zero_flag 1 are compared. An object without such a sample
            ' gets no row at all.
            dRows = dtHodnoty.Select("OID = " & dtObjekty.Rows(i).Item("OID") & " AND Zero_flag = 1")
            If dRows.Count > 0 Then
                ' With several zero samples, the one with the latest myDate wins, and its rows are
                ' selected again by SID. On equal dates the earlier one in the result keeps,
                ' because the test is strictly greater.
                If dRows.Count > 1 Then
                    Dim iSID As Long = dRows(0).Item("SID")
                    Dim dtVal As Date = dRows(0).Item("myDate")
                    For iSel = 0 To dRows.Count - 1
                        If dRows(iSel).Item("myDate") > dtVal Then
                            dtVal = dRows(iSel).Item("myDate")
                            iSID = dRows(iSel).Item("SID")
                        End If
                    Next
                    dRows = dtHodnoty.Select("OID = " & dtObjekty.Rows(i).Item("OID") & " AND SID = " & iSID)
                End If
                Dim dHodnota As Double
                ' "12,5" is tried as "12.5" first, then with commas. If both parses fail, dHodnota
                ' is 0, so a non-zero Lon_dec is then reported as a mismatch.
                If Not Double.TryParse(dRows(0).Item(sParamX).ToString.Replace(",", "."), dHodnota) Then Double.TryParse(dRows(0).Item(sParamX).ToString.Replace(".", ","), dHodnota)
                ' X is compared with Lon_dec and Y with Lat_dec by exact equality, so any
                ' difference, even in the last digit, gives a row.
                If dHodnota <> dtObjekty.Rows(i).Item("Lon_dec") Then
                    Dim dtRowNew As DataRow = dtChybyData.NewRow
                    dtRowNew.Item(0) = 1
                    dtRowNew.Item(1) = "Nesoulad v X-ové souřadnici u " & dtObjekty.Rows(i).Item("Short_name") & "."
                    dtRowNew.Item(2) = "UPDATE Objects_pnts SET Lon_dec =" & dRows(0).Item(sParamX) & " WHERE OID = " & dtObjekty.Rows(i).Item("OID") & ";"
                    dtChybyData.Rows.Add(dtRowNew)
                End If
                If Not Double.TryParse(dRows(0).Item(sParamY).ToString.Replace(",", "."), dHodnota) Then Double.TryParse(dRows(0).Item(sParamY).ToString.Replace(".", ","), dHodnota)
                If dHodnota <> dtObjekty.Rows(i).Item("Lat_dec") Then
                    Dim dtRowNew As DataRow = dtChybyData.NewRow
                    dtRowNew.Item(0) = 2
                    dtRowNew.Item(1) = "Nesoulad v Y-ové souřadnici u " & dtObjekty.Rows(i).Item("Short_name") & "."
                    dtRowNew.Item(2) = "UPDATE Objects_pnts SET Lat_dec =" & dRows(0).Item(sParamY) & " WHERE OID = " & dtObjekty.Rows(i).Item("OID") & ";"
                    dtChybyData.Rows.Add(dtRowNew)
                End If
                Dim dRowsRL() As DataRow
                ' The RL is looked up at the zero sample's date formatted to the second, so it
                ' must match the stored date exactly.
                dRowsRL = dtRL.Select("OID = " & dtObjekty.Rows(i).Item("OID") & " AND myDate = '" & Format(CDate(dRows(0).Item("myDate")), "yyyy-MM-dd HH:mm:ss") & "'")
                If dRowsRL.Count > 0 Then
                    If Not Double.TryParse(dRowsRL(0).Item("RL").ToString.Replace(",", "."), dHodnota) Then Double.TryParse(dRowsRL(0).Item("RL").ToString.Replace(".", ","), dHodnota)
                    Dim dHodnotaZ As Double
                    If Not Double.TryParse(dRows(0).Item(sParamZ).ToString.Replace(",", "."), dHodnotaZ) Then Double.TryParse(dRows(0).Item(sParamZ).ToString.Replace(".", ","), dHodnotaZ)
                    ' Z is compared with the RL stored at that same date. A mismatch proposes
                    ' updating that RL row to the surveyed Z.
                    If dHodnota <> dHodnotaZ Then
                        Dim dtRowNew As DataRow = dtChybyData.NewRow
                        dtRowNew.Item(0) = 3
                        dtRowNew.Item(1) = "Nesoulad v Z-ové souřadnici u " & dtObjekty.Rows(i).Item("Short_name") & "."
                        dtRowNew.Item(2) = "UPDATE ObjectsRL SET RL =" & dRows(0).Item(sParamZ) & " WHERE OID = " & dtObjekty.Rows(i).Item("OID") & " AND myDate = '" & Format(CDate(dRows(0).Item("myDate")), "yyyy-MM-dd HH:mm:ss") & "';"
                        dtChybyData.Rows.Add(dtRowNew)
                    End If
                Else
                    ' With no RL at that date, an object that has other RL rows gets a proposed
                    ' INSERT for the zero sample's date and Z. An object with no RL rows at all
                    ' gets code 999 and no statement.
                    dRowsRL = dtRL.Select("OID = " & dtObjekty.Rows(i).Item("OID"))
                    If dRowsRL.Count > 0 Then
                        Dim dtRowNew As DataRow = dtChybyData.NewRow
                        dtRowNew.Item(0) = 4
                        dtRowNew.Item(1) = "Nový RL pro objekt " & dtObjekty.Rows(i).Item("OID") & "."
                        dtRowNew.Item(2) = "INSERT INTO ObjectsRL (OID, Short_name, myDate, RL) VALUES (" & dtObjekty.Rows(i).Item("OID") & ", '" & dtObjekty.Rows(i).Item("Short_name") & "', '" & Format(CDate(dRows(0).Item("myDate")), "yyyy-MM-dd HH:mm:ss") & "', " & dRows(0).Item(sParamZ) & ");"
                        dtChybyData.Rows.Add(dtRowNew)
                    Else
                        Dim dtRowNew As DataRow = dtChybyData.NewRow
                        dtRowNew.Item(0) = 999
                        dtRowNew.Item(1) = "Chyba: objekt " & dtObjekty.Rows(i).Item("OID") & " nebyl nalezen v tabulce ObjectsRL."
                        dtRowNew.Item(2) = "Není k dispozici."
                        dtChybyData.Rows.Add(dtRowNew)
                    End If
                End If

            End If
        Next

        ' The cursor is reset before the modal dialog, which is shown even when no finding was
        ' added. The dialog is disposed once closed.
        Cursor.Current = Cursors.Default

        Dim myViewTable As New fViewTable_mini(dtChybyData)
        myViewTable.ShowDialog()
        myViewTable.Dispose()

    End Sub

    Private Sub bWorkerLimits_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bWorkerLimits.DoWork
        ' The script is read from the local temp folder on the worker thread. The "$$" delimiter
        ' lets statements that contain semicolons run as one unit.
        Dim sSQLLimits As String = File.ReadAllText(sAppLocalTemp & "\SurveyLimits.sql")
        Dim script As MySqlScript = New MySqlScript(conn) With {.Query = sSQLLimits.TrimEnd(), .Delimiter = "$$"}
        script.Execute()
    End Sub

    Private Sub bWorkerLimits_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bWorkerLimits.RunWorkerCompleted
        ' On failure only the error text is shown. On success the limits are reloaded with
        ' bUploadLimits True just for that call. In both cases the progress bar and cursor are
        ' reset.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
        Else
            bUploadLimits = True
            ReadLimits()
            bUploadLimits = False
        End If
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

End Class
