' Lets the user enter one reading per depth for a chosen area, type, object and author at a picked
' date and time, checks the values, and writes them to the database. ReadProfile fills the grid
' with the object's stored depths in a read-only first column and an empty editable value column,
' and enables the action buttons only when depths were found. CheckNewData validates the
' selections and values, marks bad cells salmon and cells already stored at that minute light
' yellow. UlozDataIntoDB then writes inserts for the white cells into a temporary script wrapped
' in a transaction, and a background worker runs it. The grid's cell colours, iOIDDataloggerData,
' the script path and exWorkerError carry state between these steps.
Imports MySql.Data.MySqlClient

Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Error from the last script run, set by bWorker_RunWorkerCompleted (Nothing on success);
    ''' UlozDataIntoDB clears it before starting the worker and reads it after its wait loop.
    ''' </summary>
    Private exWorkerError As Exception = Nothing

    ''' <summary>
    ''' Kontrola data pred ich vkladanim do DB
    ''' </summary>
    ''' <returns>True, pokial je vsetko OK</returns>
    Private Function CheckNewData() As Boolean
        ' The function name holds the running result so the value loop can flag every bad cell
        ' before the result is decided; the selection checks instead return False at once.
        CheckNewData = True

        ' The UI thread stays busy through this method, so each status text is followed by
        ' StatusStrip1.Refresh to repaint it immediately.
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg22_fASCIIDataImportOption")
        StatusStrip1.Refresh()

        ' Selections are checked in the order area, type, author, object, date; the first missing
        ' one shows its message and returns, so at most one message box appears per call.
        If IsNothing(cbArea.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()

            Return False
        End If
        If IsNothing(cbMonit.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()

            Return False
        End If
        If IsNothing(cbAuthor.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg7_fMeteo") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()

            Return False
        End If
        If IsNothing(cbObjectNewData.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()

            Return False
        End If
        If IsNothing(dtpNewData.Value) = True OrElse IsDate(dtpNewData.Value) = False Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDeformoEdit"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()

            Return False
        End If

        ' kontrola su tam v db nacitane data v tom case a pre zadany sondu
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg24_fAdd_Object")
        StatusStrip1.Refresh()

        ' Space-only values are turned into DBNull so the next loop flags them like empty cells;
        ' ReadProfile starts every value cell as "", so an untouched row is always flagged.
        Dim sCharRemove As Char() = New Char() {" "}
        For i As Integer = 0 To dgvNewData.Rows.Count - 1
            If IsDBNull(dgvNewData.Rows(i).Cells(1).Value) = False Then
                If dgvNewData.Rows(i).Cells(1).Value.ToString.Trim(sCharRemove) = "" Then
                    dgvNewData.Rows(i).Cells(1).Value = DBNull.Value
                End If
            End If
        Next

        ' Every value cell is reset to white first, so a cell corrected since the last check loses
        ' its salmon mark; any empty or non-numeric value turns salmon, gets a tooltip and makes
        ' the result False.
        For i As Integer = 0 To dgvNewData.Rows.Count - 1
            dgvNewData.Rows(i).Cells(1).Style.BackColor = Color.White
            If IsDBNull(dgvNewData.Rows(i).Cells(1).Value) = True OrElse IsNumeric(dgvNewData.Rows(i).Cells(1).Value) = False Then
                dgvNewData.Rows(i).Cells(1).Style.BackColor = Color.Salmon
                dgvNewData.Rows(i).Cells(1).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg26_fInklinoEdit")
                CheckNewData = False
            End If
        Next

        ' When any value is invalid the database lookup is skipped and False is returned.
        If CheckNewData = False Then
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()
            Exit Function
        End If

        Cursor.Current = Cursors.WaitCursor

        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg8_fInklinoEdit")
        StatusStrip1.Refresh()

        ' Both bounds are the same instant, so the range query matches only readings at exactly
        ' the picker's date and time, with seconds set to zero as in saved rows.
        Dim Datum1 As Date = New Date(dtpNewData.Value.Year, dtpNewData.Value.Month, dtpNewData.Value.Day, dtpNewData.Value.Hour, dtpNewData.Value.Minute, 0)
        Dim Datum2 As Date = Datum1
        ' Only the filter values are parameters; the view name itself is built from UserName.
        Dim sSQL As String = "SELECT * FROM `vSampleValue_" & PublicSubsFcsVars.UserName & "` WHERE " & _
                             "Object = @Object AND " & _
                             "Area = @Area AND " & _
                             "myType = @myType AND " & _
                             "myDate >= @Datum1 AND " & _
                             "myDate <= @Datum2;"

        ' The adapter's Fill opens the connection if it is closed and closes it again afterwards.
        Dim dadInklino As New MySqlDataAdapter(sSQL, conn)
        dadInklino.SelectCommand.Parameters.AddWithValue("@Object", cbObjectNewData.SelectedItem)
        dadInklino.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        dadInklino.SelectCommand.Parameters.AddWithValue("@myType", cbMonit.SelectedItem)
        ' Both bounds are sent as formatted text, e.g. a picker time of 14:37:52 becomes 14:37:00
        ' in @Datum1 and @Datum2.
        dadInklino.SelectCommand.Parameters.AddWithValue("@Datum1", Format(Datum1, "yyyy-MM-dd HH:mm:ss"))
        dadInklino.SelectCommand.Parameters.AddWithValue("@Datum2", Format(Datum2, "yyyy-MM-dd HH:mm:ss"))
        Dim m_diOld As New DataTable
        m_diOld.Clear()

        dadInklino.Fill(m_diOld)

        ' Precondition: dtParameters must hold at least one row with Uni_name 'displacement',
        ' otherwise aP0(0) throws; its Param_name is the parameter that saved values are stored
        ' under.
        Dim aP0 = dtParameters.Select("Uni_name = 'displacement'")
        Dim sParam As String = aP0(0).Item("Param_name")

        ' kontrola zda pred vkladanim novych dat neexistuje v DB nejaka hodnota - medzicasne prepisujem farbu bunky ktoru mam editovat na light yellow
        If m_diOld.Rows.Count > 0 Then
            For j As Integer = 0 To dgvNewData.Rows.Count - 1
                Dim drStored As DataRow() = m_diOld.Select("Object = '" & cbObjectNewData.SelectedItem & "' AND " & _
                                        "myDate = '" & Format(Datum1, "yyyy-MM-dd HH:mm:ss") & "' AND " & _
                                        "Depth = '" & dgvNewData.Rows(j).Cells(0).Value.ToString & "' AND " & _
                                        "Parameter = '" & sParam & "'")

                If drStored.Count > 0 Then
                    dgvNewData.Rows(j).Cells(1).Style.BackColor = Color.LightYellow
                End If
            Next
        End If

        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg44_fConvergence")
        StatusStrip1.Refresh()

        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Vyčistí dgv od zmien
    ''' </summary>
    Private Sub VycistitDGV(ByVal dgv As DataGridView)
        ' Resets every cell to white with no tooltip; since UlozDataIntoDB saves only white value
        ' cells, this makes every row eligible for saving again.
        For j As Integer = 0 To dgv.Columns.Count - 1
            For i As Integer = 0 To dgv.Rows.Count - 1
                dgv.Rows(i).Cells(j).Style.BackColor = Color.White
                dgv.Rows(i).Cells(j).ToolTipText = ""
            Next i
        Next j

        dgv.Refresh()
    End Sub

    ''' <summary>
    ''' Nacita objekty podla daneho typu a oblasti do cbObjectNewData
    ''' </summary>
    Private Sub ReadProfile()
        Cursor.Current = Cursors.WaitCursor

        ' Najprv vycistim DGV
        VycistitDGV(dgvNewData)

        ' The data source is cleared first because a bound grid's rows cannot be cleared directly;
        ' columns are then rebuilt from scratch below.
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        dgvNewData.Refresh()

        'zistím, či sonda existuje (práve vybraná) a získam jej OID.
        Dim sSQLOID As String = "SELECT OID FROM Objects_pnts WHERE Area = @Area AND Type = @Type AND Short_name = @Short_name;"

        Dim dad0 As New MySqlDataAdapter(sSQLOID, conn)
        dad0.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        dad0.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem)
        dad0.SelectCommand.Parameters.AddWithValue("@Short_name", cbObjectNewData.SelectedItem)
        Dim dt0 As New DataTable
        dt0.Clear()
        dad0.Fill(dt0)

        ' Exactly one matching point is required; zero or several matches leave the grid empty,
        ' show no message and keep the buttons and iOIDDataloggerData as they were.
        If dt0.Rows.Count = 1 Then
            ' Kept at form level because UlozDataIntoDB writes it as the OID of every SampleTab
            ' row it inserts.
            iOIDDataloggerData = dt0.Rows(0).Item("OID")

            'a tu sa uz načitajú údaje.
            Dim sSQL As String = "SELECT OID, Short_name, Area, Parameter, ValPar, Depth " & _
                                 "FROM Objects_data " & _
                                 "WHERE Area = @Area AND " & _
                                 "OID = " & iOIDDataloggerData & " AND " & _
                                 "Parameter = 'deformo_depth' " & _
                                 "ORDER BY Depth ASC;"

            ' The OID comes from the database row just read and is concatenated into the text,
            ' while Area stays a parameter; rows come back ordered by ascending Depth.
            Dim dad As New MySqlDataAdapter(sSQL, conn)
            dad.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
            Dim m_di As New DataTable
            m_di.Clear()

            dad.Fill(m_di)

            If m_di.Rows.Count > 0 Then
                Dim dr As DataRow()
                dr = m_di.Select("Parameter = 'deformo_depth'")

                If dr.Count = 0 Then
                    MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg31_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fHGEdit"))
                    ' After a failed load the combo returns to the last object that loaded
                    ' successfully, or to no selection if none has, and all four action buttons
                    ' are disabled.
                    If sSelectedObjectDGData <> String.Empty Then
                        cbObjectNewData.SelectedItem = sSelectedObjectDGData
                    Else
                        cbObjectNewData.SelectedIndex = -1
                    End If

                    btPasteNewData.Enabled = False
                    btClearNewData.Enabled = False
                    btCheckNewData.Enabled = False
                    btSaveNewData.Enabled = False
                Else
                    ' Column 0 shows each row's ValPar, as a Double when GetNumberFromString_NoTry
                    ' can parse it and as the raw value otherwise.
                    dgvNewData.Columns.Add("Depth", PublicSubsFcsVars.LocRM.GetString("Depth"))
                    dgvNewData.Columns.Add("Value", PublicSubsFcsVars.LocRM.GetString("sLbl3_fDeformoEdit"))

                    Dim iRow As Integer
                    Dim oRow As DataGridViewRow

                    ' Each value cell starts as an empty string rather than DBNull, which
                    ' CheckNewData's blanking step later converts so unfilled rows are flagged.
                    Dim dummy As String = ""
                    For i As Integer = 0 To dr.Count - 1
                        iRow = dgvNewData.Rows.Add
                        oRow = dgvNewData.Rows.Item(iRow)
                        If GetNumberFromString_NoTry(dr(i).Item("ValPar")).HasValue = True Then
                            oRow.Cells(0).Value = GetNumberFromString_NoTry(dr(i).Item("ValPar"))
                        Else
                            oRow.Cells(0).Value = dr(i).Item("ValPar")
                        End If

                        oRow.Cells(1).Value = dummy
                        oRow.Cells(0).Style.BackColor = Color.LightGray
                    Next

                    dgvNewData.Columns(0).ReadOnly = True
                    dgvNewData.Columns(1).ReadOnly = False

                    ' Row 0 exists here because dr holds at least one row.
                    dgvNewData.Rows(0).Cells(1).Selected = True

                    ' Remembers the last object whose depths loaded, used to restore the combo
                    ' when a later load fails.
                    sSelectedObjectDGData = cbObjectNewData.SelectedItem

                    btPasteNewData.Enabled = True
                    btClearNewData.Enabled = True
                    btCheckNewData.Enabled = True
                    btSaveNewData.Enabled = True
                End If
            Else
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg31_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fHGEdit"))
                If sSelectedObjectDGData <> String.Empty Then
                    cbObjectNewData.SelectedItem = sSelectedObjectDGData
                Else
                    cbObjectNewData.SelectedIndex = -1
                End If

                btPasteNewData.Enabled = False
                btClearNewData.Enabled = False
                btCheckNewData.Enabled = False
                btSaveNewData.Enabled = False
            End If
        Else
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Ulozi namerane udaje do DB
    ''' </summary>
    ''' <returns>True, ak su data v DB zapisane v poriadku</returns>
    Private Function UlozDataIntoDB() As Boolean
        ' Counts script lines including START TRANSACTION and COMMIT; the total becomes the
        ' progress maximum and the worker argument.
        Dim iRowsCount As Integer = 0

        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fInklinoEdit")
        StatusStrip1.Refresh()

        ' param nazwy beru z konfigu
        Dim aP0 As DataRow() = dtParameters.Select("Uni_name = 'displacement'")
        Dim sParam As String = aP0(0).Item("Param_name")

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = dgvNewData.Rows.Count

        Dim sArea As String = cbArea.SelectedItem
        Dim sTypMon As String = cbMonit.SelectedItem

        ProgressBar1.Increment(1)
        StatusStrip1.Refresh()

        Dim bToDo As Boolean = False
        ' The file is overwritten (append False) on each save; every statement ends in "$$",
        ' matching the delimiter set in bWorker_DoWork.
        Dim sw As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(sAppLocalTemp & "\SampleValueTab.sql", False)

        sw.WriteLine("START TRANSACTION$$")
        iRowsCount += 1

        For i As Integer = 0 To dgvNewData.Rows.Count - 1
            ' A cell style's BackColor stays Color.Empty until set, so only value cells painted
            ' white by CheckNewData or VycistitDGV are written; light yellow and salmon cells are
            ' skipped.
            If dgvNewData.Rows(i).Cells(1).Style.BackColor = Color.White Then
                Dim sSQL As String = ""
                Try
                    Dim sSampleM As String = PublicSubsFcsVars.LocRM.GetString("sMsg13_fInklinoEdit")
                    Dim sValueType As String = "Soil"
                    Dim sEdited As String = PublicSubsFcsVars.UserName & ", " & Now.ToString
                    Dim sOIDDataPhoto As String = "null"
                    ' Uses the same minute-truncated timestamp as CheckNewData, so a saved row is
                    ' found as already stored on a later check at that picker time.
                    Dim sDataDateTime As String = Format(New Date(dtpNewData.Value.Year, dtpNewData.Value.Month, dtpNewData.Value.Day, dtpNewData.Value.Hour, dtpNewData.Value.Minute, 0), "yyyy-MM-dd HH:mm:ss")
                    ' Depth and value are written unquoted as numbers with commas turned into
                    ' dots, e.g. a depth shown as "2,5" under a comma culture becomes 2.5 in the
                    ' SQL.
                    Dim sDepth As String = dgvNewData.Rows(i).Cells(0).Value.ToString.Replace(",", ".")

                    Dim sGeo As String = "null"
                    ' Geology is escaped and quoted when entered, otherwise written as SQL null.
                    If tbGeology.Text <> "" Then sGeo = "'" & EscapeSql(tbGeology.Text) & "'"

                    ' vytvorim sa parameter
                    sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, Depth, ValueType, Geology) " &
                           "VALUES (null, '" & EscapeSql(cbObjectNewData.SelectedItem) & _
                           "', '" & sDataDateTime & "', '" & EscapeSql(sTypMon) & "', '" & EscapeSql(sArea) & _
                           "', '" & EscapeSql(cbAuthor.SelectedItem) & "', '" & EscapeSql(sSampleM) & "', '" & "n/a" & "', '" & "n/a" & _
                           "', '" & sValueType & "', " & sOIDDataPhoto & ", '" & EscapeSql(sEdited) & "', " & iOIDDataloggerData & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & sDepth & ", 2, " & sGeo & ")$$"

                    'zapisem
                    sw.WriteLine(sSQL)
                    iRowsCount += 1
                    ' Records that at least one row was written; with none, the worker is not
                    ' started and the file holding only START TRANSACTION and COMMIT is just
                    ' deleted.
                    bToDo = True

                    ' vytvorim hodnotu parametra
                    sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) " &
                                                  "VALUES (LAST_INSERT_ID(), '" & EscapeSql(sParam) & "', '=', " & dgvNewData.Rows(i).Cells(1).Value.ToString.Replace(",", ".") & ", '" & EscapeSql(sEdited) & "')$$"

                    'zapisem
                    sw.WriteLine(sSQL)
                    iRowsCount += 1
                Catch ex As Exception
                    ' Nothing has reached the database yet, because the script only runs after the
                    ' loop; an exception while building a row shows the error dialog, resets the
                    ' progress bar and returns False.
                    Dim Info As String = "Class: fDeformoEdit; Sub: UlozDataIntoDB, INSERT INTO SampleTab, ValueTab tabs, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName
                    Using MyErrorMessage = New fErrorMessage(ex.Message, ex.ToString, Info)
                        MyErrorMessage.ShowDialog()
                    End Using
                    If conn.State = ConnectionState.Open Then conn.Close()
                    ProgressBar1.Value = 0
                    StatusStrip1.Refresh()
                    Return False
                End Try
            End If

            ProgressBar1.Increment(1)
            StatusStrip1.Refresh()
        Next

        sw.WriteLine("COMMIT$$")
        iRowsCount += 1

        sw.Close()

        ' The bar is rescaled to the script line count for the wait loop below, which advances it
        ' by elapsed time rather than by executed statements.
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = iRowsCount
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        ' Cleared before the run so an error from an earlier save is not reported again.
        exWorkerError = Nothing
        If bToDo = True Then
            bWorker.WorkerReportsProgress = True
            bWorker.RunWorkerAsync(iRowsCount)
        End If

        ' Keeps the form responsive with DoEvents while the worker runs, sleeping iSleepTime per
        ' pass; the loop also ends at once when no worker was started.
        Do Until bWorker.IsBusy = False
            ProgressBar1.Increment(1)

            System.Threading.Thread.Sleep(iSleepTime)
            Application.DoEvents()
        Loop

        ' The script file is deleted whether or not the run succeeded.
        System.IO.File.Delete(sAppLocalTemp & "\SampleValueTab.sql")

        If exWorkerError IsNot Nothing Then
            Dim Info As String = "Class: fDeformoEdit; Sub: UlozDataIntoDB, SampleValueTab script, Area: " & cbArea.SelectedItem & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName
            Using MyErrorMessage = New fErrorMessage(exWorkerError.Message, exWorkerError.ToString, Info)
                MyErrorMessage.ShowDialog()
            End Using
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Pripravi textovu hodnotu pre vlozenie do SQL skriptu
    ''' </summary>
    Private Shared Function EscapeSql(ByVal oValue As Object) As String
        ' Nothing becomes an empty string; other values pass through MySqlHelper.EscapeString so
        ' they can sit inside a single-quoted SQL literal.
        If oValue Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(oValue.ToString)
    End Function

    ''' <summary>
    ''' nacita data z tabulky pre zadany objekt a datum
    ''' </summary>
    Private Function ReadData2Del(ByVal sArea As String, ByVal sTypMon As String, ByVal sObject As String, ByVal dDate As Date) As DataTable
        ' Compares myDate for equality with dDate including its seconds, so a caller must pass the
        ' stored timestamp, which has zero seconds for rows written by UlozDataIntoDB.
        Dim sSQL As String = "SELECT * FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE " & _
                             "Area = @Area AND " & "myType = @myType AND " & _
                             "Object = @Object AND " & _
                             "myDate = @myDate;"

        Dim dad As New MySqlDataAdapter(sSQL, conn)
        dad.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dad.SelectCommand.Parameters.AddWithValue("@myType", sTypMon)
        dad.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        dad.SelectCommand.Parameters.AddWithValue("@myDate", dDate.ToString("yyyy-MM-dd HH:mm:ss"))
        Dim m_di As New DataTable
        m_di.Clear()

        dad.Fill(m_di)

        Dim myPivot As Pivot = New Pivot(m_di)
        Return myPivot.PivotData("Depth", "ValPar", AggregateFunction.First, {"Parameter"})

    End Function

    ''' <summary>
    ''' Skonvertuje string na Nullable(Of Double)
    ''' </summary>
    ''' <param name="sInput">Vstupný string</param>
    ''' <returns>Nullable(Of Double), ktorý moze obsahovať hodnotu alebo byť prázdny</returns>
    Private Function GetNumberFromString_NoTry(ByVal sInput As String) As Double?
        ' Input already numeric in the current culture is converted directly; otherwise the other
        ' separator is swapped for the culture's one and tried again, e.g. under a culture using
        ' "," the text "2.5" not numeric as given becomes "2,5" and returns 2.5.
        If Not IsNumeric(sInput) Then
            ' test decimal separator in CultureInfo
            ' v SlovSR a CzechRep    Decimal separator = ","
            ' v AUS a USA            Decimal separator = "."
            If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." Then
                sInput = sInput.Replace(",", ".")
            ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                sInput = sInput.Replace(".", ",")
            End If

            ' Text still not numeric after the swap returns an empty Nullable, so callers test
            ' HasValue before using the number.
            If Not IsNumeric(sInput) Then Return Nothing
        End If

        ' CDbl parses with the current culture, matching the IsNumeric checks above.
        Return CDbl(sInput)

    End Function

    Private Sub bWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bWorker.DoWork
        ' Open File
        Dim sSQL As String = System.IO.File.ReadAllText(sAppLocalTemp & "\SampleValueTab.sql")

        ' Run the Script
        Dim MySQL_Script As New MySqlScript(conn)
        ' TrimEnd drops the line break written after the final "COMMIT$$".
        MySQL_Script.Query = sSQL.TrimEnd()
        MySQL_Script.Delimiter = "$$"
        Try
            MySQL_Script.Execute()
        Catch
            ' Execute closes a connection that it opened itself, and closing rolls back.
            If conn.State = ConnectionState.Open Then
                Dim cmdRollback As New MySqlCommand("ROLLBACK", conn)
                cmdRollback.ExecuteNonQuery()
            End If
            ' Rethrowing lets the BackgroundWorker pass the exception to
            ' bWorker_RunWorkerCompleted as e.Error.
            Throw
        End Try
    End Sub

    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ' e.Error is Nothing when the script ran without an exception.
        exWorkerError = e.Error
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        Cursor.Current = Cursors.Default
    End Sub

    Public Structure myObjDateDepth
        Public Property ObjData As String
        Public Property DateData As Date
        Public Property DepthData As Double

        Public Sub New(ByVal sObjekt As String, ByVal datValue As Date, ByVal dDepth As Double)
            ObjData = sObjekt
            DateData = datValue
            DepthData = dDepth
        End Sub
    End Structure

End Class
