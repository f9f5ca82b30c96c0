' Checks and stores weather readings held in the dgvImportData grid, and validates the fields for
' a new monitoring object. Row 0 of the grid holds combo cells naming each column's parameter.
' Columns labelled with the date-time text or the sLbl13 option are treated as non-value columns.
' UlozDataIntoDB sorts rows by the back colour of their value cells and writes "$$"-terminated SQL
' statements, wrapped in START TRANSACTION and COMMIT, into a temp script. It then starts bWorker
' with the statement count and waits, pumping the UI, until the worker is idle before deleting the
' script. KontrolaNovehoObjektu and FillSensorTable_new prepare the new-object inputs and sensor
' grid.
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Globalization.CultureInfo
Imports System.Threading
Imports System.IO

Partial Public Class fMeteo
    Inherits System.Windows.Forms.Form

#Region "misc"
    ''' <summary>
    ''' Marks every non-numeric value cell yellow with a tooltip instead of stopping at the first
    ''' one. With sTyp "import" the user may accept the bad cells with Yes, and the function then
    ''' returns True. Any other sTyp only shows an information box and returns False.
    ''' </summary>
    Private Function KontrolaHodnot(sTyp As String) As Boolean
        Dim bPassed As Boolean = True
        Dim iFirstRow As Integer = 1

        If chbHeader.Checked = True Then
            iFirstRow = 1
        End If

        ' The first checked row always comes from nudRow. For example, nudRow = 3 with 10 grid
        ' rows checks rows 3 to 8, and the last grid row is never checked.
        iFirstRow = nudRow.Value

        For icol As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim Dtype As New DataGridViewComboBoxCell
            ' Row 0 is the header row of parameter choices, so its combo value decides whether the
            ' column is checked.
            Dtype = TryCast(dgvImportData.Rows(0).Cells(icol), DataGridViewComboBoxCell)

            If Not IsNothing(Dtype.Value) Then      'If column is without header, it is Nothing
                ' The date-time label is matched without regard to case, while the sLbl13 option
                ' must match exactly.
                If Dtype.Value.ToString.ToLower = PublicSubsFcsVars.LocRM.GetString("myDateTime").ToLower _
                OrElse Dtype.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then Continue For    'we dont need the first column, it includes date and time value
                For irow As Integer = iFirstRow To dgvImportData.Rows.Count - 2                 'we check  row by row
                    If IsNumeric(dgvImportData.Rows(irow).Cells(icol).Value) = False Then
                        dgvImportData.Rows(irow).Cells(icol).Style.BackColor = Color.Yellow
                        dgvImportData.Rows(irow).Cells(icol).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg24_fConvergence")
                        bPassed = False
                    End If
                Next
            End If
        Next

        If bPassed = False Then
            If sTyp = "import" Then
                If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg26_fConvergence"), vbYesNo, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo")) = vbYes Then
                    bPassed = True
                End If
            Else
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg27_fConvergence"), vbInformation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
            End If
        End If

        Return bPassed
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string. Any other value is turned to text and escaped by
    ''' MySqlHelper.EscapeString, so quotes inside grid values cannot end the string literal in the
    ''' generated script.
    ''' </summary>
    Private Shared Function EscapeSql(value As Object) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value.ToString)
    End Function

    ''' <summary>
    ''' Locks the input controls, builds the SQL script row by row, then runs it through bWorker.
    ''' Every exit path re-enables the same controls. It returns False only when building a
    ''' statement throws, and True otherwise, even when some rows were skipped.
    ''' </summary>
    Private Function UlozDataIntoDB() As Boolean
        cbArea.Enabled = False
        cbMonit.Enabled = False
        cbAuthor.Enabled = False
        btEditAuthor.Enabled = False
        cbDataSource.Enabled = False
        tbPointName.Enabled = False
        ListView1.Enabled = False
        TabControl2.Enabled = False
        btPaste.Enabled = False
        btImportData.Enabled = False
        btKontrola.Enabled = False
        btAddData.Enabled = False

        ' Stays 0 when no header names a date-time column, so column 0 is then parsed as the date.
        Dim iDateCol As Integer = 0
        Dim iFirstRow As Integer = 1                                'Default is 1, The reason is that some datalogers have set header on line no. 2,3, ...
        Dim iRecordsCount As Integer = 0

        If chbHeader.Checked = True Then
            iFirstRow = 1
        End If

        ' The value from nudRow always sets the first data row, whatever the header check box
        ' says.
        iFirstRow = nudRow.Value

        Dim iSID As Integer
        Dim sShortName As String
        Dim sSelect As String
        Dim bToDo As Boolean
        Dim srSWriter As StreamWriter

        'Do we have a date and time data?
        For icol As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim Dtype As New DataGridViewComboBoxCell
            Dtype = DirectCast(dgvImportData.Rows(0).Cells(icol), DataGridViewComboBoxCell)

            If Not IsNothing(Dtype.Value) Then      'If column is without header, it is Nothing
                ' This search uses Contains, while the skip tests elsewhere use equality. The
                ' first column whose label merely contains the date-time text becomes the date
                ' column.
                If Dtype.Value.ToString.ToLower.Contains(PublicSubsFcsVars.LocRM.GetString("myDateTime").ToLower()) Then            'We have a date and time data
                    iDateCol = icol
                    Exit For
                End If
            End If
        Next

        ' Requires a selected item in ListView1. Its first sub-item is converted implicitly to
        ' Integer and becomes the OID written with each new sample.
        iSID = ListView1.SelectedItems(0).SubItems(0).Text              'Returns OID
        sShortName = ListView1.SelectedItems(0).SubItems(1).Text

        sSelect = ""

        ' While the script is built, the bar spans the data rows. It is later re-ranged to the
        ' number of statements.
        ProgressBar1.Minimum = iFirstRow
        ProgressBar1.Maximum = dgvImportData.Rows.Count - 2

        bToDo = False

        ' Opened with append False, so any earlier script of the same name is overwritten.
        srSWriter = My.Computer.FileSystem.OpenTextFileWriter(PublicSubsFcsVars.sAppLocalTemp + "\SampleValueTab.sql", False)
        ' "$$" ends each statement. iRecordsCount counts every line written, including START
        ' TRANSACTION and COMMIT, and is passed to the worker.
        srSWriter.WriteLine("START TRANSACTION" + "$$")
        iRecordsCount += 1

        For iR As Integer = iFirstRow To dgvImportData.Rows.Count - 2                   'we check  row by row
            Dim bNewRecordsPresent As Boolean = False
            Dim bOKRecordsPresent As Boolean = False

            'Does the current row contain at least 1 record with new (white) cell? Cycle  the fields
            For icol As Integer = 0 To dgvImportData.Columns.Count - 1
                Dim Dtype As New DataGridViewComboBoxCell
                Dtype = DirectCast(dgvImportData.Rows(0).Cells(icol), DataGridViewComboBoxCell)

                If Not IsNothing(Dtype.Value) Then      'If column is without header, it is Nothing
                    If Dtype.Value.ToString.ToLower = PublicSubsFcsVars.LocRM.GetString("myDateTime").ToLower _
                    OrElse Dtype.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then Continue For    'we dont need the first column, it includes date and time value
                    ' Only an explicit White back colour counts as new. Any other colour,
                    ' including a style colour that was never set (Color.Empty), counts as data
                    ' already stored.
                    If dgvImportData.Rows(iR).Cells(icol).Style.BackColor = Color.White Then            'New data to write
                        bNewRecordsPresent = True
                    Else                                                                                'Already existing data
                        bOKRecordsPresent = True
                    End If
                End If
            Next

            'We will do something? Should be data in the current row edited?
            Select Case True
                ' Select Case True takes the first case that holds. A row with no value columns
                ' leaves both flags False and falls to Case Else.
                Case bNewRecordsPresent = False And bOKRecordsPresent = True        'only OK cells are in the row, nothing to do
                    'Do nothing
                Case bNewRecordsPresent = True And bOKRecordsPresent = True         'EDIT: There are new data on the row but as well as OK data - we will edit just new data
                    ' Date.Parse uses the current culture, so the date text must match the
                    ' machine's date format.
                    Dim dDateAndTime As Date = Date.Parse(dgvImportData.Rows(iR).Cells(iDateCol).Value.ToString)
                    ' Finds the existing sample by object, area, type and a minute-precision date
                    ' in the per-user view. Only the first returned row is used, even if several
                    ' match.
                    sSelect = "SELECT SID, OID, Object, myDate, Parameter FROM vSampleValue_" + PublicSubsFcsVars.UserName + " WHERE OID = " & iSID & " AND Area = @Area AND myType = @myType AND myDate = @myDate;"       'Checking the new date and time
                    Dim daSID1 As New MySqlDataAdapter(sSelect, PublicSubsFcsVars.conn)     'should return just 1 record
                    daSID1.SelectCommand.Parameters.AddWithValue("@Area", If(cbArea.SelectedItem, ""))
                    daSID1.SelectCommand.Parameters.AddWithValue("@myType", If(cbMonit.SelectedItem, ""))
                    daSID1.SelectCommand.Parameters.AddWithValue("@myDate", Format(dDateAndTime, "yyyy-MM-dd HH:mm"))
                    Dim dtSID1 As New DataTable
                    dtSID1.Clear()
                    daSID1.Fill(dtSID1)

                    If dtSID1.Rows.Count > 0 Then         'we found a unique SID
                        ' Column 0 of the result is SID, the sample the new values are attached
                        ' to.
                        Dim iFoundSID As Long = dtSID1.Rows(0).Item(0)           'returns unique SID

                        Try
                            'Query body
                            Dim sModifiedByUser As String = PublicSubsFcsVars.UserName + ", " + Now.ToString
                            'Adding to SampleValueTab: SAMPLE VALUES
                            For iValCol As Integer = 0 To dgvImportData.Columns.Count - 1
                                Dim Dtype As New DataGridViewComboBoxCell
                                Dtype = DirectCast(dgvImportData.Rows(0).Cells(iValCol), DataGridViewComboBoxCell)

                                If Not IsNothing(Dtype.Value) Then      'If column is without header, it is Nothing
                                    If Dtype.Value.ToString.ToLower = PublicSubsFcsVars.LocRM.GetString("myDateTime").ToLower _
                                    OrElse Dtype.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then Continue For        'we dont need the first column, it includes date and time value

                                    'dont sure what to these with NaN-> they go noew to white cells
                                    If dgvImportData.Rows(iR).Cells(iValCol).Style.BackColor = Color.White Then
                                        Dim sParam As String = Dtype.Value.ToString
                                        ' "NaN" cells are skipped without regard to case, so they
                                        ' produce no statement.
                                        If dgvImportData.Rows(iR).Cells(iValCol).Value.ToString.ToLower <> "nan" Then
                                            Dim sVal As String = dgvImportData.Rows(iR).Cells(iValCol).Value
                                            ' A decimal comma becomes a point, so "12,5" is
                                            ' written as '12.5'. The found SID is embedded as a
                                            ' number literal.
                                            sSelect = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" + iFoundSID.ToString + ", '" + EscapeSql(sParam) + "', '" + "=" + "', '" + EscapeSql(sVal.Replace(",", ".")) + "', '" + EscapeSql(sModifiedByUser) + "')" + "$$"
                                            srSWriter.WriteLine(sSelect)
                                            iRecordsCount += 1
                                            bToDo = True
                                        End If
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                            ' Builds diagnostic text for the error dialog. The writer is closed,
                            ' and the partial script stays on disk until the next run overwrites
                            ' it.
                            Dim sMess3 As String = "Class: fMeteo; Sub: UlozDataIntoDB, INSERT INTO ValueTab only, Additional: " + sSelect + ", Area: " & cbArea.SelectedItem & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName()
                            srSWriter.Close()
                            Using fChyba As New fErrorMessage(ex.Message, ex.ToString, sMess3)
                                fChyba.ShowDialog()
                            End Using
                            ' Closes the shared connection only if it is open, then resets the
                            ' progress bar and controls.
                            If PublicSubsFcsVars.conn.State = ConnectionState.Open Then PublicSubsFcsVars.conn.Close()
                            ProgressBar1.Value = ProgressBar1.Minimum
                            StatusStrip1.Refresh()

                            cbArea.Enabled = True
                            cbMonit.Enabled = True
                            cbAuthor.Enabled = True
                            btEditAuthor.Enabled = True
                            cbDataSource.Enabled = True
                            tbPointName.Enabled = True
                            ListView1.Enabled = True
                            TabControl2.Enabled = True
                            btPaste.Enabled = True
                            btImportData.Enabled = True
                            btKontrola.Enabled = True
                            btAddData.Enabled = True
                            Return False
                        End Try
                    Else
                        ' When no stored sample matches the row's date, the row is skipped with a
                        ' message and the loop continues with the next row.
                        MsgBox("Internal error: Object ID: " + iSID.ToString + ", Date: " + Format(dDateAndTime, "yyyy-MM-dd HH:mm"), vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
                    End If
                Case bNewRecordsPresent = True And bOKRecordsPresent = False       'The row contains just new data. Adding.
                    Try
                        '2. Adding a new record to the table SampleTab
                        'Column values order in the table SampleTab:SID, Short_Name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate
                        Dim Method As String = PublicSubsFcsVars.LocRM.GetString("sMsg3_fMeteo")
                        Dim Material As String = "Air"
                        Dim sModifiedByUser As String = PublicSubsFcsVars.UserName + ", " + Now.ToString
                        Dim sComment As String = ""
                        ' Same culture-dependent parsing as in the edit case.
                        Dim MyDate As Date = Date.Parse(dgvImportData.Rows(iR).Cells(iDateCol).Value.ToString)
                        ' Seconds are kept here, while the edit lookup matches dates only to the
                        ' minute.
                        Dim DatumCasMeasoffset As String = Format(MyDate, "yyyy-MM-dd HH:mm:ss")              'In meteo data are not the dates in the form of decimal numbers
                        'Insert into the table SampleTab
                        sSelect = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate) VALUES (null, '" + EscapeSql(sShortName) + "', '" + DatumCasMeasoffset + "', '" & EscapeSql(cbMonit.SelectedItem) & "', '" & EscapeSql(cbArea.SelectedItem) & "', '" & EscapeSql(cbAuthor.SelectedItem) & "', '" & Method & "', 'n/a', 'n/a', '" & Material & "', '" & sComment & "', '" & EscapeSql(sModifiedByUser) & "', " & iSID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "')" & "$$"
                        srSWriter.WriteLine(sSelect)
                        iRecordsCount += 1
                        ' bToDo is set as soon as the sample row is written, even if every value
                        ' in the row is NaN.
                        bToDo = True
                        'Adding to SampleValueTab: SAMPLE VALUES
                        For iValCol As Integer = 0 To dgvImportData.Columns.Count - 1
                            Dim Dtype As New DataGridViewComboBoxCell
                            Dtype = DirectCast(dgvImportData.Rows(0).Cells(iValCol), DataGridViewComboBoxCell)

                            If Not IsNothing(Dtype.Value) Then      'If column is without header, it is Nothing
                                If Dtype.Value.ToString.ToLower = PublicSubsFcsVars.LocRM.GetString("myDateTime").ToLower _
                                    OrElse Dtype.Value = PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then Continue For        'we dont need the first column, it includes date and time value

                                'dont sure what to these with NaN-> they go noew to white cells
                                If dgvImportData.Rows(iR).Cells(iValCol).Style.BackColor = Color.White Then
                                    Dim sParam As String = Dtype.Value.ToString
                                    ' A NaN cell is skipped. With all cells NaN, the new sample
                                    ' row has no values.
                                    If dgvImportData.Rows(iR).Cells(iValCol).Value.ToString.ToLower = "nan" Then Continue For
                                    Dim sVal As String = dgvImportData.Rows(iR).Cells(iValCol).Value
                                    ' LAST_INSERT_ID() ties each value to the SampleTab row
                                    ' written just before it. The statement order in the script
                                    ' therefore matters, and no other insert may come between
                                    ' them.
                                    sSelect = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" + EscapeSql(sParam) + "', '" + "=" + "', '" + EscapeSql(sVal.Replace(",", ".")) + "', '" + EscapeSql(sModifiedByUser) + "')$$"
                                    srSWriter.WriteLine(sSelect)
                                    iRecordsCount += 1
                                End If
                            End If
                        Next
                    Catch ex As Exception
                        Dim _myEnvironment As New VersionHelper()
                        ' Adds the Windows user name and application version to the diagnostics
                        ' for this case.
                        Dim sMess3 As String = "Class: fMeteo; Sub: UlozDataIntoDB, INSERT INTO SampleTab, ValueTab tabs, Additional: " + sSelect + ", Area: " & cbArea.SelectedItem & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", " & System.Environment.UserName & ", Version: " & _myEnvironment.GetCurrentVersion()
                        srSWriter.Close()
                        Using fChyba As New fErrorMessage(ex.Message, ex.ToString, sMess3)
                            fChyba.ShowDialog()
                        End Using
                        If PublicSubsFcsVars.conn.State = ConnectionState.Open Then PublicSubsFcsVars.conn.Close()
                        ProgressBar1.Value = ProgressBar1.Minimum
                        StatusStrip1.Refresh()

                        cbArea.Enabled = True
                        cbMonit.Enabled = True
                        cbAuthor.Enabled = True
                        btEditAuthor.Enabled = True
                        cbDataSource.Enabled = True
                        tbPointName.Enabled = True
                        ListView1.Enabled = True
                        TabControl2.Enabled = True
                        btPaste.Enabled = True
                        btImportData.Enabled = True
                        btKontrola.Enabled = True
                        btAddData.Enabled = True
                        ' The sample statement already written stays in the abandoned script,
                        ' which is never handed to the worker.
                        Return False
                    End Try
                Case Else
            End Select

            ' The bar advances once per grid row, whichever case applied.
            ProgressBar1.Increment(1)
            StatusStrip1.Refresh()
        Next

        ' Closes the transaction opened by the first line, so the worker receives a complete
        ' script.
        srSWriter.WriteLine("COMMIT" + "$$")
        iRecordsCount += 1
        srSWriter.Close()                'The file is ready to import

        ProgressBar1.Minimum = 0
        ' From here the bar measures statements. For example, 1 sample row with 3 values gives 1 +
        ' 1 + 3 + 1 = 6.
        ProgressBar1.Maximum = iRecordsCount
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        ' When no statement was produced, the worker is not started, and the script holding only
        ' START and COMMIT is deleted below.
        If bToDo Then
            bWorker.WorkerReportsProgress = True
            bWorker.RunWorkerAsync(iRecordsCount)       'finishes the job. The file contains SQL data that wilol be imported with the Backgroundworker bWorker
        End If

        ' Polls instead of blocking so the form stays responsive. The bar moves one step per sleep
        ' interval and stops at Maximum, so it shows elapsed time, not the worker's real progress.
        Do While bWorker.IsBusy
            ProgressBar1.Increment(1)
            Thread.Sleep(PublicSubsFcsVars.iSleepTime)
            Application.DoEvents()
        Loop

        ' Deleted only after the worker is idle, since the worker is given the count while the
        ' script stays on disk.
        System.IO.File.Delete(PublicSubsFcsVars.sAppLocalTemp + "\SampleValueTab.sql")

        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg2_fMeteo")
        StatusStrip1.Refresh()

        cbArea.Enabled = True
        cbMonit.Enabled = True
        cbAuthor.Enabled = True
        btEditAuthor.Enabled = True
        cbDataSource.Enabled = True
        tbPointName.Enabled = True
        ListView1.Enabled = True
        TabControl2.Enabled = True
        btPaste.Enabled = True
        btImportData.Enabled = True
        btKontrola.Enabled = True
        btAddData.Enabled = True

        Return True
    End Function

    ''' <summary>
    ''' Checks the new-object inputs in a fixed order. The first failure shows its message, sets the
    ''' status label to the same text and returns False, so later checks do not run.
    ''' </summary>
    Private Function KontrolaNovehoObjektu() As Boolean
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()

        ' Area must be chosen first, then the monitoring type.
        If IsNothing(cbArea.SelectedItem) Then      'nothing selected from combobox1 list
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sLbl2_fAdd_TypMon") + ".", vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return False
        End If

        If IsNothing(cbMonit.SelectedItem) Then      'nothing selected from combobox2 list
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fAdd_Object"), vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return False
        End If

        ' Name, X, Y and the serial number box are all required. Of these, only X and Y are later
        ' checked for numbers.
        If tbName.Text = "" Or tbX_new.Text = "" Or tbY_new.Text = "" Or tbZentraSN.Text = "" Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fAdd_Object"), vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return False
        End If

        ' Name characters rejected because they could break names or statements built from the
        ' object name.
        Dim purge As Char() = {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", "<", ">", ","}    'Array of forbidden characters

        For Each cont As Char In purge                  'forbidden chars check
            If tbName.Text.Contains(cont) Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg6_fAdd_Object"), vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
                ' Focuses and selects the name so the user can correct it at once.
                tbName.Focus()
                tbName.SelectAll()
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg95_fGTMGeolDok")
                StatusStrip1.Refresh()
                Return False
            End If
        Next

        'Keywords checking
        If PublicSubsFcsVars.sKeyWords.Contains(tbName.Text.ToUpper) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fAdd_Object"), vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return False
        End If

        ' IsNumeric follows the current culture, so the accepted decimal separator depends on the
        ' machine.
        If IsNumeric(tbX_new.Text) = False Or IsNumeric(tbY_new.Text) = False Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fAdd_Object"), vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return False
        End If

        ' The data source of the new object is checked last.
        If IsNothing(cbDataSource_new.SelectedItem) Then      'nothing selected from cbSpravceZdroje list
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg18_fMeteo"), vbExclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fMeteo"))
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the sensor grid from nothing, so calling it again discards any sensors already
    ''' entered.
    ''' </summary>
    Private Sub FillSensorTable_new()
        ' The binding is removed before rows are cleared, because clearing the rows of a
        ' data-bound grid throws.
        dgvSensors_new.DataSource = Nothing
        dgvSensors_new.Rows.Clear()
        dgvSensors_new.Columns.Clear()

        'Informacia o senzore
        Dim dgtcLevel As New DataGridViewComboBoxColumn

        ' Level is a combo column limited to the strings "1" to "5", filled by the loop below.
        dgtcLevel.Name = "Parameter"
        dgtcLevel.HeaderText = PublicSubsFcsVars.LocRM.GetString("Level")
        dgtcLevel.ValueType = System.Type.GetType("System.String")
        dgtcLevel.ReadOnly = False
        Dim dgvtcDepth As DataGridViewTextBoxColumn
        For iLevel As Integer = 1 To 5
            dgtcLevel.Items.Add(iLevel.ToString)
        Next
        dgvSensors_new.Columns.Add(dgtcLevel)

        ' Depth is free text in centimetres, with no check here that it is numeric.
        dgvtcDepth = New DataGridViewTextBoxColumn
        dgvtcDepth.Name = "ValPar"
        dgvtcDepth.HeaderText = PublicSubsFcsVars.LocRM.GetString("Depth") + " (cm)"
        dgvtcDepth.ValueType = System.Type.GetType("System.String")
        dgvtcDepth.ReadOnly = False
        dgvSensors_new.Columns.Add(dgvtcDepth)

        ' Columns are sized to fit all cells, so width follows the localized header and entered
        ' values.
        dgvSensors_new.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub
#End Region
End Class
