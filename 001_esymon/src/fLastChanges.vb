' Lets a user list recent changes in one area: monitoring records on the first tab and stored
' documents on the second, each limited to edits after a number of days back or after a typed
' date. Monitoring rows come from per-user MySQL views, and the view is picked by the FormWrite
' value of the chosen monitoring type. The time of each monitoring view is saved in user_entries
' and offered as the after-date on the next load. Documents are read into dDocTable per button
' press, given sizes from a remote directory listing, then filtered in memory by SestavWhere and
' shown by ListDocTable. Double-clicking a linked row downloads the file over FTP or over SFTP
' through SSH.NET, chosen by sFTPType, and opens it.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Net
Imports System.ComponentModel
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Public Class fLastChanges

    ''' <summary>
    ''' Area passed to the constructor. When it is not empty, Load preselects it in both area
    ''' combos, which fires their handlers and loads the type lists for that area.
    ''' </summary>
    Private sAreaHandled As String = ""
    ''' <summary>
    ''' All documents of the chosen area plus a computed Size column, filled by ReadDocTable.
    ''' ListDocTable copies a filtered subset into the grid, so the type, subtype and date filters
    ''' run in memory rather than in SQL.
    ''' </summary>
    Private dDocTable As DataTable
    ''' <summary>
    ''' Local target of the current dgvDoc download. It is set before the WebClient download or the
    ''' SFTP worker starts, and client_DownloadCompleted and bWorkerSFTP_DoWork read it after this
    ''' form's handler has moved on.
    ''' </summary>
    Private sFilePathDownload As String
    ''' <summary>
    ''' myType and FormWrite rows for the area in cbArea, replaced by ReadTypMonit. The monitoring
    ''' handlers look up FormWrite here to choose the query and the grid columns.
    ''' </summary>
    Private dtTypMon As DataTable
    ''' <summary>
    ''' Remote paths the SFTP worker downloads; filled with a single link right before
    ''' RunWorkerAsync.
    ''' </summary>
    Private lFileNamesDownload As List(Of String)
    ''' <summary>
    ''' Result of the last SFTP worker run. DoWork resets it to ok at its start and sets error when
    ''' a download task faults; it is read after the wait loop in dgvDoc_CellDoubleClick.
    ''' </summary>
    Private sSFTPstatus As String = "ok"


    ''' <summary>
    ''' sArea is optional; the empty default leaves both area combos unselected on load.
    ''' </summary>
    Public Sub New(Optional sArea As String = "")
        InitializeComponent()

        sAreaHandled = sArea
    End Sub

    ''' <summary>
    ''' Order matters here: ReadArea must fill the combos before the preselection, and the
    ''' preselection fires the SelectedIndexChanged handlers that load the type lists for that area.
    ''' </summary>
    Private Sub fLastChanges_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Preklad formulara
        Me.Text = LocRM.GetString("sLbl1_fLastChanges")
        myStatusLabel.Text = LocRM.GetString("Ready")
        Label1.Text = LocRM.GetString("Area") + ":"
        Label2.Text = LocRM.GetString("Area") + ":"
        Label3.Text = LocRM.GetString("TypMon") + ":"
        Label4.Text = LocRM.GetString("sLbl2_fDocuments") + ":"
        Label5.Text = LocRM.GetString("sLbl3_fDocuments") + ":"
        GroupBox1.Text = LocRM.GetString("sLbl2_fLastChanges")
        GroupBox2.Text = LocRM.GetString("sLbl2_fLastChanges")
        rbNumberOfDays.Text = LocRM.GetString("sLbl3_fLastChanges")
        rbNumOfDaysDoc.Text = LocRM.GetString("sLbl3_fLastChanges")
        rbAfterDate.Text = LocRM.GetString("sLbl4_fLastChanges")
        rbAfterDateDoc.Text = LocRM.GetString("sLbl4_fLastChanges")
        btViewMon.Text = LocRM.GetString("sLbl5_fLastChanges") + " ->"
        btViewDoc.Text = LocRM.GetString("sLbl5_fLastChanges") + " ->"
        Label6.Text = LocRM.GetString("sLbl6_fLastChanges")
        chbFinPDF_only.Text = LocRM.GetString("sLbl7_fLastChanges")
        tpDoc.Text = LocRM.GetString("Documents")

        'Nacitame Area do combo
        ReadArea()

        If sAreaHandled <> "" Then
            cbArea.SelectedItem = sAreaHandled
            cbAreaDoc.SelectedItem = sAreaHandled
        End If

        ' Load last query settings
        Dim sCom As String = "SELECT * FROM user_entries WHERE User_name = @userName AND `Type` = 'fLastChanges' AND Job = 'LastViewEdits';"
        Dim myDA As MySqlDataAdapter = New MySqlDataAdapter(sCom, cous)
        myDA.SelectCommand.Parameters.AddWithValue("@userName", UserName)
        Dim dLastData As New DataTable
        dLastData.Clear()
        ' Fill opens and closes cous by itself, so no explicit Open is needed for this read.
        myDA.Fill(dLastData)

        ' Number of days is always the starting mode on both tabs; the after-date mode is only
        ' enabled when a saved time exists.
        rbNumberOfDays.Checked = True
        rbNumOfDaysDoc.Checked = True

        If dLastData.Rows.Count > 0 Then
            ' Only the first row is used, and the same saved time seeds both tabs.
            tbAfterDate.Text = dLastData.Rows(0).Item("Value")
            tbAfterDateDoc.Text = dLastData.Rows(0).Item("Value")

            rbAfterDate.Enabled = True
            rbAfterDateDoc.Enabled = True
        Else
            rbAfterDate.Enabled = False
            rbAfterDateDoc.Enabled = False
        End If

        ' Stays disabled until cbTypMon_SelectedIndexChanged finds a type whose FormWrite is
        ' fGTMGeolDok.
        chbFinPDF_only.Enabled = False

        ' Here we set the initial Progressbar
        myProgressBar.Width = StatusStrip1.Width - 250
    End Sub

    ''' <summary>
    ''' Keeps 250 pixels of the strip free for the status label; an 800-pixel strip gives a
    ''' 550-pixel bar.
    ''' </summary>
    Private Sub StatusStrip1_Resize(sender As Object, e As EventArgs) Handles StatusStrip1.Resize
        ' Set Progressbar width according to Form change!!!
        myProgressBar.Width = StatusStrip1.Width - 250
    End Sub

    ''' <summary>
    ''' Each area change reloads the monitoring types and replaces dtTypMon, which btViewMon_Click
    ''' reads later.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) = False Then

            'Nacitanie Typov monitoringu podla zvolenej Area
            ReadTypMonit(cbArea.SelectedItem)
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' The document tab loads its type and subtype lists separately, and neither of them touches
    ''' dtTypMon.
    ''' </summary>
    Private Sub cbAreaDoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAreaDoc.SelectedIndexChanged
        If IsNothing(cbAreaDoc.SelectedItem) = False Then
            ReadTypDoc(cbAreaDoc.SelectedItem)

            'Nacitanie subtypov Dokumentov podla zvolenej Area
            ReadTypSubDoc(cbAreaDoc.SelectedItem)

            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' The blank first item stands for all types. Choosing it clears the selection, which raises
    ''' this event again with Nothing and so disables the PDF-only checkbox.
    ''' </summary>
    Private Sub cbTypMon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTypMon.SelectedIndexChanged
        If cbTypMon.SelectedItem IsNot Nothing Then
            If cbTypMon.SelectedItem = "" Then
                cbTypMon.SelectedItem = Nothing
            Else


                ' drRow(0) exists because every non-blank item in the combo came from dtTypMon.
                Dim drRow = dtTypMon.Select("myType = '" & cbTypMon.SelectedItem & "'")

                If drRow(0)("FormWrite") = "fGTMGeolDok" Then
                    chbFinPDF_only.Enabled = True
                Else
                    chbFinPDF_only.Enabled = False
                End If

            End If
        Else
            chbFinPDF_only.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same blank-item rule as cbTypMon: a blank choice becomes no selection, which SestavWhere
    ''' treats as no filter on type.
    ''' </summary>
    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged
        If cbType.SelectedItem IsNot Nothing Then
            If cbType.SelectedItem = "" Then
                cbType.SelectedItem = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank subtype becomes no selection, so SestavWhere adds no SubType condition.
    ''' </summary>
    Private Sub cbSubType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSubType.SelectedIndexChanged
        If cbSubType.SelectedItem IsNot Nothing Then
            If cbSubType.SelectedItem = "" Then
                cbSubType.SelectedItem = Nothing
            End If
        End If
    End Sub



    ''' <summary>
    ''' Only the monitoring tab's day counter is toggled here; the after-date box and the document
    ''' tab's controls keep their state.
    ''' </summary>
    Private Sub rbNumberOfDays_CheckedChanged(sender As Object, e As EventArgs) Handles rbNumberOfDays.CheckedChanged
        If rbNumberOfDays.Checked = True Then
            nudDaysMon.Enabled = True
        Else
            nudDaysMon.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the changed monitoring rows into one table, sets the grid headers, then stores the
    ''' current time as the user's next after-date. Without an area it only shows an error in red in
    ''' the status bar.
    ''' </summary>
    Private Sub btViewMon_Click(sender As Object, e As EventArgs) Handles btViewMon.Click
        If IsNothing(cbArea.SelectedItem) = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fLastChanges")
            myStatusLabel.ForeColor = Color.Black
            Cursor.Current = Cursors.WaitCursor

            Dim sComm, sAfterDate As String

            If rbNumberOfDays.Checked = True Then
                ' Days back from now, kept as text: a value of 7 in nudDaysMon gives the current
                ' time minus 7 days in yyyy-MM-dd HH:mm:ss, which is passed as @afterDate.
                sAfterDate = Now.AddDays(-nudDaysMon.Value).ToString("yyyy-MM-dd HH:mm:ss")
            Else
                ' The typed text is passed to MySQL as it stands; it holds the saved time from
                ' user_entries unless the user edited it.
                sAfterDate = tbAfterDate.Text
            End If

            Dim myDA As MySqlDataAdapter
            Dim dPomTab As New DataTable
            ' With no type chosen, both sources are read and merged: geological-documentation
            ' samples first, then measured values.
            If cbTypMon.SelectedItem Is Nothing Then
                ' chem ziskat za vzorky a za ciselne monitoringy (zatial meranie hladin) z platnych DB      
                sComm = "SELECT vSampleGeolDok_" + UserName + ".OID, Object, Tube, " +
                    "Mouth, Stope, " +
                    "MetricPoint, myDate, myType, vSampleGeolDok_" + UserName + ".Area, Staff, " +
                    "EditedDate FROM vSampleGeolDok_" + UserName +
                    " INNER JOIN Objects_pnts ON vSampleGeolDok_" + UserName + ".OID = " +
                    "Objects_pnts.OID WHERE " +
                    "EditedDate Is Not Null AND EditedDate >= @afterDate" +
                    " AND vSampleGeolDok_" + UserName + ".Area = @area" +
                    " GROUP BY vSampleGeolDok_" + UserName + ".OID, " +
                    "Object, Tube, Mouth, Stope, MetricPoint, myDate, myType, vSampleGeolDok_" + UserName + ".Area, Staff, " +
                    "EditedDate;"

                ' Data queries use conn, while the saved settings use cous. GROUP BY over every
                ' selected column returns each distinct change once.
                myDA = New MySqlDataAdapter(sComm, conn)
                myDA.SelectCommand.Parameters.AddWithValue("@afterDate", sAfterDate)
                myDA.SelectCommand.Parameters.AddWithValue("@area", cbArea.SelectedItem)
                dPomTab.Clear()
                myDA.Fill(dPomTab)

                ' Measured values come from their own per-user view, which has no Tube, Mouth,
                ' Stope or MetricPoint columns.
                sComm = "SELECT OID, Object, myDate, myType, Area, Staff, " +
                    "EditedDate FROM vSampleValue_" + UserName + " WHERE " +
                    "EditedDate Is Not Null AND EditedDate >= @afterDate" +
                    " AND Area = @area" +
                    " GROUP BY OID, " +
                    "Object, myDate, myType, Area, Staff, EditedDate;"

                myDA = New MySqlDataAdapter(sComm, conn)
                myDA.SelectCommand.Parameters.AddWithValue("@afterDate", sAfterDate)
                myDA.SelectCommand.Parameters.AddWithValue("@area", cbArea.SelectedItem)
                Dim dMerValue As New DataTable
                dMerValue.Clear()
                myDA.Fill(dMerValue)

                ' Value rows are appended into the sample table, so their Tube, Mouth, Stope and
                ' MetricPoint cells stay empty. The columns exist only because the first query
                ' created them in dPomTab.
                For ii As Integer = 0 To dMerValue.Rows.Count - 1
                    Dim nRow As DataRow = dPomTab.NewRow
                    nRow("OID") = dMerValue.Rows(ii).Item("OID")
                    nRow("Object") = dMerValue.Rows(ii).Item("Object")
                    nRow("myDate") = dMerValue.Rows(ii).Item("myDate")
                    nRow("myType") = dMerValue.Rows(ii).Item("myType")
                    nRow("Area") = dMerValue.Rows(ii).Item("Area")
                    nRow("Staff") = dMerValue.Rows(ii).Item("Staff")
                    nRow("EditedDate") = dMerValue.Rows(ii).Item("EditedDate")
                    dPomTab.Rows.Add(nRow)
                Next

            Else

                ' The FormWrite of the chosen type decides the source: fGTMGeolDok reads the
                ' sample view joined to Objects_pnts, and any other value reads the measured-value
                ' view.
                Dim drRow() = dtTypMon.Select("myType = '" & cbTypMon.SelectedItem & "'")

                Dim bCond As Boolean = True

                ' bCond is True, so this is the plain test FormWrite = fGTMGeolDok.
                If bCond = (drRow(0)("FormWrite") = "fGTMGeolDok") Then


                    ' The PDF-only query has no GROUP BY and adds Param_name, a Link column and
                    ' EditedGeolDok. The Link column is what lets dgvMonitor_CellDoubleClick
                    ' download a row.
                    If chbFinPDF_only.Checked Then
                        sComm = "SELECT vSampleGeolDok_" + UserName + ".OID, Object, Tube, Mouth, Stope, Param_name, Value AS Link, " +
                                "MetricPoint, myDate, Staff, EditedDate, EditedGeolDok, " +
                                "myType, vSampleGeolDok_" + UserName + ".Area FROM " +
                                "vSampleGeolDok_" + UserName +
                                " INNER JOIN Objects_pnts ON vSampleGeolDok_" + UserName + ".OID " +
                                "= Objects_pnts.OID WHERE Param_name = 'Final_pdf' AND " +
                                "EditedDate Is Not Null AND EditedDate >= @afterDate" +
                                " AND vSampleGeolDok_" + UserName + ".Area = @area" +
                                " AND myType = @myType" +
                                ";"
                    Else
                        sComm = "SELECT vSampleGeolDok_" + UserName + ".OID, Object, Tube, " +
                        "Mouth, Stope, " +
                        "MetricPoint, myDate, myType, vSampleGeolDok_" + UserName + ".Area, Staff, " +
                        "EditedDate FROM vSampleGeolDok_" + UserName +
                        " INNER JOIN Objects_pnts ON vSampleGeolDok_" + UserName + ".OID = " +
                        "Objects_pnts.OID WHERE " +
                        "EditedDate Is Not Null AND EditedDate >= @afterDate" +
                        " AND vSampleGeolDok_" + UserName + ".Area = @area" +
                        " AND myType = @myType" +
                        " GROUP BY vSampleGeolDok_" + UserName + ".OID, " +
                        "Object, Tube, Mouth, Stope, MetricPoint, myDate, myType, vSampleGeolDok_" + UserName + ".Area, Staff, " +
                        "EditedDate;"
                    End If

                Else
                    sComm = "SELECT OID, Object, myDate, myType, Area, Staff, " +
                            "EditedDate FROM vSampleValue_" + UserName + " WHERE " +
                            "EditedDate Is Not Null AND EditedDate >= @afterDate" +
                            " AND Area = @area" +
                            " AND myType = @myType" +
                            " GROUP BY OID, " +
                            "Object, myDate, myType, Area, Staff, EditedDate;"
                End If

                ' All three parameters are bound whichever text was chosen above.
                myDA = New MySqlDataAdapter(sComm, conn)
                myDA.SelectCommand.Parameters.AddWithValue("@afterDate", sAfterDate)
                myDA.SelectCommand.Parameters.AddWithValue("@area", cbArea.SelectedItem)
                myDA.SelectCommand.Parameters.AddWithValue("@myType", cbTypMon.SelectedItem)
                ' Clearing before Fill leaves only this query's rows in the table.
                dPomTab.Clear()
                myDA.Fill(dPomTab)

            End If

            ' The grid is rebound to a new table each time, so its columns follow the query just
            ' run.
            dgvMonitor.DataSource = dPomTab
            GenerateNumOfRows(dgvMonitor)

            ' vytvorenie nazvov stlpcov

            dgvMonitor.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            ' These six columns exist in every query above; their headers come from localized
            ' keys.
            dgvMonitor.Columns("Object").HeaderText = LocRM.GetString("myObject")
            dgvMonitor.Columns("myDate").HeaderText = LocRM.GetString("myDate")
            dgvMonitor.Columns("myType").HeaderText = LocRM.GetString("myType")
            dgvMonitor.Columns("Area").HeaderText = LocRM.GetString("Area")
            dgvMonitor.Columns("Staff").HeaderText = LocRM.GetString("Staff")
            dgvMonitor.Columns("EditedDate").HeaderText = LocRM.GetString("EditedDate")


            ' With no type selected, the filter reads myType = '' and OrElse below never reads
            ' drRowsHydr(0). dtTypMon exists because choosing the area filled it.
            Dim drRowsHydr = dtTypMon.Select("myType = '" & cbTypMon.SelectedItem & "'")

            ' Tube, Mouth, Stope and MetricPoint exist when the sample query ran, which is the
            ' all-types case and the fGTMGeolDok case; Object is headed BTX there.
            If cbTypMon.SelectedItem Is Nothing OrElse drRowsHydr(0)("FormWrite") = "fGTMGeolDok" Then
                dgvMonitor.Columns("Object").HeaderText = "BTX"
                dgvMonitor.Columns("Tube").HeaderText = LocRM.GetString("Tube")
                dgvMonitor.Columns("Mouth").HeaderText = LocRM.GetString("Mouth")
                dgvMonitor.Columns("Stope").HeaderText = LocRM.GetString("Stope")
                dgvMonitor.Columns("MetricPoint").HeaderText = LocRM.GetString("MetPoint")

                ' Param_name, EditedGeolDok and Link come only from the Final_pdf query above,
                ' which runs only for a chosen type.
                If cbTypMon.SelectedItem IsNot Nothing AndAlso chbFinPDF_only.Checked Then
                    dgvMonitor.Columns("Param_name").HeaderText = LocRM.GetString("Parameter")
                    dgvMonitor.Columns("EditedGeolDok").HeaderText = LocRM.GetString("User") + ", " + LocRM.GetString("myDate")

                    ' Link cells get the underlined blue style so they look clickable.
                    dgvMonitor.Columns("Link").DefaultCellStyle = GetHyperLinkStyleForGridCell()

                End If
            End If

            myStatusLabel.Text = LocRM.GetString("Ready")

            ' Save query settings
            Dim myCom As String
            Dim cmd As MySqlCommand

            ' Safe-update mode is switched off around the DELETE and switched back on afterwards.
            ' Each statement opens and closes cous on its own.
            myCom = "SET SQL_SAFE_UPDATES = 0;"
            cmd = New MySqlCommand(myCom, cous)
            cous.Open()
            cmd.ExecuteNonQuery()
            cous.Close()

            ' Deleting before inserting keeps a single LastViewEdits row per user for this form.
            myCom = "DELETE FROM user_entries WHERE User_name = @userName AND `Type` = 'fLastChanges' AND Job = 'LastViewEdits';"
            cmd = New MySqlCommand(myCom, cous)
            cmd.Parameters.AddWithValue("@userName", UserName)
            cous.Open()
            cmd.ExecuteNonQuery()
            cous.Close()

            myCom = "INSERT INTO user_entries ( UID, User_name, `Type`, Job, Value ) Values ( null, @userName, 'fLastChanges', 'LastViewEdits', @value );"
            cmd = New MySqlCommand(myCom, cous)
            cmd.Parameters.AddWithValue("@userName", UserName)
            ' The saved value is the time of this view, not the after-date used for it, so the
            ' next after-date query starts from now.
            cmd.Parameters.AddWithValue("@value", Now.ToString("yyyy-MM-dd HH:mm:ss"))
            cous.Open()
            cmd.ExecuteNonQuery()
            cous.Close()

            myCom = "SET SQL_SAFE_UPDATES = 1;"
            cmd = New MySqlCommand(myCom, cous)
            cous.Open()
            cmd.ExecuteNonQuery()
            cous.Close()

            Cursor.Current = Cursors.Default
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg2_fLastChanges")
            myStatusLabel.ForeColor = Color.Red
        End If
        ' Repaints the status label and the grid before the event returns.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Only the PDF-only query produces a Link column, so double-clicks on other results do
    ''' nothing. The file goes to the user's Downloads folder under the name after the last slash:
    ''' dir/sub/report.pdf gives report.pdf.
    ''' </summary>
    Private Sub dgvMonitor_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMonitor.CellDoubleClick
        If dgvMonitor.SelectedRows.Count > 0 And dgvMonitor.Columns.Contains("Link") Then
            myProgressBar.Minimum = 0
            myProgressBar.Maximum = 100
            Cursor.Current = Cursors.WaitCursor
            Dim sDownloadLink As String = dgvMonitor.SelectedRows.Item(0).Cells("Link").Value
            Dim pos As Integer = sDownloadLink.LastIndexOf("/") + 1
            Dim sFileName As String = sDownloadLink.Substring(pos, sDownloadLink.Length - pos)
            Dim sFilePath As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sFileName)
            ' The existence check runs first, so a missing file leads to no download attempt.
            ' DownloadFile reports ok or error as text.
            If CheckIfFtpFileExists(sDownloadLink) = True Then
                If DownloadFile(sDownloadLink, sFilePath) = "ok" Then
                    ' definitivne otvorenie suboru z Downloads tak ako ked stahujes z internetu manualne
                    Process.Start(sFilePath)
                End If
            End If
            Cursor.Current = Cursors.Default

        End If

    End Sub


    ''' <summary>
    ''' Each press rereads the whole document table and its sizes, then applies the filters.
    ''' </summary>
    Private Sub btViewDoc_Click(sender As Object, e As EventArgs) Handles btViewDoc.Click
        ReadDocTable()
    End Sub

    ''' <summary>
    ''' Cells(6) is Link and Cells(1) the document name because ListDocTable builds its columns in
    ''' that order; reordering them there changes what is downloaded here. The file is placed in
    ''' sAppLocalTemp.
    ''' </summary>
    Private Sub dgvDoc_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDoc.CellDoubleClick
        If dgvDoc.SelectedRows.Count > 0 Then
            myProgressBar.Minimum = 0
            myProgressBar.Maximum = 100
            Cursor.Current = Cursors.WaitCursor
            Dim sDownloadLink As String = dgvDoc.SelectedRows.Item(0).Cells(6).Value
            Dim sFN As String = dgvDoc.SelectedRows.Item(0).Cells(1).Value
            Dim sFilePath As String = Path.Combine(sAppLocalTemp, sFN)
            If CheckIfFtpFileExists(sDownloadLink) = True Then
                Dim counter As Integer = 1
                Dim newFileFullPath = sFilePath
                ' Frees the target path: an existing file is deleted, and when deletion throws,
                ' numbered names are tried in turn (report.pdf, then report (1).pdf, report
                ' (2).pdf) until a path is free or deletable.
                While File.Exists(newFileFullPath)
                    Try
                        File.Delete(newFileFullPath)
                    Catch ex As Exception
                        newFileFullPath = Path.Combine(Path.GetDirectoryName(sFilePath), Path.GetFileNameWithoutExtension(sFilePath) & " (" & counter & ")" & Path.GetExtension(sFilePath))
                        counter += 1
                    End Try
                End While
                ' Kept in a field because the completion handler and the SFTP worker use it after
                ' this point, partly on another thread.
                sFilePathDownload = newFileFullPath
                myStatusLabel.Text = LocRM.GetString("sMsg1_fExportGeolDok")
                StatusStrip1.Refresh()
                ' FTP runs asynchronously through WebClient events: the progress handler moves the
                ' bar and the completion handler opens the file, so this method does not wait.
                If sFTPType.ToLower = "ftp" Then
                    Dim client As New WebClient
                    client.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                    AddHandler client.DownloadProgressChanged, AddressOf client_ProgressChanged
                    AddHandler client.DownloadFileCompleted, AddressOf client_DownloadCompleted

                    client.DownloadFileAsync(New Uri(sDownloadLink), newFileFullPath)
                Else
                    ' https://stackoverflow.com/questions/14015372/does-sshnet-have-any-sort-of-progress-report-when-uploading-or-downloading
                    lFileNamesDownload = New List(Of String)
                    ' DoWork reads lFileNamesDownload and sFilePathDownload, so both must be set
                    ' before RunWorkerAsync.
                    lFileNamesDownload.Add(sDownloadLink)
                    ' ReturnRemoteFileSize returns KB, or -1 when the file is missing or cannot be
                    ' read.
                    Dim lFileSize As Long = ReturnRemoteFileSize(sDownloadLink)
                    ' The KB count is divided by 1,048,576 and rounded to a Long, and the result
                    ' scales the sleep between progress steps. For example, 2,097,152 KB gives 2,
                    ' and -1 rounds to 0.
                    Dim iCycleCount As Long = lFileSize / (1024 * 1024)    '1 MB
                    bWorkerSFTP.WorkerReportsProgress = True
                    bWorkerSFTP.RunWorkerAsync("download")
                    ' The UI thread polls the worker: Increment stops at the Maximum of 100, and
                    ' DoEvents keeps the form painting while it waits.
                    While bWorkerSFTP.IsBusy
                        myProgressBar.Increment(1)
                        Threading.Thread.Sleep(iCycleCount * dSleepFatorSFTP / 3)
                        Application.DoEvents()
                    End While
                    ' The bar is reset, and the status text follows sSFTPstatus as set by DoWork.
                    myProgressBar.Value = 0
                    If sSFTPstatus = "error" Then
                        myStatusLabel.Text = LocRM.GetString("sMsg9_fDocuments")
                    Else
                        myStatusLabel.Text = LocRM.GetString("sMsg5_fDocuments")
                    End If
                    StatusStrip1.Refresh()
                    ' The file is opened only when no download task faulted.
                    If sSFTPstatus <> "error" Then Process.Start(sFilePathDownload)
                End If
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Replaces any earlier download message once another row is picked.
    ''' </summary>
    Private Sub dgvDoc_SelectionChanged(sender As Object, e As EventArgs) Handles dgvDoc.SelectionChanged
        myStatusLabel.Text = LocRM.GetString("Ready")
    End Sub


    ''' <summary>
    ''' Runs for each WebClient progress report; 512 of 2048 bytes gives 25. Parsing through strings
    ''' turns the Long counts into Doubles, and truncation keeps whole percents.
    ''' </summary>
    Private Sub client_ProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs)

        Dim bytesin As Double = Double.Parse(e.BytesReceived.ToString())
        Dim totalbytes As Double = Double.Parse(e.TotalBytesToReceive.ToString())
        Dim percentage As Double = bytesin / totalbytes * 100

        myProgressBar.Value = Int32.Parse(Math.Truncate(percentage).ToString())

    End Sub

    ''' <summary>
    ''' Fires when the WebClient download ends. The file at sFilePathDownload opens only when there
    ''' was no error.
    ''' </summary>
    Private Sub client_DownloadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)

        myStatusLabel.Text = LocRM.GetString(If(e.Error Is Nothing, "sMsg5_fDocuments", "sMsg9_fDocuments"))
        myProgressBar.Value = 0
        If e.Error Is Nothing Then Process.Start(sFilePathDownload)


    End Sub

    ''' <summary>
    ''' Both area combos get the same list, one item per result row of the per-user area view; the
    ''' joined projection columns take part in the grouping but are not used here.
    ''' </summary>
    Private Sub ReadArea()
        Dim poc, i As Integer
        Dim myPom
        Dim sCom As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD " & vbLf & "                " +
            "FROM `vUser_areas_" + UserName +
            "` LEFT JOIN epsg ON `vUser_areas_" + UserName + "`.Proj = epsg.EPSG " +
            "LEFT JOIN esri ON `vUser_areas_" + UserName + "`.Proj = esri.EPSG " & vbLf & "                " +
            "GROUP BY Area, epsgE, epsgD, esriE, esriD;"
        Dim myDA As MySqlDataAdapter = New MySqlDataAdapter(sCom, conn)
        myPom = New DataTable
        myPom.Clear()
        myDA.Fill(myPom)

        ' The selection is cleared before the items so that no stale area stays selected.
        cbArea.SelectedItem = Nothing
        cbArea.Items.Clear()

        cbAreaDoc.SelectedItem = Nothing
        cbAreaDoc.Items.Clear()

        poc = myPom.Rows.Count - 1
        For i = 0 To poc
            cbArea.Items.Add(myPom.Rows(i).Item("Area").ToString)
            cbAreaDoc.Items.Add(myPom.Rows(i).Item("Area").ToString)
        Next i
    End Sub

    ''' <summary>
    ''' Replaces dtTypMon and the type combo for the given area. An empty result leaves the combo
    ''' without items and shows an error in red.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)

        Dim sComm = "Select myType, FormWrite FROM vTypMon_" + UserName + " WHERE Area = @area;"
        dtTypMon = New DataTable
        Dim myDA As New MySqlDataAdapter(sComm, conn)
        myDA.SelectCommand.Parameters.AddWithValue("@area", sArea)
        myDA.Fill(dtTypMon)

        cbTypMon.SelectedItem = Nothing
        cbTypMon.Items.Clear()

        If dtTypMon.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg3_fLastChanges")
            myStatusLabel.ForeColor = Color.Red
        Else
            ' The blank first item is the all-types choice handled in
            ' cbTypMon_SelectedIndexChanged.
            cbTypMon.Items.Add("")
            For i As Integer = 0 To dtTypMon.Rows.Count - 1
                cbTypMon.Items.Add(dtTypMon.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        ' With one type, Items(0) is the blank entry, so the selection handler turns it into no
        ' selection and the combo is locked; btViewMon_Click then runs the all-types queries.
        If dtTypMon.Rows.Count = 1 Then
            cbTypMon.SelectedItem = cbTypMon.Items(0)
            cbTypMon.Enabled = False
        Else
            cbTypMon.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Uses a local table with the same name as the field, so the dtTypMon used by the monitoring
    ''' tab stays unchanged.
    ''' </summary>
    Private Sub ReadTypDoc(sArea As String)
        Dim dtTypMon As New DataTable
        Dim sComm = "Select myType FROM TypDoc WHERE " +
            "Area = @area;"
        dtTypMon = New DataTable
        Dim myDA As New MySqlDataAdapter(sComm, conn)
        myDA.SelectCommand.Parameters.AddWithValue("@area", sArea)
        myDA.Fill(dtTypMon)

        cbType.SelectedItem = Nothing
        cbType.Items.Clear()

        If dtTypMon.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fDocuments")
            myStatusLabel.ForeColor = Color.Red
        Else
            cbType.Items.Add("")
            For i As Integer = 0 To dtTypMon.Rows.Count - 1
                cbType.Items.Add(dtTypMon.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as ReadTypDoc, using TypSubDoc. SestavWhere compares these names with
    ''' Short_name, which ReadDocTable returns under the alias SubType.
    ''' </summary>
    Private Sub ReadTypSubDoc(sArea As String)
        Dim dtTypMon As New DataTable
        Dim sComm = "Select myType FROM TypSubDoc WHERE " +
            "Area = @area;"
        dtTypMon = New DataTable
        Dim myDA As New MySqlDataAdapter(sComm, conn)
        myDA.SelectCommand.Parameters.AddWithValue("@area", sArea)
        myDA.Fill(dtTypMon)

        cbSubType.SelectedItem = Nothing
        cbSubType.Items.Clear()

        If dtTypMon.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fDocuments")
            myStatusLabel.ForeColor = Color.Red
        Else
            cbSubType.Items.Add("")
            For i As Integer = 0 To dtTypMon.Rows.Count - 1
                cbSubType.Items.Add(dtTypMon.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Without a document area it only shows an error. Otherwise it reads all documents of the area
    ''' joined to TypDoc, adds sizes from the remote listing, and passes the filter built by
    ''' SestavWhere to ListDocTable.
    ''' </summary>
    Private Sub ReadDocTable()

        If IsNothing(cbAreaDoc.SelectedItem) = False Then

            Dim sComm As String
            dDocTable = New DataTable

            ' The INNER JOIN drops any document whose Type has no TypDoc row.
            sComm = "SELECT DID, Doc_link, Doc_name, Documents.Area, Type, Short_name AS SubType, OID, EditedDate FROM Documents INNER JOIN " +
                    "TypDoc ON Documents.Type = TypDoc.myType" +
                    " WHERE Documents.Area = @area;"

            Dim myDA As New MySqlDataAdapter(sComm, conn)
            myDA.SelectCommand.Parameters.AddWithValue("@area", cbAreaDoc.SelectedItem)
            dDocTable.Clear()
            myDA.Fill(dDocTable)

            ' Pridanie noveho stplca pre velkost suboru
            Dim Size As New DataColumn
            Size.ColumnName = "Size"
            ' A Double column, so ListDocTable can copy the KB value straight into its numeric
            ' size column.
            Size.DataType = Type.GetType("System.Double")
            dDocTable.Columns.Add(Size)

            ' Sizes are matched on file name only, and the first listing entry wins. Documents
            ' with no matching file keep an empty Size, all of them when the listing failed
            ' (Nothing). Values are in KB, rounded to three places.
            Dim dDocFiles As DataTable = GetTableFtpFileDetails(GetActualFTPFolderName("Dokumenty"))
            ' The wait cursor covers only the matching loop; the remote listing above runs under
            ' the normal cursor.
            Cursor.Current = Cursors.WaitCursor

            For Each myRow As DataRow In dDocTable.Rows
                If dDocFiles Is Nothing Then Exit For
                For i As Integer = 0 To dDocFiles.Rows.Count - 1
                    ' Only the file-name part of the stored link is compared with the listed
                    ' names, so folders in the link play no part.
                    If Path.GetFileName(myRow("Doc_link")) = dDocFiles.Rows(i).Item("Name") Then
                        myRow.Item("Size") = Math.Round(dDocFiles.Rows(i).Item("Size"), 3)
                        Exit For
                    End If
                Next
            Next
            Cursor.Current = Cursors.Default

            ' SestavWhere always returns at least an EditedDate condition, so the filtered branch
            ' of ListDocTable runs.
            ListDocTable(SestavWhere())

        Else
            myStatusLabel.Text = LocRM.GetString("sMsg2_fLastChanges")
            myStatusLabel.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Builds the grid table with fixed column positions: 0 ID, 1 document name, 2 type, 3 subtype,
    ''' 4 size, 5 edited date, 6 Link. dgvDoc_CellDoubleClick reads cells 1 and 6 by index. Only ID
    ''' and Link have fixed names; the others take localized headers.
    ''' </summary>
    Private Sub ListDocTable(Optional sSelect As String = "")

        Dim dPomTable As New DataTable
        Dim myCol As DataColumn

        dPomTable.Clear()

        myCol = New DataColumn
        myCol.ColumnName = "ID"
        myCol.DataType = Type.GetType("System.Double")
        dPomTable.Columns.Add(myCol)

        myCol = New DataColumn
        myCol.ColumnName = LocRM.GetString("Document")
        myCol.DataType = Type.GetType("System.String")
        dPomTable.Columns.Add(myCol)

        myCol = New DataColumn
        myCol.ColumnName = LocRM.GetString("myType")
        myCol.DataType = Type.GetType("System.String")
        dPomTable.Columns.Add(myCol)

        myCol = New DataColumn
        myCol.ColumnName = LocRM.GetString("mySubType")
        myCol.DataType = Type.GetType("System.String")
        dPomTable.Columns.Add(myCol)

        myCol = New DataColumn
        myCol.ColumnName = LocRM.GetString("mySize")
        myCol.DataType = Type.GetType("System.Double")
        dPomTable.Columns.Add(myCol)

        myCol = New DataColumn
        myCol.ColumnName = LocRM.GetString("EditedDate")
        myCol.DataType = Type.GetType("System.String")
        dPomTable.Columns.Add(myCol)

        myCol = New DataColumn
        myCol.ColumnName = "Link"
        myCol.DataType = Type.GetType("System.String")
        dPomTable.Columns.Add(myCol)

        ' An empty sSelect copies every row; otherwise DataTable.Select applies the expression in
        ' memory.
        If dDocTable.Rows.Count > 0 Then
            If sSelect = "" Then
                For i = 0 To dDocTable.Rows.Count - 1
                    Dim nRow As DataRow
                    nRow = dPomTable.NewRow
                    ' DID is written as text into the Double ID column and converted on
                    ' assignment.
                    nRow(0) = dDocTable.Rows.Item(i).Item("DID").ToString
                    nRow(1) = Path.GetFileName(dDocTable.Rows.Item(i).Item("Doc_link").ToString)
                    nRow(2) = dDocTable.Rows.Item(i).Item("Type").ToString
                    nRow(3) = dDocTable.Rows.Item(i).Item("SubType").ToString
                    ' Size is copied as it is, so documents without a matching remote file keep an
                    ' empty cell.
                    nRow(4) = dDocTable.Rows.Item(i).Item("Size")
                    nRow(5) = dDocTable.Rows.Item(i).Item("EditedDate").ToString
                    nRow(6) = dDocTable.Rows.Item(i).Item("Doc_link").ToString
                    dPomTable.Rows.Add(nRow)
                Next
            Else

                Dim drSelection As DataRow()
                drSelection = dDocTable.Select(sSelect)

                If drSelection.Count > 0 Then
                    For i As Integer = 0 To drSelection.Count - 1
                        Dim nRow As DataRow
                        nRow = dPomTable.NewRow
                        nRow(0) = drSelection(i).Item("DID").ToString
                        nRow(1) = Path.GetFileName(drSelection(i).Item("Doc_link").ToString)
                        nRow(2) = drSelection(i).Item("Type").ToString
                        nRow(3) = drSelection(i).Item("SubType").ToString
                        nRow(4) = drSelection(i).Item("Size")
                        nRow(5) = drSelection(i).Item("EditedDate").ToString
                        nRow(6) = drSelection(i).Item("Doc_link").ToString
                        dPomTable.Rows.Add(nRow)
                    Next
                End If
            End If
        End If

        dgvDoc.DataSource = dPomTable
        ' Columns("Link") works because that column name is fixed above, unlike the localized
        ' ones.
        dgvDoc.Columns("Link").DefaultCellStyle = GetHyperLinkStyleForGridCell()
        GenerateNumOfRows(dgvDoc)
        dgvDoc.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

    End Sub

    ''' <summary>
    ''' Builds a DataTable.Select expression, not SQL. For example, type A with no subtype and 7
    ''' days gives [Type] = 'A' AND [EditedDate] &gt;= followed by the time 7 days ago in quotes.
    ''' The Length &gt; 1 tests check whether an earlier condition is present, so that AND is
    ''' needed.
    ''' </summary>
    Private Function SestavWhere() As String

        Dim sFilter As String = ""

        'zostavenie Where podmienky
        If IsNothing(cbType.SelectedItem) = False Then
            sFilter = "[Type] = '" & cbType.SelectedItem & "'"
        End If

        If IsNothing(cbSubType.SelectedItem) = False Then
            If sFilter.Length > 1 Then
                sFilter += " AND [SubType] = '" & cbSubType.SelectedItem & "'"
            Else
                sFilter = "[SubType] = '" & cbSubType.SelectedItem & "'"
            End If
        End If

        ' Exactly one date condition is always added, taken from the day counter or from the typed
        ' after-date text.
        If rbNumOfDaysDoc.Checked = True Then
            If sFilter.Length > 1 Then
                sFilter += " AND [EditedDate] >= '" + Now.AddDays(-nudDaysDoc.Value).ToString("yyyy-MM-dd HH:mm:ss") + "'"
            Else
                sFilter = "[EditedDate] >= '" + Now.AddDays(-nudDaysDoc.Value).ToString("yyyy-MM-dd HH:mm:ss") + "'"
            End If
        Else
            If sFilter.Length > 1 Then
                sFilter += " AND [EditedDate] >= '" + tbAfterDateDoc.Text + "'"
            Else
                sFilter = "[EditedDate] >= '" + tbAfterDateDoc.Text + "'"
            End If
        End If

        Return sFilter

    End Function

#Region "Part for getting and downloading files via FTP"
    ''' <summary>
    ''' Returns the Name, Size in KB and Date of each entry in the folder, or Nothing after showing
    ''' a message when listing fails. Plain FTP parses the text lines of a detailed listing, while
    ''' SFTP reads the SSH.NET file attributes.
    ''' </summary>
    Private Function GetTableFtpFileDetails(ByVal sFtpFolder As String) As DataTable

        Dim FTPdirectoryInfo As New DataTable
        FTPdirectoryInfo.Columns.AddRange(New DataColumn() {New DataColumn("Name", GetType(String)), New DataColumn("Size", GetType(Decimal)), New DataColumn("Date", GetType(String))})

        If sFTPType.ToLower = "ftp" Then
            ' sFtpFolder is appended to sFTPLinq without adding a separator.
            Dim request As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(sFTPLinq + sFtpFolder), System.Net.FtpWebRequest)

            Try
                request.Method = System.Net.WebRequestMethods.Ftp.ListDirectoryDetails
                request.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                request.UseBinary = True
                request.EnableSsl = False

                Dim response As System.Net.FtpWebResponse = CType(request.GetResponse(), System.Net.FtpWebResponse)
                Dim lReplyContent As List(Of String) = New List(Of String)
                Using responseStream As System.IO.StreamReader = New System.IO.StreamReader(response.GetResponseStream())
                    ' The reply is split on Environment.NewLine, and empty lines are dropped.
                    lReplyContent = responseStream.ReadToEnd().Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries).ToList()
                End Using
                response.Close()
                response.Dispose()

                request.Abort()

                For Each myDirecory In lReplyContent
                    ' Unix-style listing lines: field 0 is the permission string, field 4 the byte
                    ' size, fields 5 to 7 the date, and the rest the name. For example, -rw-r--r--
                    ' 1 u g 2048, three date fields, then my file.pdf gives Size 2 and Name my
                    ' file.pdf; runs of spaces in a name become one space.
                    Dim splitEntry As String() = myDirecory.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                    ' Skips the total summary line that precedes the entries.
                    If splitEntry(0) = "total" Then Continue For

                    ' Entries whose permission string starts with d are directories and are left
                    ' out; everything else counts as a file.
                    Dim _isFile As Boolean = (splitEntry(0).Substring(0, 1) <> "d")
                    Dim _isDirectory As Boolean = (splitEntry(0).Substring(0, 1) = "d")

                    If _isFile = True Then
                        FTPdirectoryInfo.Rows.Add()
                        FTPdirectoryInfo.Rows(FTPdirectoryInfo.Rows.Count - 1).Item("Size") = Decimal.Parse(splitEntry(4)) / 1024
                        FTPdirectoryInfo.Rows(FTPdirectoryInfo.Rows.Count - 1).Item("Date") = String.Join(" ", splitEntry(5), splitEntry(6), splitEntry(7))
                        Dim _fileName As String = String.Empty
                        For i = 8 To splitEntry.Length - 1
                            _fileName = String.Join(" ", _fileName, splitEntry(i))
                        Next
                        FTPdirectoryInfo.Rows(FTPdirectoryInfo.Rows.Count - 1).Item("Name") = _fileName.Trim()
                    End If
                Next
                Return FTPdirectoryInfo
            Catch ex As Exception
                If ex.Message.Contains("") Then
                    MsgBox(LocRM.GetString("sMsg11_fDocuments"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuments"))
                Else
                    Dim myVersion As New VersionHelper
                    Dim sInfo As String = "Class: fLastChanges; Sub: GetTableFtpFileDetails, Area: " + AreaName + ", User: " + UserName + getMacAddressHostName() + ", Version: " + myVersion.GetCurrentVersion
                    Using f As New fErrorMessage(ex.Message, ex.ToString, sInfo)
                        f.ShowDialog()
                    End Using
                End If
                request.Abort()
                Return Nothing
            End Try
        Else
            Try
                ' Set up new SFTP client
                ' https://stackoverflow.com/questions/49668804/reading-sftp-server-files-into-stream-using-sshnet-and-do-not-know-which-date
                Using MySftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    MySftp.Connect()

                    Dim dirList As New List(Of SftpFile)
                    ' The SFTP folder path is a slash, sFTPSubDir, a slash, then the folder. Each
                    ' entry ListDirectory returns becomes a row.
                    dirList = MySftp.ListDirectory("/" + sFTPSubDir + "/" + sFtpFolder).Cast(Of SftpFile).ToList

                    For Each myFile In dirList
                        FTPdirectoryInfo.Rows.Add()
                        ' Bytes are converted to KB as in the FTP branch, so sizes from both
                        ' protocols are on the same scale.
                        FTPdirectoryInfo.Rows(FTPdirectoryInfo.Rows.Count - 1).Item("Size") = myFile.Attributes.Size / 1024
                        FTPdirectoryInfo.Rows(FTPdirectoryInfo.Rows.Count - 1).Item("Date") = myFile.Attributes.LastWriteTime
                        FTPdirectoryInfo.Rows(FTPdirectoryInfo.Rows.Count - 1).Item("Name") = myFile.Name
                    Next

                    MySftp.Disconnect()
                End Using

                Return FTPdirectoryInfo
            Catch ex As Exception
                Dim myVersion As New VersionHelper
                Dim sInfo As String = "Class: fLastChanges; Sub: GetTableFtpFileDetails, Area: " + AreaName + ", User: " + UserName + getMacAddressHostName() + ", Version: " + myVersion.GetCurrentVersion
                Using f As New fErrorMessage(ex.Message, ex.ToString, sInfo)
                    f.ShowDialog()
                End Using
                Return Nothing
            End Try
        End If

    End Function

    ''' <summary>
    ''' Plain FTP asks for the file size and treats only the ActionNotTakenFileUnavailable reply as
    ''' a missing file; success, other reply codes and errors without a response count as existing.
    ''' SFTP lists the parent folder and looks for the exact file name.
    ''' </summary>
    Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean

        If sFTPType.ToLower = "ftp" Then
            Dim ftpRq As FtpWebRequest = FtpWebRequest.Create(fileUri)
            ftpRq.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            ftpRq.Method = WebRequestMethods.Ftp.GetFileSize
            ftpRq.UsePassive = True

            Try
                Dim ftpRs As FtpWebResponse = ftpRq.GetResponse()

                ftpRs.Close()
                ftpRs.Dispose()
                ftpRq.Abort()
            Catch ex As WebException
                ' With no reply to judge, the file counts as present, and the download step
                ' reports any real failure.
                Dim ftpRs As FtpWebResponse = ex.Response
                If ftpRs Is Nothing Then
                    ftpRq.Abort()
                    Return True
                End If
                If FtpStatusCode.ActionNotTakenFileUnavailable = ftpRs.StatusCode Then
                    ftpRs.Close()
                    ftpRs.Dispose()
                    ftpRq.Abort()
                    Return False
                Else
                    ftpRs.Close()
                    ftpRs.Dispose()
                    ftpRq.Abort()
                End If
            End Try

            Return True
        Else
            ' Set up new SFTP client
            Using MySftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                MySftp.Connect()

                ' Here fileUri is a path under sFTPSubDir. GetDirectoryName returns backslashes on
                ' Windows, so they are turned back into slashes: /docs/a.pdf gives the folder
                ' /docs. A missing folder returns False, and leaving the Using block disposes the
                ' client.
                If Not MySftp.Exists("/" + sFTPSubDir + Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim dirList = MySftp.ListDirectory("/" + sFTPSubDir + Path.GetDirectoryName(fileUri).Replace("\", "/"))

                Dim lFiles As List(Of SftpFile) = dirList.Cast(Of SftpFile).ToList

                Dim sItemNames As New List(Of String)

                For Each myfile In lFiles
                    sItemNames.Add(myfile.Name)
                Next
                MySftp.Disconnect()

                ' Ziskanie Unikatneho zoznamu poloziek
                sItemNames = sItemNames.Distinct.ToList

                ' kontrola ci existuje fileUri v retazcoch
                If sItemNames.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If

    End Function

    ''' <summary>
    ''' An underlined blue 8-point sans-serif style for link columns. psLinkFont is always True, so
    ''' the style is always filled.
    ''' </summary>
    Private Function GetHyperLinkStyleForGridCell() As DataGridViewCellStyle
        Dim psLinkFont As Boolean = True
        Dim psCellLinkStyle As New DataGridViewCellStyle()

        If psLinkFont Then
            Dim psFont As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Underline)

            psCellLinkStyle.Font = psFont
            psCellLinkStyle.ForeColor = Color.Blue
        End If
        Return psCellLinkStyle
    End Function

    ''' <summary>
    ''' Returns ok or error. The target path is freed first with the same delete-or-number loop as
    ''' dgvDoc_CellDoubleClick, and the file is written to the resulting path. A locked local file
    ''' shows a short message; other failures show the error dialog.
    ''' </summary>
    Private Function DownloadFile(ByVal fileuri As String, ByVal filepath As String) As String
        Dim counter As Integer = 1
        Dim newFileFullPath = filepath
        While File.Exists(newFileFullPath)
            Try
                File.Delete(newFileFullPath)
            Catch ex As Exception
                newFileFullPath = Path.Combine(Path.GetDirectoryName(filepath), Path.GetFileNameWithoutExtension(filepath) & " (" & counter & ")" & Path.GetExtension(filepath))
                counter += 1
            End Try
        End While

        If sFTPType.ToLower = "ftp" Then
            Dim ftpRq As FtpWebRequest = FtpWebRequest.Create(fileuri)
            Try
                ftpRq.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                ftpRq.Method = WebRequestMethods.Ftp.DownloadFile
                ftpRq.UsePassive = True

                ' The response stream is copied to the local file in one pass, and both streams
                ' close through Using even when the copy fails.
                Using ftpStream As Stream = ftpRq.GetResponse().GetResponseStream()
                    Using fileStream As Stream = File.Create(newFileFullPath)
                        ftpStream.CopyTo(fileStream)
                    End Using
                End Using

                ftpRq.Abort()
                Return "ok"
            Catch ex As Exception
                If TypeOf ex Is IO.IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") + ": " + Path.GetFileName(newFileFullPath) + " " + LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fLastChanges"))
                Else
                    Dim myVersion As New VersionHelper
                    Dim sInfo As String = "Class: fLastChanges; Sub: DownloadFile, Area: " + AreaName + ", User: " + UserName + getMacAddressHostName() + ", Version: " + myVersion.GetCurrentVersion
                    Using f As New fErrorMessage(ex.Message, ex.ToString, sInfo)
                        f.ShowDialog()
                    End Using
                End If
                ftpRq.Abort()
                Return "error"
            End Try
        Else
            Try
                ' Set up new SFTP client
                ' https://stackoverflow.com/questions/49668804/reading-sftp-server-files-into-stream-using-sshnet-and-do-not-know-which-date
                Using MySftp As New Renci.SshNet.SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    MySftp.Connect()

                    Using fileStream As Stream = File.Create(newFileFullPath)
                        ' SFTP needs a server path, so fileuri is taken as relative to sFTPSubDir.
                        MySftp.DownloadFile("/" + sFTPSubDir + fileuri, fileStream)
                    End Using

                    MySftp.Disconnect()
                End Using

                Return "ok"
            Catch ex As Exception
                If TypeOf ex Is IO.IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") + ": " + Path.GetFileName(newFileFullPath) + " " + LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fLastChanges"))
                Else
                    Dim myVersion As New VersionHelper
                    Dim sInfo As String = "Class: fLastChanges; Sub: DownloadFile, Area: " + AreaName + ", User: " + UserName + getMacAddressHostName() + ", Version: " + myVersion.GetCurrentVersion
                    Using f As New fErrorMessage(ex.Message, ex.ToString, sInfo)
                        f.ShowDialog()
                    End Using
                End If

                Return "error"
            End Try
        End If

    End Function

    ''' <summary>
    ''' Keeps the low 16 bits of the exception's HRESULT, for example 0x80070020 And 0xFFFF gives
    ''' 32. The callers treat 32 and 33 as a locked local file.
    ''' </summary>
    Private Shared Function IsFileLocked(exception As Exception) As Boolean
        Dim errorCode As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(exception) And ((1 << 16) - 1)
        Return errorCode = 32 OrElse errorCode = 33
    End Function


    ''' <summary>
    ''' Returns the size in KB rounded to a Long, or -1 when the file is missing or any step throws;
    ''' SFTP gives 0 when the name is not found in the folder. For example, 1536 bytes gives 1.5,
    ''' which converts to 2.
    ''' </summary>
    Private Function ReturnRemoteFileSize(ByVal fileuri As String) As Long
        ' https://www.tutorialspoint.com/how-to-get-the-size-of-file-in-ftp-using-vb-net

        If CheckIfFtpFileExists(fileuri) Then
            Dim fileSize As Long = 0

            If sFTPType.ToLower = "ftp" Then
                Dim ftpRq As FtpWebRequest = FtpWebRequest.Create(fileuri)
                Try
                    ftpRq.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                    ftpRq.Method = WebRequestMethods.Ftp.GetFileSize
                    ftpRq.UsePassive = True

                    Using ftpRs As FtpWebResponse = ftpRq.GetResponse()
                        ' ContentLength holds the size from the GetFileSize reply, and dividing by
                        ' 1024 turns it into KB.
                        fileSize = ftpRs.ContentLength / 1024
                    End Using

                Catch ex As Exception
                    fileSize = -1
                End Try
                ftpRq.Abort()
                Return fileSize
            Else
                Try
                    ' Set up new SFTP client
                    ' https://stackoverflow.com/questions/49668804/reading-sftp-server-files-into-stream-using-sshnet-and-do-not-know-which-date
                    Using MySftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                        MySftp.Connect()

                        Dim dirList As New List(Of SftpFile)
                        ' Derives the parent folder the same way as CheckIfFtpFileExists, then
                        ' takes the size from the first entry with the same name.
                        dirList = MySftp.ListDirectory("/" + sFTPSubDir + Path.GetDirectoryName(fileuri).Replace("\", "/")).Cast(Of SftpFile).ToList

                        Dim sItemNames As New List(Of String)

                        For Each myFile In dirList
                            If myFile.Name = Path.GetFileName(fileuri) Then
                                fileSize = myFile.Attributes.Size / 1024
                                Exit For
                            End If
                        Next
                        MySftp.Disconnect()
                        Return fileSize

                    End Using
                Catch ex As Exception
                    Return -1
                End Try
            End If

        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Runs on the worker thread with one SftpClient shared by all download tasks. Each remote path
    ''' is a slash, sFTPSubDir and the link. Any faulted task sets sSFTPstatus to error, while a
    ''' connect failure shows the error dialog and disconnects.
    ''' </summary>
    Private Sub bWorkerSFTP_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        ' open a new one...
        Dim client As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
        ' Reset here so that a result from an earlier run does not carry over.
        sSFTPstatus = "ok"
        Try
            client.Connect()

            ' create a list for our tasks
            Dim runningTasks As New List(Of Task)()
            Dim firstTask As Task

            If e.Argument = "download" Then
                ' start all tasks and add to the list
                For Each myFile In lFileNamesDownload
                    Dim sTargetFileName = Path.GetFileName(myFile)
                    Dim fromPath = ("/" + sFTPSubDir + myFile)

                    Dim toPath As String
                    ' A path without an extension is taken as a folder, so C:\Temp gives
                    ' C:\Temp\a.pdf; a path with an extension is used as the file itself.
                    If Path.GetExtension(sFilePathDownload) = "" Then
                        toPath = sFilePathDownload + "\" + sTargetFileName
                    Else
                        toPath = sFilePathDownload
                    End If

                    ' Each file gets its own task, and all the tasks use the same connected
                    ' client.
                    runningTasks.Add(DownloadFileAsync(fromPath, toPath, client))
                Next
            End If

            ' wait that all tasks are finished 
            firstTask = Task.WhenAll(runningTasks)

            Try
                ' Wait rethrows a task failure as an AggregateException; it is caught here, and
                ' the outcome is read from Status below.
                firstTask.Wait()
            Catch
                ' catch error from the first failing task, 
                ' all others can be checked with runningTasks.Where(x => x.IsFaulted)
            End Try

            ' WhenAll ends Faulted when any of its tasks faulted.
            If firstTask.Status = TaskStatus.Faulted Then sSFTPstatus = "error"

            ' dispose client
            client.Disconnect()
        Catch ex As Exception
            Dim myVersion As New VersionHelper
            Dim sInfo As String = "Class: fExportKonverg; Sub: bWorkerSFTP_DoWork, Area: " + AreaName + ", User: " + UserName + getMacAddressHostName() + ", Version: " + myVersion.GetCurrentVersion
            Using f As New fErrorMessage(ex.Message, ex.ToString, sInfo)
                f.ShowDialog()
            End Using
            If client.IsConnected Then
                client.Disconnect()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs client.DownloadFile on the thread pool. The FileStream is opened with OpenOrCreate and
    ''' closed when the download ends or fails.
    ''' </summary>
    Private Function DownloadFileAsync(ByVal source As String, ByVal destination As String, client As SftpClient) As Task
        Return Task.Run(Sub()
                            Using destinationFileStream = New FileStream(destination, FileMode.OpenOrCreate)
                                client.DownloadFile(
                    source,
                    destinationFileStream)
                            End Using
                        End Sub)
    End Function

