' Shows and manages the documents linked to the object IDs passed to the constructor. It reads
' object and document rows from MySQL, lists the matching files from an FTP or SFTP server in
' dgvImages, and lets the user upload by dropping files on the grid, delete selected rows and
' download to the Downloads folder. Every server call branches on sFTPType between FtpWebRequest
' and SftpClient. Transfers run on background workers; SFTP ones are awaited by a UI-thread loop
' and report through sSFTPstatus. The drop handler fills sFileNamesUploaded before the upload
' workers and AddDocsToDGV read it.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports Image = System.Drawing.Image

Public Class fDocuLorralin
    ''' <summary>
    ''' Object IDs whose documents are shown. Every "OID In (...)" filter in the form is built from
    ''' this list, and those builders cut the last character, so they expect at least one ID.
    ''' </summary>
    Private iOID As New List(Of Integer)
    ''' <summary>
    ''' Local paths chosen in the current drop. It is cleared and refilled by dgvImages_DragDrop and
    ''' then read by bWorker_DoWork, bWorkerSFTP_DoWork and AddDocsToDGV, so it must be complete
    ''' before a worker starts.
    ''' </summary>
    Private sFileNamesUploaded As New List(Of String)
    ''' <summary>
    ''' Outcome of the last SFTP worker run, "ok" or "error". bWorkerSFTP_DoWork resets it to "ok"
    ''' at its start, and the UI code reads it only after its wait loop sees the worker finish.
    ''' </summary>
    Private sSFTPstatus As String = "ok"
    Private lFileNamesDownload As List(Of String)
    Private sFilePathDownload As String
    ''' <summary>
    ''' True until Load has finished, so the SelectedIndex that LoadInfo sets on tsmiOperating is
    ''' not written back to Objects_pnts by tsmiOperating_SelectedIndexChanged.
    ''' </summary>
    Private bUploading As Boolean = True
    ''' <summary>
    ''' Each entry is a two-item list holding the tbArea and tbMonit texts, added on every change of
    ''' operating state; the same pair can be added many times.
    ''' </summary>
    Private sAreasEdited As New List(Of List(Of String))

    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            ' Duplicates are removed by grouping on the items joined with a tab and keeping the
            ' first list of each group. For example, {"North","Well"} added three times comes back
            ' once, and the order follows first occurrence.
            Dim lOut = sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
            Return lOut
        End Get
    End Property

    ''' <summary>
    ''' The designer does not wire BWorkerD, so the constructor creates it and attaches its three
    ''' handlers with AddHandler. It must report progress, or ReportProgress in BWorkerD_DoWork
    ''' throws; it supports cancellation, which BWorkerD_DoWork checks while reading.
    ''' </summary>
    Public Sub New(OID As List(Of Integer))
        ' Calling the  Sub New() inside the form Load Sub changes combobox value
        InitializeComponent()
        ' The caller's list object is kept, not copied, so changes the caller makes later are seen
        ' by every query here.
        Me.iOID = OID
        BWorkerD = New System.ComponentModel.BackgroundWorker
        BWorkerD.WorkerReportsProgress = True
        BWorkerD.WorkerSupportsCancellation = True
        AddHandler BWorkerD.DoWork, AddressOf BWorkerD_DoWork
        AddHandler BWorkerD.ProgressChanged, AddressOf BWorkerD_ProgressChanged
        AddHandler BWorkerD.RunWorkerCompleted, AddressOf BWorkerD_RunWorkerCompleted

    End Sub

    ''' <summary>
    ''' Localises captions, sets up the operating selector, fills the object info through LoadInfo
    ''' and then fills dgvImages from the database and server. bUploading is cleared only at the
    ''' end, which is what stops the initial selection from being saved.
    ''' </summary>
    Private Sub fDocuLorralin_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = LocRM.GetString("sLbl1_fDocuLorralinEdit")
        tpDocuments.Text = LocRM.GetString("Documents")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("myObjects") & ":"
        Label4.Text = LocRM.GetString("sLbl49_fBHinfo")
        btUploadDoc.Text = LocRM.GetString("sMsg37_fBHinfo")
        tpCoords.Text = LocRM.GetString("Coordinates")
        Label5.Text = LocRM.GetString("Coordinates") & ":"
        tsmiDelete.Text = LocRM.GetString("Delete")
        tsmiDownload.Text = LocRM.GetString("sLbl7_fReportViewer") & " / " & LocRM.GetString("myView")

        ' The operating state can be changed only by these three roles and only when one object is
        ' shown, because the update writes a single OID.
        If UserRole = "Supervizor" Or UserRole = "Master" Or UserRole = "Localadmin" Then
            If iOID.Count > 1 Then
                tsmiOperating.Enabled = False
            Else
                tsmiOperating.Enabled = True
            End If
        Else
            tsmiOperating.Enabled = False
        End If
        ' Item 0 means operating and item 1 non-operating; LoadInfo and
        ' tsmiOperating_SelectedIndexChanged both rely on this order.
        tsmiOperating.Items.Add(LocRM.GetString("Operating"))
        tsmiOperating.Items.Add(LocRM.GetString("Non_operating"))

        ' LoadInfo sets tsmiOperating.SelectedIndex, so the two items must already exist; setting
        ' index 0 on an empty list would throw.
        LoadInfo()

        ' Builds the OID filter. For iOID = {4, 7}, the loop gives "In (4,7," and the next line
        ' cuts the last comma and closes it as "In (4,7)".
        Dim sel As String = "In ("
        For Each i As Integer In iOID
            sel = sel & i & ","
        Next
        sel = Microsoft.VisualBasic.Left(sel, Len(sel) - 1) & ")"
        Dim sSQL As String = "SELECT Doc_link, Doc_name, OID, Short_name FROM Documents WHERE OID " & sel & ";"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        ' The grid is rebuilt in both branches so its six columns exist even with no documents;
        ' dgvImages_DragDrop and AddDocsToDGV write cells by index 0 to 5.
        If dt.Rows.Count > 0 Then
            Call SestavImgTab()
            ' In FTP mode Doc_link is a full FTP URI. Each file needs two requests: one for its
            ' size and one for its timestamp.
            If sFTPType.ToLower = "ftp" Then
                Dim lFilePaths As New List(Of String)
                For i = 0 To dt.Rows.Count - 1
                    lFilePaths.Add(dt.Rows(i)("Doc_link"))
                Next
                ' An upload inserts one Documents row per object, so several rows share a link;
                ' Distinct keeps one grid row per file.
                lFilePaths = lFilePaths.Distinct.ToList
                For Each Adr As String In lFilePaths
                    ' The name is the text after the last "/". For example, a link ending in
                    ' "/Docs/plan.pdf" gives "plan.pdf".
                    Dim iIndex = Adr.LastIndexOf("/") + 1
                    Dim sName = Adr.Substring(iIndex, Adr.Length - iIndex)
                    ' Column 5 holds where a download of this file would be placed in the
                    ' Downloads folder, not where the file is now; the preview and the link column
                    ' read it.
                    Dim sDestination As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sName)
                    Dim iRow As Integer = dgvImages.Rows.Add
                    Dim request As FtpWebRequest = WebRequest.Create(Adr)
                    request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                    request.Method = WebRequestMethods.Ftp.GetFileSize
                    Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                    With dgvImages.Rows(iRow)
                        .Cells(0).Value = sName
                        .Cells(3).Value = System.IO.Path.GetExtension(sDestination)
                        .Cells(4).Value = Adr
                        .Cells(5).Value = sDestination
                        ' The size is shown in units of 1000 bytes, rounded. For example, 15,600
                        ' bytes shows as 16. The download handlers multiply this back by 1000 to
                        ' estimate transfer time.
                        .Cells(2).Value = Math.Round(response.ContentLength / 1000, 0)
                        response.Close()
                        'Get file LastWriteTime
                        request = WebRequest.Create(Adr)
                        request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                        request.Method = WebRequestMethods.Ftp.GetDateTimestamp
                        Dim response2 As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                        ' LastModified comes from the server's timestamp reply for the same URI.
                        .Cells(1).Value = response2.LastModified
                        response2.Close()
                    End With

                Next
            Else
                ' In SFTP mode the server's document folder is listed once, and only files that
                ' have a Documents row for one of the loaded objects are shown.
                Using cli As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                Dim sFTPSubDirName = GetActualFTPFolderName("Dokumenty")
                ' The remote folder is sFTPSubDir followed by the name returned by
                ' GetActualFTPFolderName, both placed between slashes.
                Dim remoteDirectory As String = "/" & sFTPSubDir & "/" & sFTPSubDirName & "/"
                cli.Connect()
                Dim list = cli.ListDirectory(remoteDirectory).ToList()
                For Each sf As SftpFile In list
                    Dim sFileName As String = Path.GetFileName(sf.FullName)
                    Dim foundRows() As DataRow
                    ' A server file matches when a row's Doc_link is one of two path forms that
                    ' end in that file name; no other part of the link is compared.
                    foundRows = dt.Select("Doc_link = '/esymon/Documents/" & sFileName & "' OR Doc_link = '/Documents/" & sFileName & "'")
                    If foundRows.Count > 0 Then
                        Dim iRow As Integer = dgvImages.Rows.Add
                        With dgvImages.Rows(iRow)
                            .Cells(0).Value = sf.Name
                            .Cells(3).Value = Path.GetExtension(sf.FullName)
                            ' Column 4 leaves out sFTPSubDir. DownloadFile, bWorkerSFTP_DoWork and
                            ' CheckIfFtpFileExists add "/" and sFTPSubDir in front of it again.
                            .Cells(4).Value = "/" & sFTPSubDirName & "/" & sf.Name
                            .Cells(5).Value = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sf.Name)
                            .Cells(2).Value = Math.Round(sf.Length / 1000, 0)
                            .Cells(1).Value = sf.LastWriteTime
                        End With
                    End If

                Next
                cli.Disconnect()
                End Using
            End If

        Else
            Call SestavImgTab()
        End If
        ' Only roles other than Reader get the upload button enabled here.
        If UserRole <> "Reader" Then
            btUploadDoc.Enabled = True
        End If
        ' From here on, changes to tsmiOperating count as user edits and are saved.
        bUploading = False
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        ' Both upload workers call ReportProgress, which throws unless WorkerReportsProgress is
        ' True.
        bWorker.WorkerReportsProgress = True
        bWorkerSFTP.WorkerReportsProgress = True

    End Sub

    ''' <summary>
    ''' Keeps the progress bar as wide as the area to the right of the splitter, less 25 pixels. For
    ''' example, a width of 800 with the splitter at 300 gives 475. SplitContainer1_SplitterMoved
    ''' repeats the same calculation.
    ''' </summary>
    Private Sub fDocuLorralin_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim progwidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        ProgressBar1.Width = progwidth
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Dim progwidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        ProgressBar1.Width = progwidth
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Saves the operating flag straight to Objects_pnts: index 0 writes 1 and index 1 writes 0.
    ''' The area and type pair is then recorded for AreasEdited. Nothing is written while loading or
    ''' when several objects are shown.
    ''' </summary>
    Private Sub tsmiOperating_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsmiOperating.SelectedIndexChanged
        If Not bUploading Then
            If iOID.Count = 1 Then
                Dim iValue As Integer = 1
                If tsmiOperating.SelectedIndex = 1 Then iValue = 0
                Dim sSQL As String = "UPDATE Objects_pnts SET Operating = " & iValue & " WHERE OID = " & iOID(0) & ";"
                Dim command As MySqlCommand
                command = New MySqlCommand(sSQL, conn)
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()
                ' The pair is recorded only after the update has run without throwing.
                Dim lList As New List(Of String)
                lList.Add(tbArea.Text)
                lList.Add(tbMonit.Text)
                sAreasEdited.Add(lList)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens fAddDocs modally with the area, type and object short names. If that dialog reports
    ''' changes, dgvImages is rebuilt with the same steps Load uses, so a change to one copy of that
    ''' logic belongs in the other as well.
    ''' </summary>
    Private Sub btUploadDoc_Click(sender As Object, e As EventArgs) Handles btUploadDoc.Click
        Dim lObjects As New List(Of String)
        For Each item As Object In lbObjects.Items
            Dim sItem = item
            lObjects.Add(sItem)
        Next
        Dim fAddDc As fAddDocs = New fAddDocs(tbArea.Text, tbMonit.Text, lObjects)
        fAddDc.ShowDialog()

        ' DocumentsEdited is read after ShowDialog returns, so the grid is reloaded only when the
        ' dialog reports that it changed something.
        If fAddDc.DocumentsEdited Then
            Dim sel As String = "In ("
            For Each i As Integer In iOID
                sel = sel & i & ","
            Next
            sel = Microsoft.VisualBasic.Left(sel, Len(sel) - 1) & ")"
            Dim sSQL As String = "SELECT Doc_link, Doc_name, OID, Short_name FROM Documents WHERE OID " & sel & ";"
            Dim da As New MySqlDataAdapter(sSQL, conn)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                Call SestavImgTab()
                If sFTPType.ToLower = "ftp" Then
                    Dim lFilePaths As New List(Of String)
                    For i = 0 To dt.Rows.Count - 1
                        lFilePaths.Add(dt.Rows(i)("Doc_link"))
                    Next
                    lFilePaths = lFilePaths.Distinct.ToList
                    For Each Adr As String In lFilePaths
                        Dim iIndex = Adr.LastIndexOf("/") + 1
                        Dim sName = Adr.Substring(iIndex, Adr.Length - iIndex)
                        Dim sDestination As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sName)
                        Dim iRow As Integer = dgvImages.Rows.Add
                        Dim request As FtpWebRequest = WebRequest.Create(Adr)
                        request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                        request.Method = WebRequestMethods.Ftp.GetFileSize
                        Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                        With dgvImages.Rows(iRow)
                            .Cells(0).Value = sName
                            .Cells(3).Value = Path.GetExtension(sDestination)
                            .Cells(4).Value = Adr
                            .Cells(5).Value = sDestination
                            .Cells(2).Value = Math.Round(response.ContentLength / 1000, 0)
                            response.Close()
                            request = WebRequest.Create(Adr)
                            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                            request.Method = WebRequestMethods.Ftp.GetDateTimestamp
                            Dim response2 As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                            .Cells(1).Value = response2.LastModified
                            response2.Close()
                        End With

                    Next
                Else
                    Using cli As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    Dim sFTPSubDirName = GetActualFTPFolderName("Dokumenty")
                    Dim remoteDirectory As String = "/" & sFTPSubDir & "/" & sFTPSubDirName & "/"
                    cli.Connect()
                    ' Unlike Load, the listing is cast to SftpFile explicitly before looping; the
                    ' match and the cell layout are the same.
                    Dim list As List(Of SftpFile) = cli.ListDirectory(remoteDirectory).Cast(Of SftpFile).ToList()
                    For Each sf As SftpFile In list
                        Dim foundRows() As DataRow
                        foundRows = dt.Select("Doc_link = '/esymon/Documents/" & Path.GetFileName(sf.FullName) & "' OR Doc_link = '/Documents/" & Path.GetFileName(sf.FullName) & "'")
                        If foundRows.Count > 0 Then
                            Dim iRow As Integer = dgvImages.Rows.Add
                            With dgvImages.Rows(iRow)
                                .Cells(0).Value = sf.Name
                                .Cells(3).Value = Path.GetExtension(sf.FullName)
                                .Cells(4).Value = "/" & sFTPSubDirName & "/" & sf.Name
                                .Cells(5).Value = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sf.Name)
                                .Cells(2).Value = Math.Round(sf.Length / 1000, 0)
                                .Cells(1).Value = sf.LastWriteTime
                            End With
                        End If
                    Next
                    cli.Disconnect()
                    End Using
                End If
            Else
                Call SestavImgTab()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Previews the current row by loading the file at column 5, the Downloads path, into pbBHinfo.
    ''' Any failure, such as a file not yet downloaded or one that is not an image, is swallowed,
    ''' and the previous picture stays.
    ''' </summary>
    Private Sub dgvImages_SelectionChanged(sender As Object, e As EventArgs) Handles dgvImages.SelectionChanged
        Try
            If dgvImages.CurrentRow IsNot Nothing Then
                Dim index As Integer = dgvImages.CurrentRow.Index
                pbBHinfo.Image = myGetImage(dgvImages.Rows(index).Cells(5).Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a cell in the link column opens the local copy with the shell's default program,
    ''' but only when that file already exists.
    ''' </summary>
    Private Sub dgvImages_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvImages.CellContentClick
        If e.ColumnIndex = 5 And e.RowIndex >= 0 Then
            Try
                If System.IO.File.Exists(dgvImages.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString) Then
                    Process.Start(dgvImages.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString())
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Coordinates are read again each time the tab is entered, so they reflect the database at
    ''' that moment.
    ''' </summary>
    Private Sub tpCoords_Enter(sender As Object, e As EventArgs) Handles tpCoords.Enter
        Call ReadCoordinates()
    End Sub

    ''' <summary>
    ''' Each time rows are added, cmsDelFile is assigned to every row and row header, not only the
    ''' new ones, so delete and download are available from any row.
    ''' </summary>
    Private Sub dgvImages_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvImages.RowsAdded
        For Each r As DataGridViewRow In dgvImages.Rows
            r.HeaderCell.ContextMenuStrip = cmsDelFile
            r.ContextMenuStrip = cmsDelFile
        Next
    End Sub
    Private Sub dgvImages_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvImages.RowsRemoved
        For Each r As DataGridViewRow In dgvImages.Rows
            r.HeaderCell.ContextMenuStrip = cmsDelFile
        Next
    End Sub
    ''' <summary>
    ''' Only file drops are accepted, and they are shown as copies.
    ''' </summary>
    Private Sub dgvImages_DragEnter(sender As Object, e As DragEventArgs) Handles dgvImages.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Uploads the dropped files. It asks for confirmation when several objects are shown and
    ''' checks the connection. It asks before overwriting each file that already exists; answering
    ''' No cancels the whole drop. It then uploads through bWorker (FTP) or bWorkerSFTP and inserts
    ''' one Documents row per file and object. For SFTP the grid rows are added here; for FTP,
    ''' bWorker_RunWorkerCompleted adds them.
    ''' </summary>
    Private Sub dgvImages_DragDrop(sender As Object, e As DragEventArgs) Handles dgvImages.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            If iOID.Count > 1 Then
                Dim ans As MsgBoxResult = MsgBox(LocRM.GetString("sMsg40_fBHinfo"), vbYesNo, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                If ans = MsgBoxResult.No Then Exit Sub
            End If
            ' CheckAndUpdateMySQLConnection must succeed before any server or database work
            ' starts.
            If Not CheckAndUpdateMySQLConnection(conn) Then
                Exit Sub
            Else
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg10_fDocuments")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.WaitCursor
            End If
            ' For FTP this folder name is appended directly to sFTPLinq, so sFTPLinq has to end in
            ' a form that accepts it, such as a URI with a trailing slash.
            Dim sDir As String = GetActualFTPFolderName("Dokumenty")
            sFileNamesUploaded.Clear()
            Dim sFilenames As String() = e.Data.GetData(DataFormats.FileDrop)
            Dim sSel As String = "In ("
            For Each sFile As String In sFilenames
                sSel = sSel & "'" & Path.GetFileNameWithoutExtension(sFile) & "', "
                Dim sSource As String
                ' The FTP form is a full URI, and the SFTP form is "/folder/name" without
                ' sFTPSubDir. These are the forms CheckIfFtpFileExists, DeleteFile and the grid's
                ' column 4 use.
                If sFTPType.ToLower = "ftp" Then
                    sSource = sFTPLinq & sDir & "/" & Path.GetFileName(sFile)
                Else
                    sSource = "/" & sDir & "/" & Path.GetFileName(sFile)
                End If
                ' An answer of No returns at once, so files confirmed earlier in the same drop are
                ' not uploaded either.
                If CheckIfFtpFileExists(sSource) Then
                    Dim ans As MsgBoxResult = MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(sFile) & " " & LocRM.GetString("sMsg37_fConvergence"), vbYesNo, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                    If ans = MsgBoxResult.Yes Then
                        sFileNamesUploaded.Add(sFile)
                    Else
                        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
                        StatusStrip1.Refresh()
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If

                Else
                    sFileNamesUploaded.Add(sFile)
                End If

            Next
            sSel = Microsoft.VisualBasic.Left(sSel, Len(sSel) - 2) & ")"

            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 0
            StatusStrip1.Refresh()
            ' Builds the columns if Load found nothing and they were never created.
            If dgvImages.Columns.Count = 0 Then Call SestavImgTab()
            ' RunWorkerAsync returns at once, so for FTP the database inserts below run while the
            ' upload may still be in progress.
            If sFTPType.ToLower = "ftp" Then
                bWorker.RunWorkerAsync()
            Else
                ' Totals the local sizes to pace the progress bar; a missing file returns -999 and
                ' is skipped.
                Dim dFileSize As Long = 0

                For Each file As String In sFileNamesUploaded
                    Dim FileS As Long = ReturnLocalFileSize(file)
                    If FileS < 0 Then
                        Continue For
                    End If
                    dFileSize = dFileSize + FileS
                Next
                ' The total in MiB, rounded, sets the sleep between progress ticks. For example,
                ' 5,242,880 bytes gives 5; with a factor of 20 that is 100 ms per tick. Anything
                ' under half a MiB rounds to 0, and the loop then does not pause.
                Dim iSleep As Long = dFileSize / 1024 ^ 2
                Dim oFilePaths As New BGWorkerObject
                oFilePaths.sDownUp = "upload"
                bWorkerSFTP.WorkerReportsProgress = True
                bWorkerSFTP.RunWorkerAsync(oFilePaths)
                ' The UI thread waits here until the worker ends. DoEvents keeps the form painting
                ' and lets other handlers run. The bar only estimates elapsed time; Increment
                ' stops at Maximum.
                Do While bWorkerSFTP.IsBusy
                    ProgressBar1.Increment(1)
                    System.Threading.Thread.Sleep(iSleep * dSleepFatorSFTP)
                    Application.DoEvents()
                Loop
                ProgressBar1.Value = 0
                ' A failed SFTP upload returns before the inserts, so no Documents rows are
                ' written for it.
                If sSFTPstatus = "error" Then
                    ToolStripStatusLabel1.Text = LocRM.GetString("sMsg11_fDocuments")
                    StatusStrip1.Refresh()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Else
                    ToolStripStatusLabel1.Text = LocRM.GetString("sMsg12_fDocuments")
                End If
                StatusStrip1.Refresh()
            End If
            ' Inserts one row per file for each object. For example, two files dropped on three
            ' objects give six rows. Doc_name is the name without extension, which
            ' tsmiDelete_Click later searches on.
            Dim sSQL As String = ""
            For Each sFile As String In sFileNamesUploaded
                Dim sName As String = Path.GetFileName(sFile)
                Dim sNameShort As String = Path.GetFileNameWithoutExtension(sFile)
                ' This starting value is replaced by the branch below in both modes.
                Dim sPath As String = sFTPLinq & sDir & "/" & sName
                If sFTPType.ToLower = "ftp" Then
                    sPath = sFTPLinq & sDir & "/" & sName
                Else
                    sPath = "/" & sDir & "/" & sName
                End If

                Try
                    ' Short_name, Area and Type are copied into each Documents row from the
                    ' object's current Objects_pnts row.
                    sSQL = "SELECT OID, Short_name, Area, Type FROM Objects_pnts WHERE OID In(" & String.Join(", ", iOID) & ");"
                    Dim da As New MySqlDataAdapter(sSQL, conn)
                    Dim dt As New DataTable
                    dt.Clear()
                    da.Fill(dt)
                    ' Fill above opens and closes the connection itself. It is opened by hand only
                    ' for the insert loop.
                    conn.Open()
                    For k = 0 To dt.Rows.Count - 1
                        sSQL = "INSERT INTO Documents (DID, Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate)" &
                            " VALUES (null, @Doc_link, @Doc_name, @OID, @Short_name, @Area, @Type, @EditedDate);"
                        Dim command As MySqlCommand
                        command = New MySqlCommand(sSQL, conn)
                        command.Parameters.AddWithValue("@Doc_link", sPath)
                        command.Parameters.AddWithValue("@Doc_name", sNameShort)
                        command.Parameters.AddWithValue("@OID", dt.Rows(k)("OID"))
                        command.Parameters.AddWithValue("@Short_name", dt.Rows(k)("Short_name").ToString())
                        command.Parameters.AddWithValue("@Area", dt.Rows(k)("Area").ToString())
                        command.Parameters.AddWithValue("@Type", dt.Rows(k)("Type").ToString())
                        ' EditedDate is stored as local time in text form.
                        command.Parameters.AddWithValue("@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                        command.ExecuteNonQuery()
                    Next
                    conn.Close()
                Catch ex As Exception
                    ' An error is reported for this file only, and the loop goes on with the next
                    ' file.
                    Dim ver As New VersionHelper
                    Dim M As String = "Class: fDocuLorralin; Sub: dgvImages_DragDrop, SQL: " & sSQL & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                    Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                        fMsg.ShowDialog()
                    End Using
                    If conn.State = ConnectionState.Open Then conn.Close()
                End Try
            Next
            ' By this point the SFTP upload has finished, so the local files can be listed in the
            ' grid now.
            If sFTPType.ToLower = "sftp" Then Call AddDocsToDGV()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected documents after confirmation. It finds their Documents rows and refuses
    ''' if any of those rows belongs to an object not shown in this form. It then deletes the server
    ''' files and the rows, logs the deletion to Deleted_data and removes the grid rows.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oSender.Owner, ContextMenuStrip)
        Dim oSorce As DataGridView = CType(oCMS.SourceControl, DataGridView)
        ' oSorce is the grid the context menu was opened on, found through the menu's
        ' SourceControl.
        If oSorce.SelectedRows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg42_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
        Else
            Dim sMsg As String = LocRM.GetString("sMsg39_fBHinfo") & ":" & vbNewLine
            For Each row As DataGridViewRow In oSorce.SelectedRows
                If Not row.IsNewRow Then
                    sMsg = sMsg + (row.Cells(0).Value & vbNewLine)
                End If
            Next
            sMsg = sMsg & "?"
            Dim ans As MsgBoxResult = MsgBox(sMsg, vbYesNo, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            If ans = MsgBoxResult.Yes Then
                If Not CheckAndUpdateMySQLConnection(conn) Then
                    Exit Sub
                Else
                    ToolStripStatusLabel1.Text = LocRM.GetString("sMsg14_fDocuments")
                    StatusStrip1.Refresh()
                    Cursor.Current = Cursors.WaitCursor
                End If
                Dim sSel As String = "In ("
                Dim sSelF As String = ""
                Dim lDocNames As New List(Of String)
                Dim lFileNames As New List(Of String)
                For Each row As DataGridViewRow In oSorce.SelectedRows
                    If Not row.IsNewRow Then
                        ' Placeholders are numbered by position, @Doc_name0, @Doc_name1 and so on,
                        ' so they line up with the values added to lDocNames and bound further
                        ' down.
                        sSel = sSel & "@Doc_name" & lDocNames.Count & ", "
                        ' Rows are selected on Doc_name, the file name without extension, as stored
                        ' on upload, and then narrowed to the selected file names.
                        lDocNames.Add(Path.GetFileNameWithoutExtension(row.Cells(0).Value))
                        ' The full file names are kept so rows found by Doc_name can be narrowed
                        ' to the exact selected files.
                        lFileNames.Add(row.Cells(0).Value.ToString())
                        sSelF = sSelF + (row.Cells(0).Value & ", ")
                    End If
                Next
                ' Cuts the trailing ", " left by the loop; sSelF is trimmed the same way for the
                ' log entry.
                sSel = Microsoft.VisualBasic.Left(sSel, Len(sSel) - 2) & ")"
                sSelF = Microsoft.VisualBasic.Left(sSelF, Len(sSelF) - 2)
                Dim sSQL As String = "SELECT DID, Doc_link, Doc_name, OID, Short_name FROM Documents WHERE Doc_name " & sSel & ";"

                Dim da As New MySqlDataAdapter(sSQL, conn)
                For p As Integer = 0 To lDocNames.Count - 1
                    da.SelectCommand.Parameters.AddWithValue("@Doc_name" & p, lDocNames(p))
                Next
                Dim dt As New DataTable
                dt.Clear()
                da.Fill(dt)
                ' Rows are walked from the end so RemoveAt does not shift rows not yet checked.
                ' For example, if "plan.pdf" and "plan.docx" share Doc_name "plan" and only
                ' plan.pdf is selected, the docx rows are dropped here.
                For r As Integer = dt.Rows.Count - 1 To 0 Step -1
                    If Not lFileNames.Contains(Path.GetFileName(dt.Rows(r)("Doc_link").ToString())) Then dt.Rows.RemoveAt(r)
                Next
                If dt.Rows.Count > 0 Then
                    Dim lOIDsd = New List(Of Integer)
                    For i = 0 To dt.Rows.Count - 1
                        lOIDsd.Add(dt.Rows(i)("OID"))
                    Next
                    lOIDsd = lOIDsd.Distinct.ToList
                    ' Except returns OIDs in the matched rows that are not in iOID. Any such OID
                    ' means the file is linked to another object, and the whole deletion stops
                    ' before anything is removed.
                    Dim lOIDsd2 = lOIDsd.Except(iOID).ToList
                    If lOIDsd2.Count > 0 Then
                        MsgBox(LocRM.GetString("sMsg41_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
                        StatusStrip1.Refresh()
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If

                    sSel = "In ("
                    For j = 0 To dt.Rows.Count - 1
                        ' Several rows can share one link. After the first row's file is deleted,
                        ' the existence check fails for the others, so each file is deleted once.
                        ' DeleteFile shows its own error dialog; the rows below are removed either
                        ' way.
                        If CheckIfFtpFileExists(dt.Rows(j)("Doc_link")) Then
                            Call DeleteFile(dt.Rows(j)("Doc_link"))
                        End If
                        ' The rows are deleted by their DID key, so every matched row is removed,
                        ' one per object.
                        sSel = sSel + (dt.Rows(j)("DID") & ", ")
                    Next

                    sSel = Microsoft.VisualBasic.Left(sSel, Len(sSel) - 2) & ")"
                    sSQL = "DELETE FROM Documents WHERE DID " & sSel & ";"
                    Dim command As MySqlCommand
                    command = New MySqlCommand(sSQL, conn)
                    Try
                        conn.Open()
                        command.ExecuteNonQuery()
                        conn.Close()
                    Catch ex As Exception
                        Dim ver As New VersionHelper
                        Dim M As String = "Class: fDocuLorralin; Sub: tsmiDelete_Click, SQL: " & sSQL & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                        Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                            fMsg.ShowDialog()
                        End Using
                        If conn.State = ConnectionState.Open Then conn.Close()
                    End Try

                    ' Writes one log row listing the affected OIDs and the file names, even when
                    ' the DELETE above raised an error.
                    sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) " &
                    "VALUES ( @myUser, @Area, 'Documents', @myColumn, @Record, @myDate );"
                    Try
                        command = New MySqlCommand(sSQL, conn)
                        command.Parameters.AddWithValue("@myUser", UserName)
                        command.Parameters.AddWithValue("@Area", AreaName)
                        command.Parameters.AddWithValue("@myColumn", "OID: " & String.Join(", ", lOIDsd))
                        command.Parameters.AddWithValue("@Record", "Files: " & sSelF)
                        command.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                        conn.Open()
                        command.ExecuteNonQuery()
                        conn.Close()
                    Catch ex As Exception
                        Dim ver As New VersionHelper
                        Dim M As String = "Class: fDocuLorralin; Sub: tsmiDelete_Click, SQL: " & sSQL & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                        Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                            fMsg.ShowDialog()
                        End Using
                        If conn.State = ConnectionState.Open Then conn.Close()
                    End Try

                    For Each row As DataGridViewRow In oSorce.SelectedRows
                        If Not row.IsNewRow Then
                            oSorce.Rows.RemoveAt(row.Index)
                        End If
                    Next

                End If
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg15_fDocuments")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Downloads the selected rows when a row header is double-clicked; ColumnIndex -1 marks the
    ''' header. A double-click anywhere else only shows a message.
    ''' </summary>
    Private Sub dgvImages_RowHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvImages.RowHeaderMouseDoubleClick
        Dim oDGV As DataGridView = CType(sender, DataGridView)
        If Not (e.RowIndex >= 0 AndAlso e.ColumnIndex = -1) Then
            MsgBox(LocRM.GetString("sMsg1_fDocuLorralin"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Exit Sub
        End If
        Dim dFileSize As Long = 0
        Dim lFilePaths As New List(Of String)
        For Each row As DataGridViewRow In oDGV.SelectedRows
            If Not row.IsNewRow Then
                lFilePaths.Add(row.Cells(4).Value)
                ' The size estimate multiplies column 2 by 1000 again. For example, a cell showing
                ' 16 counts as 16,000 bytes.
                dFileSize = dFileSize + (row.Cells(2).Value * 1000)
            End If
        Next
        lFilePaths = lFilePaths.Distinct.ToList

        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg35_fBHinfo")
        ProgressBar1.Value = 0
        Dim bDownload As Object = True
        Dim oFilePaths As New BGWorkerObject

        oFilePaths.ResourceURIs = lFilePaths
        oFilePaths.DirPath = KnownFolders.GetPath(KnownFolder.Downloads)
        oFilePaths.UserName = sFTPUserName
        oFilePaths.Password = sFTPPassword
        oFilePaths.sDownUp = "download"
        ' An FTP download runs on BWorkerD and this handler returns at once. An SFTP download
        ' blocks in the wait loop below.
        If sFTPType.ToLower = "ftp" Then
            BWorkerD.RunWorkerAsync(oFilePaths)
        Else
            Dim iSleep As Long = dFileSize / 1024 ^ 2
            bWorkerSFTP.RunWorkerAsync(oFilePaths)
            Do While bWorkerSFTP.IsBusy
                ProgressBar1.Increment(1)
                ' The sleep per tick is a third of the upload's for the same size, so the bar
                ' moves three times as fast.
                System.Threading.Thread.Sleep(iSleep * dSleepFatorSFTP / 3)
                Application.DoEvents()
            Loop
            ProgressBar1.Value = 0
            If sSFTPstatus = "error" Then
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg9_fDocuments")
            Else
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg2_fExportGeolDok")
            End If
            StatusStrip1.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Same download as the row-header double-click, started from the context menu on the grid it
    ''' was opened from.
    ''' </summary>
    Private Sub tsmiDownload_Click(sender As Object, e As EventArgs) Handles tsmiDownload.Click
        Dim oSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oSender.Owner, ContextMenuStrip)
        Dim oDGV As DataGridView = CType(oCMS.SourceControl, DataGridView)
        If oDGV.SelectedRows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg1_fDocuLorralin"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Exit Sub
        End If
        Dim iFileSize As Long = 0
        Dim lFilePaths As New List(Of String)
        For Each row As DataGridViewRow In oDGV.SelectedRows
            If Not row.IsNewRow Then
                lFilePaths.Add(row.Cells(4).Value)
                iFileSize = iFileSize + (row.Cells(2).Value * 1000)
            End If
        Next
        ' Selecting duplicate paths downloads each one only once.
        lFilePaths = lFilePaths.Distinct.ToList
        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg35_fBHinfo")

        ProgressBar1.Value = 0
        Dim bDownload As Object = True
        Dim oFilePaths As New BGWorkerObject
        oFilePaths.ResourceURIs = lFilePaths
        oFilePaths.DirPath = KnownFolders.GetPath(KnownFolder.Downloads)
        oFilePaths.UserName = sFTPUserName
        oFilePaths.Password = sFTPPassword
        oFilePaths.sDownUp = "download"
        If sFTPType.ToLower = "ftp" Then
            BWorkerD.RunWorkerAsync(oFilePaths)
        Else
            Dim iSleep As Long = iFileSize / 1024 ^ 2
            bWorkerSFTP.RunWorkerAsync(oFilePaths)
            Do While bWorkerSFTP.IsBusy
                ProgressBar1.Increment(1)
                System.Threading.Thread.Sleep(iSleep * dSleepFatorSFTP / 3)
                Application.DoEvents()
            Loop
            ProgressBar1.Value = 0
            If sSFTPstatus = "error" Then
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg9_fDocuments")
            Else
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg2_fExportGeolDok")
            End If
            StatusStrip1.Refresh()
        End If

    End Sub

#Region "DownloadFTP"
    ''' <summary>
    ''' Declared WithEvents but wired with AddHandler in the constructor, as none of its handlers
    ''' has a Handles clause.
    ''' </summary>
    Friend WithEvents BWorkerD As BackgroundWorker
    ''' <summary>
    ''' For each URI it first reads the file's size from a directory listing, then downloads the
    ''' file in 128 KiB blocks into DirPath under the URI's file name. The percentage of that file
    ''' is reported after each block, and the opts object is passed along as UserState.
    ''' </summary>
    Private Sub BWorkerD_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim bw As BackgroundWorker = TryCast(sender, BackgroundWorker)
        Dim opts As BGWorkerObject = TryCast(e.Argument, BGWorkerObject)
        Dim BufferSize As Integer = 131072
        Dim request As FtpWebRequest
        ' SecurityProtocol is process-wide, so this setting also affects every other web request
        ' the program makes afterwards.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

        For Each uri As String In opts.ResourceURIs
            request = WebRequest.Create(uri)
            request.Credentials = New NetworkCredential(opts.UserName, opts.Password)
            ' The first listing line that contains the name without extension is taken, and its
            ' fifth space-separated field is read as the size. For example, "-rw-r--r-- 1 u g
            ' 15600 ... plan.pdf" gives 15600. If no line matches, FileLength keeps its earlier
            ' value.
            request.Method = WebRequestMethods.Ftp.ListDirectoryDetails
            request.UsePassive = True
            Using response As System.Net.WebResponse = request.GetResponse
                Using stream_response As IO.Stream = response.GetResponseStream()
                    Using streamreader As StreamReader = New StreamReader(stream_response)
                        While Not streamreader.EndOfStream
                            Dim line As String = streamreader.ReadLine
                            If line.Contains(Path.GetFileNameWithoutExtension(uri)) Then
                                'line is the one where the file information lies
                                opts.FileLength = Convert.ToInt64(line.Split(New String() {" "},
                                System.StringSplitOptions.RemoveEmptyEntries)(4))
                                bw.ReportProgress(0, opts)
                                Exit While
                            End If
                        End While
                    End Using
                End Using
            End Using
            ' A cancel request seen here marks the result as cancelled. The download below then
            ' stops after its first block, and the Finally block removes the partial file.
            If bw.CancellationPending Then
                e.Cancel = True
            End If

            opts.DownloadedBytes = 0
            Try
                request = WebRequest.Create(uri)
                request.Credentials = New NetworkCredential(opts.UserName, opts.Password)
                request.Method = WebRequestMethods.Ftp.DownloadFile
                request.UsePassive = True
                Using fileStreamResponse As FtpWebResponse = request.GetResponse

                    ' A status above 299 is treated as a rejection and thrown, so it reaches
                    ' RunWorkerCompleted as an error.
                    If fileStreamResponse.StatusCode > 299 Then
                        e.Result = 0
                        Throw New Exception("The Ftp Server rejected the request. StatusCode: " & fileStreamResponse.StatusCode.ToString,
                                          New InvalidOperationException(fileStreamResponse.StatusCode.ToString))
                    End If
                    ' File.Create overwrites any earlier copy with the same name in the target
                    ' folder.
                    Using input As IO.Stream = fileStreamResponse.GetResponseStream, output As FileStream = File.Create(Path.Combine(opts.DirPath, System.IO.Path.GetFileName(uri)))
                        Dim bytesRead As Integer
                        Dim buffer As Byte() = New Byte(BufferSize - 1) {}
                        ' The last Read returns 0. That pass writes nothing and reports the final
                        ' percentage, then the loop ends.
                        Do
                            bytesRead = input.Read(buffer, 0, buffer.Length)
                            output.Write(buffer, 0, bytesRead)
                            opts.DownloadedBytes += bytesRead
                            opts.BytesToDownload = opts.FileLength - opts.DownloadedBytes
                            If bw.CancellationPending Then
                                e.Cancel = True
                                Exit Do
                            End If
                            ' The percentage is for the current file only. For example, 65,536 of
                            ' 131,072 bytes reports 50.
                            bw.ReportProgress(CInt((CSng(opts.DownloadedBytes) / CSng(opts.FileLength)) * 100), opts)
                        Loop While bytesRead > 0
                    End Using
                End Using
            Catch
                ' Errors are rethrown unless a cancel was requested; rethrown errors end the
                ' worker and show "Error!" in RunWorkerCompleted.
                If Not (e.Cancel) Then Throw
            Finally
                ' After a cancel, the partly written local file is deleted so no incomplete file
                ' is left behind.
                If e.Cancel AndAlso IO.File.Exists(System.IO.Path.Combine(opts.DirPath, System.IO.Path.GetFileName(uri))) Then IO.File.Delete(System.IO.Path.Combine(opts.DirPath, System.IO.Path.GetFileName(uri)))
            End Try
        Next
    End Sub

    Private Sub BWorkerD_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        ' Keeps the value within 0 to 99 by removing whole hundreds. For example, 57 shows 57 and
        ' 100 shows 0, so a finished file leaves the bar empty.
        Dim i As Integer = Math.Floor(e.ProgressPercentage / 100)
        ProgressBar1.Value = e.ProgressPercentage - (i * 100)
    End Sub

    ''' <summary>
    ''' Shows a fixed English status for error, cancel or success. On success it refreshes the
    ''' preview from the first selected row's Downloads path, ignoring any failure.
    ''' </summary>
    Private Sub BWorkerD_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim result As Boolean = False
        If e.Error IsNot Nothing Then
            result = True
            ToolStripStatusLabel1.Text = "Error!"
        ElseIf e.Cancelled Then
            result = True
            ToolStripStatusLabel1.Text = "Cancelled!"
            ProgressBar1.Value = 0
        Else
            ToolStripStatusLabel1.Text = "Download completed"
            ProgressBar1.Value = 0
            Try
                pbBHinfo.Image = myGetImage(dgvImages.SelectedRows(0).Cells(5).Value)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Carries the settings into a worker and the progress back out. sDownUp, "upload" or
    ''' "download", chooses the SFTP direction. An upload reads sFileNamesUploaded, not
    ''' ResourceURIs.
    ''' </summary>
    Private Class BGWorkerObject
        Public Property UserName As String
        Public Property Password As String
        Public Property ResourceURIs As List(Of String)
        Public Property DirPath As String
        ''' <summary>
        ''' FileLength, DownloadedBytes and BytesToDownload are set only by BWorkerD_DoWork, for the
        ''' file currently being read.
        ''' </summary>
        Public Property FileLength As Long
        Public Property DownloadedBytes As Long
        Public Property BytesToDownload As Long
        Public Property sDownUp As String
    End Class
#End Region

    ''' <summary>
    ''' Fills the area and type boxes from the first object only and lists every object's short
    ''' name. The operating selector is set only when exactly one object is loaded, which matches
    ''' when tsmiOperating_SelectedIndexChanged is allowed to write.
    ''' </summary>
    Private Sub LoadInfo()
        Dim sel As String = "In ("
        For Each i As Integer In iOID
            sel = sel & i & ","
        Next
        sel = Microsoft.VisualBasic.Left(sel, Len(sel) - 1) & ")"
        Dim sSQL As String = "SELECT OID, Short_name, Type, Area, Operating FROM Objects_pnts WHERE OID " & sel & ";"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            tbArea.Text = dt.Rows(0)("Area")
            tbMonit.Text = dt.Rows(0)("Type")
            For i = 0 To dt.Rows.Count - 1
                lbObjects.Items.Add(dt.Rows(i)("Short_name"))
            Next
            If dt.Rows.Count = 1 Then
                ' Both comparisons are made so the value maps correctly whether the driver returns
                ' Operating as a Boolean or as a number.
                If dt.Rows(0)("Operating") = True OrElse dt.Rows(0)("Operating") = 1 Then
                    tsmiOperating.SelectedIndex = 0
                Else
                    tsmiOperating.SelectedIndex = 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Downloads one file to filepath and returns "ok" or "error". If an existing file there cannot
    ''' be deleted, it tries numbered names in turn. For example, a locked plan.pdf leads to plan
    ''' (1).pdf, then plan (2).pdf if that is also locked.
    ''' </summary>
    Private Function DownloadFile(fileuri As String, filepath As String) As String
        Dim FileCount As Integer = 1
        Dim DestinationFilePath As String = filepath
        ' The loop ends as soon as the current name no longer exists, either because it was
        ' deleted or because a new numbered name is free.
        While File.Exists(DestinationFilePath)
            Try
                System.IO.File.Delete(DestinationFilePath)
            Catch ex As Exception
                Dim sDirPath As String = Path.GetDirectoryName(filepath)
                Dim fName As String = System.IO.Path.GetFileNameWithoutExtension(filepath)
                Dim fExt As String = System.IO.Path.GetExtension(filepath)
                DestinationFilePath = Path.Combine(sDirPath, fName & " (" & FileCount & ")" & fExt)
                FileCount = FileCount + 1
            End Try

        End While
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileuri)
            Try
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.Method = WebRequestMethods.Ftp.DownloadFile
                request.UsePassive = True
                Using stream_response As IO.Stream = request.GetResponse.GetResponseStream,
                    fileStream As IO.Stream = File.Create(DestinationFilePath)
                    stream_response.CopyTo(fileStream)
                End Using
                request.Abort()
                Return "ok"
            Catch ex As Exception
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(DestinationFilePath) & " " & LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                Else
                    Dim ver As New VersionHelper
                    Dim M As String = "Class: fDocuLorralin; Sub: DownloadFile, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                    Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                        fMsg.ShowDialog()
                    End Using
                End If
                request.Abort()
                Return "error"
            End Try
        Else
            Try
                Using client As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    client.Connect()
                    Using fileStream As IO.Stream = File.Create(DestinationFilePath)
                        ' fileuri is expected in column 4's "/folder/name" form, which is placed
                        ' after "/" and sFTPSubDir.
                        client.DownloadFile("/" & sFTPSubDir & fileuri, fileStream)
                    End Using
                    client.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(DestinationFilePath) & " " & LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                Else
                    Dim ver As New VersionHelper
                    Dim M As String = "Class: fDocuLorralin; Sub: DownloadFile, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                    Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                        fMsg.ShowDialog()
                    End Using
                End If
                Return "error"
            End Try

        End If

    End Function

    ''' <summary>
    ''' Reads the low 16 bits of the exception's HRESULT. The Win32 codes 32 (sharing violation) and
    ''' 33 (lock violation) mean another process holds the file.
    ''' </summary>
    Private Shared Function IsFileLocked(exception As Exception) As Boolean
        Dim errorCode As Integer = Runtime.InteropServices.Marshal.GetHRForException(exception) And &HFFFF
        Return errorCode = 32 OrElse errorCode = 33
    End Function

    ''' <summary>
    ''' Increments the bar by i from any thread. Off the UI thread it queues the call with
    ''' BeginInvoke and returns True without waiting. ThreadName is passed along but not used in the
    ''' increment.
    ''' </summary>
    Private Function PBUpdate(i As Single, ThreadName As String) As Boolean
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Single, String)(AddressOf PBUpdate), i, ThreadName)
            Return True
        Else
            Try
                ProgressBar1.Increment(i)
            Catch ex As Exception

            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rebuilds dgvImages with six columns in a fixed order: name, date, size, type, server path
    ''' and local path as a link. Code across the form reads and writes cells by these indexes 0 to
    ''' 5.
    ''' </summary>
    Private Sub SestavImgTab()
        ' The grid is unbound and emptied first, so repeated calls from Load, the upload button
        ' and the drop handler start from an empty grid.
        dgvImages.DataSource = Nothing
        dgvImages.Rows.Clear()
        dgvImages.Columns.Clear()
        ' Set EditMode property
        dgvImages.EditMode = DataGridViewEditMode.EditOnEnter

        ' Create first Column of type TextBox and with default name Column1
        Dim TextColumn1 As New DataGridViewTextBoxColumn
        TextColumn1.Name = "File"
        TextColumn1.HeaderText = LocRM.GetString("sLbl53_fGTMGeolDok")
        dgvImages.Columns.Add(TextColumn1)

        Dim TextColumn2 As New DataGridViewTextBoxColumn
        TextColumn2.Name = "DateTime"
        TextColumn2.HeaderText = LocRM.GetString("myDate")
        dgvImages.Columns.Add(TextColumn2)

        Dim TextColumn3 As New DataGridViewTextBoxColumn
        TextColumn3.Name = "FileSize"
        TextColumn3.HeaderText = LocRM.GetString("mySize")
        dgvImages.Columns.Add(TextColumn3)

        Dim TextColumn4 As New DataGridViewTextBoxColumn
        TextColumn4.Name = "FileType"
        TextColumn4.HeaderText = LocRM.GetString("myType")
        dgvImages.Columns.Add(TextColumn4)

        Dim TextColumn41 As New DataGridViewTextBoxColumn
        TextColumn41.Name = "FTPPath"
        TextColumn41.HeaderText = "FTP " & LocRM.GetString("sLbl54_fGTMGeolDok")
        dgvImages.Columns.Add(TextColumn41)

        Dim LinkColumn5 As New DataGridViewLinkColumn
        LinkColumn5.Name = "FilePath"
        LinkColumn5.HeaderText = LocRM.GetString("sLbl54_fGTMGeolDok")
        dgvImages.Columns.Add(LinkColumn5)

        dgvImages.DefaultCellStyle.WrapMode = DataGridViewTriState.False
        ' Set headers width
        dgvImages.RowHeadersWidth = 30

        ' Format all columns and do not give the possibility to resize columns
        For i As Integer = 0 To 3
            dgvImages.Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            dgvImages.Columns(i).Width = 120
            dgvImages.Columns(i).ReadOnly = True
        Next
        ' Columns 0 to 3 get width 120 in the loop above, and then size and type are narrowed to
        ' 60 and 40.
        dgvImages.Columns(2).Width = 60
        dgvImages.Columns(3).Width = 40
        ' The path columns cannot be sorted.
        For i As Integer = 4 To dgvImages.Columns.Count - 1
            dgvImages.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            dgvImages.Columns(i).Width = 60
            dgvImages.Columns(i).ReadOnly = True
        Next
        ' File drops are accepted only after the columns exist.
        dgvImages.AllowDrop = True
    End Sub
    ''' <summary>
    ''' Copies the picture into a new Bitmap and disposes the loaded image. Image.FromFile keeps the
    ''' file locked until it is disposed, so this lets the same file be overwritten or deleted while
    ''' it is shown.
    ''' </summary>
    Private Function myGetImage(path As String) As System.Drawing.Image
        Using bmpTemp As Image = Image.FromFile(path)
            Return New Bitmap(bmpTemp)
        End Using

    End Function

    ''' <summary>
    ''' Shows each loaded object's coordinates and depth, plus its most recent RL value and date
    ''' from ObjectsRL. Matching is by OID, and the two extra columns are added only when ObjectsRL
    ''' has any rows.
    ''' </summary>
    Private Sub ReadCoordinates()
        Dim sel As String = "In ("
        For Each i As Integer In iOID
            sel = sel & i & ","
        Next
        sel = Microsoft.VisualBasic.Left(sel, Len(sel) - 1) & ")"
        Dim sSQL As String = "SELECT OID, Short_name, Type, Lon_dec, Lat_dec, Depth FROM Objects_pnts WHERE OID " & sel & ";"
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter(sSQL, conn)
        dt.Clear()
        da.Fill(dt)

        ' The subquery keeps, for each OID, the rows dated at its latest date. If several rows
        ' share that date, the first one found by Select is used.
        sSQL = "SELECT t1.* FROM ObjectsRL t1 WHERE t1.myDate = (SELECT Max(t2.myDate) FROM ObjectsRL t2 WHERE t2.OID = t1.OID LIMIT 1);"
        Dim dt1 As New DataTable
        da = New MySqlDataAdapter(sSQL, conn)
        dt1.Clear()
        da.Fill(dt1)
        If dt1.Rows.Count > 0 Then
            Dim column As DataColumn
            column = New DataColumn()
            column.ColumnName = "myDate"
            column.DataType = Type.GetType("System.DateTime")
            dt.Columns.Add(column)
            column = New DataColumn
            column.ColumnName = "RL"
            column.DataType = Type.GetType("System.Double")
            dt.Columns.Add(column)
            For i = 0 To dt.Rows.Count - 1
                Dim datarows() As DataRow
                ' Objects with no ObjectsRL row keep empty myDate and RL cells.
                datarows = dt1.Select("OID = " & dt.Rows(i)("OID"))
                If datarows.Count > 0 Then
                    dt.Rows(i)("myDate") = datarows(0)("myDate")
                    dt.Rows(i)("RL") = datarows(0)("RL")
                End If
            Next
        End If
        ' Binding after the extra columns are added makes the grid generate columns for them too.
        ' Headers are then set by column name.
        dgvCoords.DataSource = dt
        For Each column As DataGridViewColumn In dgvCoords.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            If column.Name = "myDate" Then
                column.DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
                column.HeaderText = LocRM.GetString("myDate")
            End If
            If column.Name = "Short_name" Then
                column.HeaderText = LocRM.GetString("myObject")
            End If
            If column.Name = "Type" Then
                column.HeaderText = LocRM.GetString("myType")
            End If
            If column.Name = "Lon_dec" Then
                column.HeaderText = "Longitude (X)"
            End If
            If column.Name = "Lat_dec" Then
                column.HeaderText = "Latitude (Y)"
            End If
            If column.Name = "Depth" Then
                column.HeaderText = LocRM.GetString("Depth")
            End If
            If column.Name = "RL" Then
                column.HeaderText = LocRM.GetString("sLbl6_fAdd_Object")
            End If
        Next

        ' The coordinates grid is for display only.
        dgvCoords.ReadOnly = True

    End Sub
    ''' <summary>
    ''' Returns True and warns when the link is used by more than one Documents row, or appears as a
    ''' Value in the current user's vSampleGeolDok_ view. Otherwise it returns False.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(sDoc_link As String) As Boolean
        Dim sSQL As String = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @Doc_link;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        If dt.Rows.Count > 1 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            Return True
        Else
            sSQL = "SELECT SID, Value FROM vSampleGeolDok_" & UserName & " WHERE Value = @Value;"
            da = New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Value", sDoc_link)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
                Return True
            Else
                Return False
            End If

        End If

    End Function

    ''' <summary>
    ''' Tells whether a document exists on the server. In FTP mode it asks for the file's size:
    ''' success, an error without a reply, or any status other than "file unavailable" all count as
    ''' present, and only that status returns False. In SFTP mode it lists the parent folder under
    ''' sFTPSubDir and compares file names.
    ''' </summary>
    Public Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileUri)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True
            Try
                Dim response As FtpWebResponse = request.GetResponse()
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response As FtpWebResponse = ex.Response
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
                If (FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode) Then
                    response.Close()
                    response.Dispose()
                    request.Abort()
                    Return False
                Else
                    response.Close()
                    response.Dispose()
                    request.Abort()
                End If
            End Try
            Return True
        Else
            Using objSftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                objSftp.Connect()
                ' Path.GetDirectoryName returns Windows separators, so they are turned back to
                ' "/". For example, "/Docs/plan.pdf" gives "/Docs", and then "/" plus sFTPSubDir
                ' plus "/Docs" is listed. A missing folder means the file is absent.
                If Not objSftp.Exists("/" & sFTPSubDir & System.IO.Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim oSFTPFiles As IEnumerable(Of Sftp.ISftpFile) = objSftp.ListDirectory("/" & sFTPSubDir & System.IO.Path.GetDirectoryName(fileUri).Replace("\", "/"))
                Dim Files As List(Of Sftp.SftpFile) = oSFTPFiles.Cast(Of Sftp.SftpFile).ToList()
                Dim sFiles As New List(Of String)
                For Each file As Sftp.SftpFile In Files
                    sFiles.Add(file.Name)
                Next
                objSftp.Disconnect()
                sFiles = sFiles.Distinct.ToList()
                ' The comparison is exact and case-sensitive on the name alone.
                If sFiles.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If

            End Using
        End If


    End Function

    ''' <summary>
    ''' Deletes one server file and returns "ok" or "error", showing an error dialog on failure. FTP
    ''' uses fileuri as a full URI; SFTP puts "/" and sFTPSubDir in front and turns backslashes into
    ''' slashes.
    ''' </summary>
    Private Function DeleteFile(fileuri As String) As String
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileuri)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                Dim response As FtpWebResponse = request.GetResponse
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim ver As New VersionHelper
                Dim M As String = "Class: fDocuments; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                    fMsg.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try
        Else
            Try
                Using client As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    client.Connect()
                    client.DeleteFile("/" & sFTPSubDir & fileuri.Replace("\", "/"))
                    client.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim ver As New VersionHelper
                Dim M As String = "Class: fDocuments; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                    fMsg.ShowDialog()
                End Using
                Return "error"
            End Try
        End If

    End Function

    ''' <summary>
    ''' Adds a grid row for each file just uploaded, taking the date and size from the local file.
    ''' Column 5 is the original local path rather than a Downloads path, so the preview and the
    ''' link open the dropped file itself.
    ''' </summary>
    Private Sub AddDocsToDGV()
        For Each file As String In sFileNamesUploaded
            Dim sServerFilePath As String
            If sFTPType.ToLower = "ftp" Then
                sServerFilePath = sFTPLinq & GetActualFTPFolderName("Dokumenty") & "/" & Path.GetFileName(file)
            Else
                sServerFilePath = "/" & GetActualFTPFolderName("Dokumenty") & "/" & Path.GetFileName(file)
            End If
            Dim iRow As Integer = dgvImages.Rows.Add
            With dgvImages.Rows(iRow)
                .Cells(0).Value = Path.GetFileName(file)
                .Cells(1).Value = IO.File.GetLastWriteTime(file)
                ' A file that no longer exists returns -999, which is rounded here to a size of
                ' -1.
                .Cells(2).Value = Math.Round(ReturnLocalFileSize(file) / 1000, 0)
                .Cells(3).Value = Path.GetExtension(file)
                .Cells(4).Value = sServerFilePath
                .Cells(5).Value = file
            End With
        Next
    End Sub

#Region "UploadFTP"

    ''' <summary>
    ''' Uploads each file in sFileNamesUploaded to the FTP document folder. Each file is read fully
    ''' into memory and written in 1024-byte blocks, and the percentage of the current file is
    ''' reported before each block, so the bar restarts for every file.
    ''' </summary>
    Private Sub bWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bWorker.DoWork
        Dim sDir = GetActualFTPFolderName("Dokumenty")

        For Each sFile As String In sFileNamesUploaded
            Dim sName As String = Path.GetFileName(sFile)
            Dim sNameShort As String = Path.GetFileNameWithoutExtension(sFile)
            Dim sPath = sFTPLinq & sDir & "/" & sName
            Dim request As Net.FtpWebRequest = Net.FtpWebRequest.Create(sPath)
            request.Method = Net.WebRequestMethods.Ftp.UploadFile
            ' -1 means the request never times out.
            request.Timeout = -1
            request.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)
            request.UsePassive = True
            ' The control connection is not kept open between files; each upload uses a new one.
            request.KeepAlive = False
            ' This read is outside the Try block. A missing or unreadable file ends the worker
            ' with an error, and the files after it are not uploaded.
            Dim fileContents As Byte() = IO.File.ReadAllBytes(sFile)
            Try
                Dim sw As IO.Stream = request.GetRequestStream()
                Dim fl As Long = fileContents.Length
                For i As Long = 0 To fl Step 1024
                    ' For example, a 2,500-byte file reports 0, 41 and 82 for offsets 0, 1024 and
                    ' 2048; the last block is 452 bytes. A length that is an exact multiple of
                    ' 1024 gives a final pass that writes 0 bytes.
                    bWorker.ReportProgress((i * ProgressBar1.Maximum) / fileContents.Length)
                    Dim nn As Int32 = fileContents.Length - i
                    If nn > 1024 Then nn = 1024
                    sw.Write(fileContents, i, nn)
                Next
                sw.Close()
                sw.Dispose()
                Dim response As Net.FtpWebResponse = request.GetResponse()
                ' ClosingData is the status the server returns after a completed transfer, so any
                ' other status is reported as not uploaded.
                If response.StatusCode = Net.FtpStatusCode.ClosingData Then
                    Call SetText(LocRM.GetString("sMsg11_fAddDocs") & " " & System.IO.Path.GetFileName(sFile) & " " & LocRM.GetString("sMsg14_fAddDocs") & ".")
                Else
                    Call SetText(LocRM.GetString("sMsg15_fAddDocs") & " " & System.IO.Path.GetFileName(sFile) & ".")
                End If


                response.Close()
                response.Dispose()
            Catch ex As Exception
                Dim ver As New VersionHelper
                Dim M As String = "Class: fDocuLorralin; Sub: bWorker_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                    fMsg.ShowDialog()
                End Using
            End Try
            request.Abort()
        Next
    End Sub
    Private Sub bWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bWorker.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' Errors that escaped DoWork are shown here and leave the grid unchanged. Otherwise the
    ''' uploaded files are added to the grid, which happens after the drop handler's database
    ''' inserts.
    ''' </summary>
    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ProgressBar1.Value = 0
        If e.Error IsNot Nothing Then
            Dim ver As New VersionHelper
            Dim M As String = "Class: fDocuLorralin; Sub: bWorker_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
            Using fMsg As New fErrorMessage(e.Error.Message, e.Error.ToString, M)
                fMsg.ShowDialog()
            End Using
            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg11_fDocuments")
            StatusStrip1.Refresh()
            Exit Sub
        End If
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
        AddDocsToDGV()
    End Sub
    ''' <summary>
    ''' SetText is called from worker threads. Invoke runs it again on the UI thread and waits for
    ''' it to finish.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal responseText As String)
    Private Sub SetText(ByVal responseText As String)
        Dim cb As SetTextCallback
        If StatusStrip1.InvokeRequired Then
            cb = New SetTextCallback(AddressOf SetText)
            Me.Invoke(cb, New Object() {responseText})
        Else
            ToolStripStatusLabel1.Text = responseText
        End If
    End Sub


#End Region

#Region "UploadSFTP"
    ''' <summary>
    ''' Each upload runs on a thread-pool task and shares the one connected client passed in. The
    ''' local file is held open only while it is uploaded.
    ''' </summary>
    Private Function UploadFileAsync(source As String, destination As String, client As SftpClient) As Task
        Return Task.Run(Sub()
                            Using input As Stream = New IO.FileStream(source, FileMode.Open)
                                client.UploadFile(input, destination)
                            End Using
                        End Sub)
    End Function

    ''' <summary>
    ''' FileMode.Create replaces any earlier local copy with the same name.
    ''' </summary>
    Private Function DownloadFileAsync(source As String, destination As String, client As SftpClient) As Task
        Return Task.Run(Sub()
                            Using output As Stream = New IO.FileStream(destination, FileMode.Create)
                                client.DownloadFile(source, output)
                            End Using
                        End Sub)
    End Function

    ''' <summary>
    ''' Opens one SFTP connection, starts every upload or download at once as separate tasks on that
    ''' client, and waits for all of them. Any faulted task or an exception sets sSFTPstatus to
    ''' "error", and the UI-thread wait loop reads it afterwards.
    ''' </summary>
    Private Sub bWorkerSFTP_DoWork(sender As Object, ByVal e As DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        Dim oBGWorkerArg As BGWorkerObject = TryCast(e.Argument, BGWorkerObject)
        Dim cli As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
        ' The status is reset before anything else, so a previous run's error does not carry over.
        sSFTPstatus = "ok"
        Try
            Dim sFTPSubDirName = GetActualFTPFolderName("Dokumenty")
            cli.Connect()
            Dim tasks As New List(Of Task)
            '|--> Upload part

            If oBGWorkerArg.sDownUp = "upload" Then
                ' Uploads go to "/" followed by sFTPSubDir, the document folder and the local file
                ' name.
                For Each file As String In sFileNamesUploaded
                    Dim remoteDirectory As String = "/" & sFTPSubDir & "/" & sFTPSubDirName & "/"
                    Dim sDirPath As String = System.IO.Path.GetDirectoryName(file)
                    Dim sFileName As String = Path.GetFileName(file)
                    tasks.Add(UploadFileAsync(file, remoteDirectory & sFileName, cli))
                Next

            Else
                For Each sName As String In oBGWorkerArg.ResourceURIs
                    Dim sFileName As String = System.IO.Path.GetFileName(sName)
                    Dim sServerFPath As String = "/" & sFTPSubDir & "/" & sFTPSubDirName & "/"
                    Dim sDestination As String = Path.Combine(oBGWorkerArg.DirPath, sFileName)
                    ' sName is a grid column 4 path, so the source is that path placed after "/"
                    ' and sFTPSubDir; files are saved to DirPath under their server names.
                    tasks.Add(DownloadFileAsync("/" & sFTPSubDir & sName, sDestination, cli))
                Next

            End If



            Dim allTask As Task = Task.WhenAll(tasks)
            ' Wait throws when any task fails. That exception is ignored here because the task
            ' status checked next records the failure.
            Try : allTask.Wait() : Catch : End Try
            If allTask.Status = TaskStatus.Faulted Then
                sSFTPstatus = "error"
            End If


            cli.Disconnect()

        Catch ex As Exception
            Dim ver As New VersionHelper
            Dim M As String = "Class: fDocuLorralin; Sub: bWorkerSFTP_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
            Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                fMsg.ShowDialog()
            End Using

            ' Connection or folder-lookup errors are shown and also set the status, so the caller
            ' reports failure and, for uploads, skips the database inserts.
            sSFTPstatus = "error"
            If cli.IsConnected Then cli.Disconnect()

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Returns -999 for a missing file. The drop handler skips negative sizes, while AddDocsToDGV
    ''' shows them as -1.
    ''' </summary>
    Private Function ReturnLocalFileSize(sFile As String) As Long
        If File.Exists(sFile) Then
            Dim fi As New FileInfo(sFile)
            Return fi.Length
        Else
            Return -999
        End If
    End Function

    ''' <summary>
    ''' Starts one task per URI that downloads through DownloadFile into downDirect, using the name
    ''' after the last "/". Each task's continuation adds 1 to the bar through PBUpdate. When all
    ''' have finished, the status and bar are reset and upload is enabled again for non-readers.
    ''' </summary>
    Private Async Sub DownloadAsync(fileURIs As List(Of String), downDirect As String)
        Dim bDownload As Object
        Dim tasks As New List(Of Task)
        For Each fileURI As String In fileURIs
            Try
                Dim tDownload As Task = Task.Factory.StartNew(Sub(aPath As Object)
                                                                  Dim iIndex = fileURI.LastIndexOf("/") + 1
                                                                  Dim sName = fileURI.Substring(iIndex, fileURI.Length - iIndex)
                                                                  Dim sDestination As String = Path.Combine(downDirect, sName)
                                                                  DownloadFile(fileURI, sDestination)
                                                              End Sub, fileURI)
                ' The continuation runs on a pool thread, which is why PBUpdate marshals to the UI
                ' thread.
                Dim tProgress As Task(Of Boolean) = tDownload.ContinueWith(Function(t) PBUpdate(1, System.Threading.Thread.CurrentThread.ManagedThreadId.ToString()))
                tasks.Add(tDownload)
            Catch ex As Exception
                Dim ver As New VersionHelper
                Dim M As String = "Class: fDocuLorralin; Sub: DownloadAsync, Area: " & tbArea.Text & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion
                Using fMsg As New fErrorMessage(ex.Message, ex.ToString, M)
                    fMsg.ShowDialog()
                End Using
            End Try
        Next
        ' Execution resumes on the UI context after Await, so the controls below are set directly.
        Await Task.WhenAll(tasks.ToArray())
        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg36_fBHinfo")
        ProgressBar1.Value = 0
        ProgressBar1.Minimum = 0
        ' With Minimum and Maximum both 0, the bar stays empty until another routine sets a new
        ' range.
        ProgressBar1.Maximum = 0
        If UserRole <> "Reader" Then btUploadDoc.Enabled = True
        bDownload = False
    End Sub

End Class