#End Region


    ''' <summary>
    ''' Fills Documents.EditedDate from the server's modification time for rows where it is null,
    ''' using an FTP MDTM request on each Doc_link. The reply text starts with a three-digit code
    ''' and a space, so Substring(4, 14) takes the yyyyMMddHHmmss stamp, which is stored by DID as
    ''' yyyy-MM-dd HH:mm:ss.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Cursor.Current = Cursors.WaitCursor

        ' Doplnenie údaja z FTP datumu na Documents:EditedDate ak tu ešte pole nie je! Výberové podmienky môžu byť nastavené inak
        Dim sComm As String = "SELECT * FROM Documents WHERE EditedDate Is Null;"
        Dim myDA As MySqlDataAdapter = New MySqlDataAdapter(sComm, conn)
        Dim myPOmTab As New DataTable
        myPOmTab.Clear()
        myDA.Fill(myPOmTab)

        For i As Integer = 0 To myPOmTab.Rows.Count - 1

            'Prepojenie na FTP súbor
            Dim request As FtpWebRequest = Net.WebRequest.Create(myPOmTab.Rows(i).Item("Doc_link"))
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            'set the ftp request method to MDTM, meaning the file modified time
            request.Method = WebRequestMethods.Ftp.GetDateTimestamp
            Dim response As FtpWebResponse = CType(request.GetResponse, FtpWebResponse)
            Dim updateDate As DateTime = DateTime.ParseExact(response.StatusDescription.Substring(4, 14), "yyyyMMddHHmmss", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None)
            sComm = "UPDATE Documents SET `EditedDate` = @editedDate WHERE DID = @did;"
            Dim cmd As New MySqlCommand(sComm, conn)
            cmd.Parameters.AddWithValue("@editedDate", updateDate.ToString("yyyy-MM-dd HH:mm:ss"))
            cmd.Parameters.AddWithValue("@did", myPOmTab.Rows(i).Item("DID"))
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

        Next

        Cursor.Current = Cursors.Default
    End Sub

End Class
