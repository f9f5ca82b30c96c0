' Lets the user attach documents to the current object and fetch them to the local Downloads
' folder over plain FTP or SFTP, listing them in dgvImages with columns for name, timestamp, size
' in kB and local path. It also redraws the polar chart in pbGrafPolar when the chart is resized
' or one of its menu settings changes, and saves bmpInklino as an image file. sFTPType chooses the
' transfer path throughout: the value "ftp" (in any letter case) uses FtpWebRequest, bWorker and
' DownloadAsync. Any other value uses SftpClient and bWorkerSFTP, which the UI thread polls while
' advancing myProgressBar. Dropped files are written as rows into the Documents table, with links
' shaped like the ones the download path later reads back.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to fAddDocs as the only entry of its list when the upload dialog opens.
    ''' </summary>
    Dim sBHname As String
    ''' <summary>
    ''' Bitmap written to disk by the Save As menu item as JPEG or PNG.
    ''' </summary>
    Dim bmpInklino As Bitmap

    ''' <summary>
    ''' Opens fAddDocs modally. Only when that dialog reports DocumentsEdited and iOID is set does
    ''' it reload the object's Documents rows, rebuild the grid, download every linked file and
    ''' preview the first one.
    ''' </summary>
    Private Sub btUploadDoc_Click(sender As Object, e As EventArgs) Handles btUploadDoc.Click
        Dim d1 As New List(Of String)
        d1.Add(sBHname)
        Dim oFomrUpload As New fAddDocs(sArea, sMonitor, d1)
        oFomrUpload.ShowDialog()

        If oFomrUpload.DocumentsEdited Then
            If Not IsNothing(iOID) Then
                ' Doc_link from each returned row becomes both the download source and the key
                ' used to match SFTP listing entries below.
                Dim dasQuery As Object = "SELECT Doc_link, Doc_name, OID, Short_name FROM Documents WHERE OID = " & iOID & ";"
                Dim dasDataAdapter As Object = New MySql.Data.MySqlClient.MySqlDataAdapter(dasQuery, conn)
                Dim dtDocumentsDB As New DataTable
                dtDocumentsDB.Clear()
                dasDataAdapter.Fill(dtDocumentsDB)

                If dtDocumentsDB.Rows.Count > 0 Then
                    Dim sFiles As New List(Of String)
                    For iDoc As Integer = 0 To dtDocumentsDB.Rows.Count - 1
                        sFiles.Add(dtDocumentsDB.Rows(iDoc).Item("Doc_link"))
                    Next
                    'remove duplicates
                    sFiles = sFiles.Distinct.ToList

                    ' Runs before any dgvImages row is added in either branch.
                    SestavImgTab()

                    ' Compared in lower case, so "FTP" also takes this branch; every other value
                    ' falls through to SFTP.
                    If sFTPType.ToLower = "ftp" Then


                        'set up FTP request
                        For Each sFtpFile In sFiles
                            'get file name from doc_link
                            Dim iLastSlash As Integer = sFtpFile.LastIndexOf("/") + 1
                            ' The name is everything after the last slash: "dir/sub/a.pdf" gives
                            ' "a.pdf". With no slash, LastIndexOf returns -1, the start becomes 0
                            ' and the whole link is kept.
                            Dim sdownFile As String = sFtpFile.Substring(iLastSlash, sFtpFile.Length - iLastSlash)

                            'merge
                            Dim sdownPath As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sdownFile)

                            ' Each file costs two server round trips, one for its size and one for
                            ' its timestamp. Each uses its own FtpWebRequest because a request
                            ' object serves a single call.
                            Dim iRow As Integer = dgvImages.Rows.Add()
                            Dim request As FtpWebRequest = WebRequest.Create(sFtpFile)
                            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                            request.Method = WebRequestMethods.Ftp.GetFileSize

                            Dim response As FtpWebResponse = request.GetResponse()

                            With dgvImages.Rows(iRow)
                                .Cells(0).Value = sdownFile
                                ' Size is shown in thousands of bytes, rounded with Math.Round's
                                ' default to-even rule: 15,600 bytes shows 16 and 2,500 bytes
                                ' shows 2.
                                .Cells(2).Value = Math.Round(response.ContentLength / 1000, 0)
                                ' The size response is closed before the timestamp request opens
                                ' on the same file.
                                response.Close()
                                .Cells(3).Value = sdownPath
                                Dim requestD As FtpWebRequest = WebRequest.Create(sFtpFile)

                                requestD.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)

                                requestD.Method = WebRequestMethods.Ftp.GetDateTimestamp
                                Dim responseD As FtpWebResponse = requestD.GetResponse()
                                .Cells(1).Value = responseD.LastModified
                                responseD.Close()
                            End With

                        Next

                        ' Receives the deduplicated link list and the Downloads folder; the grid
                        ' already holds the matching target paths in column 3.
                        DownloadAsync(sFiles, KnownFolders.GetPath(KnownFolder.Downloads))

                    Else
                        ' Running total in bytes of the matched SFTP files; it paces the progress
                        ' loop below.
                        Dim iFileSize As Long = 0
                        Dim oSftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                        Dim sFtpSubFolder As String = GetActualFTPFolderName("Dokumenty")
                        ' With sFTPSubDir "data" and a resolved folder "Docs" this gives
                        ' "/data/Docs/", which is the folder listed on the server.
                        Dim sSourceDirectoryPath As String = "/" & sFTPSubDir & "/" & sFtpSubFolder & "/"
                        ' Finally disposes the client even when Connect or ListDirectory throws;
                        ' the exception still leaves the handler.
                        Try
                        oSftp.Connect()
                        Dim sftpFiles As List(Of SftpFile) = oSftp.ListDirectory(sSourceDirectoryPath)
                        For Each sFtpFile In sftpFiles
                            ' The SFTP branch lists the whole folder and keeps only files whose
                            ' stored link or bare name equals a Doc_link. The summed size covers only these
                            ' files.
                            Dim oRows As DataRow() = dtDocumentsDB.Select("Doc_link = '/" & sFtpSubFolder & "/" & sFtpFile.Name & "' OR Doc_link = '" & Path.GetFileName(sFtpFile.FullName) & "'")
                            If oRows.Count > 0 Then
                                Dim iRow As Integer = dgvImages.Rows.Add()
                                With dgvImages.Rows(iRow)
                                    .Cells(0).Value = sFtpFile.Name
                                    .Cells(1).Value = sFtpFile.LastWriteTime
                                    .Cells(2).Value = Math.Round(sFtpFile.Length / 1000, 0)
                                    ' Only files that matched a Documents row add to the total, so
                                    ' other files in the folder do not slow the progress loop.
                                    iFileSize = iFileSize + sFtpFile.Length
                                    .Cells(3).Value = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sFtpFile.Name)
                                End With
                            End If
                        Next

                        oSftp.Disconnect()
                        Finally
                            oSftp.Dispose()
                        End Try

                        ' Carries the link list, target folder, credentials and the direction flag
                        ' "download" to bWorkerSFTP.
                        Dim bgWork As New BGWorkerObject
                        bgWork.ResourceURIs = sFiles
                        bgWork.DirPath = KnownFolders.GetPath(KnownFolder.Downloads)
                        bgWork.UserName = sFTPUserName
                        bgWork.Password = sFTPPassword
                        bgWork.sDownUp = "download"

                        ' The Double quotient is rounded into a Long: 3,000,000 bytes gives 2.86,
                        ' stored as 3. Anything under about half a megabyte gives 0, making each
                        ' sleep below zero milliseconds.
                        Dim lFileMBSize As Long = iFileSize / 1048576

                        bWorkerSFTP.RunWorkerAsync(bgWork)

                        ' The UI thread waits for the worker here. Each pass advances the bar one
                        ' step, sleeps lFileMBSize * dSleepFatorSFTP / 3 ms (3 MB with a factor of
                        ' 30 sleeps 30 ms) and pumps messages so the form keeps repainting.
                        While bWorkerSFTP.IsBusy
                            myProgressBar.Increment(1)
                            System.Threading.Thread.Sleep(lFileMBSize * dSleepFatorSFTP / 3)
                            Application.DoEvents()
                        End While
                        myProgressBar.Value = 0
                        ' sSFTPstatus is read only after the worker stops; the value "error"
                        ' selects the failure text, anything else the success text.
                        If sSFTPstatus = "error" Then myStatusLabel.Text = LocRM.GetString("sMsg9_fDocuments") Else myStatusLabel.Text = LocRM.GetString("sMsg2_fExportGeolDok")
                        StatusStrip1.Refresh()
                    End If
                    Try
                        ' Previews the local copy named in the first grid row. Any failure, such
                        ' as an empty grid or an unreadable file, is caught and ignored, leaving
                        ' the picture unchanged.
                        pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)
                    Catch ex As Exception

                    End Try
                Else
                    ' With no Documents rows for the object the grid is still rebuilt, but nothing
                    ' is downloaded.
                    SestavImgTab()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 1 gets an absolute width equal to the space below the splitter less 6 pixels: Height
    ''' 600 with SplitterDistance 400 gives 194. Any exception is ignored.
    ''' </summary>
    Private Sub SplitContainer3_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer3.SplitterMoved
        Try
            If TableLayoutPanel10.ColumnStyles.Count > 1 Then
                With TableLayoutPanel10.ColumnStyles(1)
                    .SizeType = SizeType.Absolute
                    .Width = SplitContainer3.Height - SplitContainer3.SplitterDistance - 6
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Redraws the polar chart for the selected depth. The same sequence also appears in
    ''' tsmiChangeColor, tsmiDispVal, tsmiIncrease and tsmiDecrease, so a change to the drawing
    ''' steps has to be made in all five.
    ''' </summary>
    Private Sub pbGrafPolar_SizeChanged(sender As Object, e As EventArgs) Handles pbGrafPolar.SizeChanged
        If Not IsNothing(dtInputTable) Then
            If Not IsNothing(cbDepth.SelectedItem) Then
                ' The filter is built from the item's text, so depth 12.5 gives "Depth = 12.5".
                ' CopyToDataTable throws when no row matches, so the selected depth must be
                ' present in dtInputTable.
                Dim rows1 As DataRow() = dtInputTable.Select("Depth = " & cbDepth.SelectedItem)
                Dim piviot1 As New Pivot(rows1.CopyToDataTable())
                ' Pivots to one row per myDate and one column per Parameter value, each cell
                ' holding the average of ValPar; the curve reads the CumA and CumB columns of that
                ' result.
                Dim dtMyDeviat As DataTable = piviot1.PivotData("myDate", "ValPar", AggregateFunction.Average, "Parameter")
                dgvPolar.DataSource = dtMyDeviat
                GenerateNumOfRow_zero(dgvPolar)
                dgvPolar.Columns(0).HeaderText = LocRM.GetString("myDate")

                ' points(0) and points(1) feed the axis drawing as its first two arguments;
                ' points(0) also goes to the curve drawing.
                Dim points As List(Of Double) = GetMaxAndStep(dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"))
                ' The axes are rotated by 360 minus the azimuth typed in tbAzimuth, relying on
                ' VB's implicit string-to-number conversion: "30" gives 330.
                NakresliPodkladOsy(pbGrafPolar, points(0), points(1), 360 - tbAzimuth.Text)
                NakresliKrivku(pbGrafPolar, dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"), points(0))
            Else
                ' With no depth chosen, only the axes are drawn with fixed arguments 5 and 1,
                ' rotated by 360 minus the second entry from GetObjectInfo.
                Dim objInfo As List(Of String) = GetObjectInfo()
                NakresliPodkladOsy(pbGrafPolar, 5, 1, 360 - objInfo(1))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens on the current clrPolar. Only OK stores the new colour and redraws, so
    ''' Cancel leaves both colour and chart as they were.
    ''' </summary>
    Private Sub tsmiChangeColor_Click(sender As Object, e As EventArgs) Handles tsmiChangeColor.Click
        ColorDialog1.Color = clrPolar
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            clrPolar = ColorDialog1.Color
            If Not IsNothing(dtInputTable) Then
                If Not IsNothing(cbDepth.SelectedItem) Then
                    Dim rows1 As DataRow() = dtInputTable.Select("Depth = " & cbDepth.SelectedItem)
                    Dim piviot1 As New Pivot(rows1.CopyToDataTable())
                    Dim dtMyDeviat As DataTable = piviot1.PivotData("myDate", "ValPar", AggregateFunction.Average, "Parameter")
                    dgvPolar.DataSource = dtMyDeviat
                    GenerateNumOfRow_zero(dgvPolar)
                    dgvPolar.Columns(0).HeaderText = LocRM.GetString("myDate")

                    Dim points As List(Of Double) = GetMaxAndStep(dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"))
                    NakresliPodkladOsy(pbGrafPolar, points(0), points(1), 360 - tbAzimuth.Text)
                    NakresliKrivku(pbGrafPolar, dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"), points(0))
                Else
                    Dim objInfo As List(Of String) = GetObjectInfo()
                    NakresliPodkladOsy(pbGrafPolar, 5, 1, 360 - objInfo(1))
                End If
            End If
        End If
    End Sub

    Private Sub tsmiDispVal_Click(sender As Object, e As EventArgs) Handles tsmiDispVal.Click
        ' bDispVal follows the menu item's checked state before the chart is redrawn with it.
        If tsmiDispVal.Checked Then bDispVal = True Else bDispVal = False
        If Not IsNothing(dtInputTable) Then
            If Not IsNothing(cbDepth.SelectedItem) Then
                Dim rows1 As DataRow() = dtInputTable.Select("Depth = " & cbDepth.SelectedItem)
                Dim piviot1 As New Pivot(rows1.CopyToDataTable())
                Dim dtMyDeviat As DataTable = piviot1.PivotData("myDate", "ValPar", AggregateFunction.Average, "Parameter")
                dgvPolar.DataSource = dtMyDeviat
                GenerateNumOfRow_zero(dgvPolar)
                dgvPolar.Columns(0).HeaderText = LocRM.GetString("myDate")

                Dim points As List(Of Double) = GetMaxAndStep(dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"))
                NakresliPodkladOsy(pbGrafPolar, points(0), points(1), 360 - tbAzimuth.Text)
                NakresliKrivku(pbGrafPolar, dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"), points(0))
            Else
                Dim objInfo As List(Of String) = GetObjectInfo()
                NakresliPodkladOsy(pbGrafPolar, 5, 1, 360 - objInfo(1))
            End If
        End If
    End Sub

    Private Sub tsmiIncrease_Click(sender As Object, e As EventArgs) Handles tsmiIncrease.Click
        ' No limit is applied, so repeated clicks keep raising the value; the decrease item below
        ' likewise lets it fall without bound.
        iPolarFontConst += 1
        If Not IsNothing(dtInputTable) Then
            If Not IsNothing(cbDepth.SelectedItem) Then
                Dim rows1 As DataRow() = dtInputTable.Select("Depth = " & cbDepth.SelectedItem)
                Dim piviot1 As New Pivot(rows1.CopyToDataTable())
                Dim dtMyDeviat As DataTable = piviot1.PivotData("myDate", "ValPar", AggregateFunction.Average, "Parameter")
                dgvPolar.DataSource = dtMyDeviat
                GenerateNumOfRow_zero(dgvPolar)
                dgvPolar.Columns(0).HeaderText = LocRM.GetString("myDate")
                Dim points As List(Of Double) = GetMaxAndStep(dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"))
                NakresliPodkladOsy(pbGrafPolar, points(0), points(1), 360 - tbAzimuth.Text)
                NakresliKrivku(pbGrafPolar, dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"), points(0))
            Else
                Dim objInfo As List(Of String) = GetObjectInfo()
                NakresliPodkladOsy(pbGrafPolar, 5, 1, 360 - objInfo(1))
            End If
        End If
    End Sub

    Private Sub tsmiDecrease_Click(sender As Object, e As EventArgs) Handles tsmiDecrease.Click
        iPolarFontConst -= 1
        If Not IsNothing(dtInputTable) Then
            If Not IsNothing(cbDepth.SelectedItem) Then
                Dim rows1 As DataRow() = dtInputTable.Select("Depth = " & cbDepth.SelectedItem)
                Dim piviot1 As New Pivot(rows1.CopyToDataTable())
                Dim dtMyDeviat As DataTable = piviot1.PivotData("myDate", "ValPar", AggregateFunction.Average, "Parameter")
                dgvPolar.DataSource = dtMyDeviat
                GenerateNumOfRow_zero(dgvPolar)
                dgvPolar.Columns(0).HeaderText = LocRM.GetString("myDate")

                Dim points As List(Of Double) = GetMaxAndStep(dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"))
                NakresliPodkladOsy(pbGrafPolar, points(0), points(1), 360 - tbAzimuth.Text)
                NakresliKrivku(pbGrafPolar, dtMyDeviat, GetColumnIndex(dtMyDeviat, "CumA"), GetColumnIndex(dtMyDeviat, "CumB"), points(0))
            Else
                Dim objInfo As List(Of String) = GetObjectInfo()
                NakresliPodkladOsy(pbGrafPolar, 5, 1, 360 - objInfo(1))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saving is offered only once dtInputTable is loaded. The extension match is case-sensitive,
    ''' so a name ending ".JPG" matches neither case and nothing is written.
    ''' </summary>
    Private Sub tsmiSaveAs_Click(sender As Object, e As EventArgs) Handles tsmiSaveAs.Click
        If Not IsNothing(dtInputTable) Then
            SaveFileDialog1.Filter = "JPG File (*.jpg)|*.jpg|PNG File (*.png)|*.png"
            SaveFileDialog1.FileName = ""
            Dim iResult As DialogResult = SaveFileDialog1.ShowDialog
            If iResult = DialogResult.OK Then
                Select Case Path.GetExtension(SaveFileDialog1.FileName)
                    Case ".jpg"
                        ' Looks up the JPEG codec by MIME type and passes a single Quality
                        ' parameter of 100.
                        Dim myEncoderInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")
                        Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
                        Dim myEncorderParameter1 As New EncoderParameter(myEncoder, 100)
                        Dim myEncoderParameters As New EncoderParameters(1)
                        myEncoderParameters.Param(0) = myEncorderParameter1
                        bmpInklino.Save(SaveFileDialog1.FileName, myEncoderInfo, myEncoderParameters)

                    Case ".png"
                        bmpInklino.Save(SaveFileDialog1.FileName, ImageFormat.Png)
                End Select

            End If
        End If
    End Sub

    Private Sub dgvImages_DragEnter(sender As Object, e As DragEventArgs) Handles dgvImages.DragEnter
        ' Only file drops get the Copy effect; any other data gets None, so the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub dgvImages_DragDrop(sender As Object, e As DragEventArgs) Handles dgvImages.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' A plain FTP drop is ignored while bWorker is still running; the SFTP path has no
            ' such check here.
            If sFTPType.ToLower = "ftp" AndAlso bWorker.IsBusy Then Exit Sub
            ' A negative iOID needs the user's confirmation first, and No cancels the whole drop.
            If iOID < 0 Then
                If MsgBox(LocRM.GetString("sMsg40_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl35_fMap")) = vbNo Then
                    Exit Sub
                End If
            End If

            If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub

            myStatusLabel.Text = LocRM.GetString("sMsg10_fDocuments")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.WaitCursor

            Dim sFtpSubFolder As String = GetActualFTPFolderName("Dokumenty")
            Dim sTargetLink As String

            ' Cleared and refilled here before either worker starts; the Documents insert loop
            ' below reads the same list.
            sFileNamesUploaded.Clear()

            Dim myFiles() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim sSqlFnames As String = "In ("

            For Each sFile As String In myFiles
                sSqlFnames = sSqlFnames & "'" & Path.GetFileNameWithoutExtension(sFile) & "', "
                'relative path
                If sFTPType.ToLower = "ftp" Then
                    ' FTP links are full URLs built from sFTPLinq; SFTP links are root-relative
                    ' ("/folder/name"). These are the same shapes that are stored as Doc_link and
                    ' matched when the SFTP folder is listed.
                    sTargetLink = sFTPLinq & sFtpSubFolder & "/" & Path.GetFileName(sFile)
                Else
                    sTargetLink = "/" & sFtpSubFolder & "/" & Path.GetFileName(sFile)
                End If
                ' For a name already on the server, Yes keeps the file for upload. No cancels the
                ' whole drop, including files already accepted earlier in the loop.
                If CheckIfFtpFileExists(sTargetLink) Then
                    If MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(sFile) & " " & LocRM.GetString("sMsg37_fConvergence"), vbYesNo, LocRM.GetString("sLbl35_fMap")) = MsgBoxResult.Yes Then

                        sFileNamesUploaded.Add(sFile)
                    Else
                        myStatusLabel.Text = LocRM.GetString("Ready")
                        StatusStrip1.Refresh()
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                Else
                    sFileNamesUploaded.Add(sFile)
                End If

            Next
            ' Drops the trailing ", " and closes the list: "In ('a', 'b', " becomes "In ('a',
            ' 'b')".
            sSqlFnames = Strings.Left(sSqlFnames, Len(sSqlFnames) - 2) & ")"

            myProgressBar.Minimum = 0
            myProgressBar.Maximum = 100
            myProgressBar.Value = 0
            StatusStrip1.Refresh()

            ' Grid columns are built only when none exist yet, so existing rows survive the
            ' upload.
            If dgvImages.Columns.Count = 0 Then
                SestavImgTab()
            End If

            If sFTPType.ToLower = "ftp" Then
                bWorker.RunWorkerAsync()
            Else
                Dim iFileSize As Long = 0
                ' Sizes are summed in bytes from the local files; a negative result from
                ' ReturnLocalFileSize is left out of the total.
                For Each sFtpFile In sFileNamesUploaded
                    Dim lFData As Long = ReturnLocalFileSize(sFtpFile)
                    If lFData >= 0 Then iFileSize = iFileSize + lFData
                Next
                ' Same rounding as in the download path, but each sleep here is not divided by 3,
                ' so the bar moves more slowly for the same amount of data.
                Dim lFileMBSize As Long = iFileSize / 1048576
                Dim bgWork1 As New BGWorkerObject
                bgWork1.sDownUp = "upload"

                ' Progress reporting is switched on before the worker starts, because enabling it
                ' while the worker runs raises an exception.
                bWorkerSFTP.WorkerReportsProgress = True
                bWorkerSFTP.RunWorkerAsync(bgWork1)

                While bWorkerSFTP.IsBusy
                    myProgressBar.Increment(1)
                    System.Threading.Thread.Sleep(lFileMBSize * dSleepFatorSFTP)
                    Application.DoEvents()
                End While
                myProgressBar.Value = 0
                If sSFTPstatus = "error" Then myStatusLabel.Text = LocRM.GetString("sMsg11_fDocuments") Else myStatusLabel.Text = LocRM.GetString("sMsg12_fDocuments")
                StatusStrip1.Refresh()
            End If

            ' Every accepted file gets one Documents row for each Objects_pnts row with the
            ' current OID; DID is passed as null.
            Dim sQ As String = ""
            For Each sFtpFile In sFileNamesUploaded
                Dim sFileName = Path.GetFileName(sFtpFile)
                Dim sFileNameWE = Path.GetFileNameWithoutExtension(sFtpFile)
                ' The FTP form is assigned first and then replaced by the branch below, so the
                ' final link follows sFTPType.
                Dim sTL = sFTPLinq & sFtpSubFolder & "/" & sFileName

                If sFTPType.ToLower = "ftp" Then
                    sTL = sFTPLinq & sFtpSubFolder & "/" & sFileName
                Else
                    sTL = "/" & sFtpSubFolder & "/" & sFileName
                End If
                Try
                    Try
                        sQ = "SELECT OID, Short_name, Area, Type FROM Objects_pnts WHERE OID In(" & iOID & ");"
                        Dim dataAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(sQ, conn)
                        Dim dTable As New DataTable
                        dTable.Clear()
                        dataAdapter.Fill(dTable)
                        ' Fill opens and closes the connection itself when it is closed, so the
                        ' connection is opened explicitly only for the inserts.
                        conn.Open()
                        For i As Integer = 0 To dTable.Rows.Count - 1
                            sQ = "INSERT INTO Documents (DID, Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate) VALUES (null, @DocLink, @DocName, @OID, @ShortName, @Area, @Type, @EditedDate);"
                            Dim oCom As New MySql.Data.MySqlClient.MySqlCommand(sQ, conn)
                            oCom.Parameters.AddWithValue("@DocLink", sTL)
                            oCom.Parameters.AddWithValue("@DocName", sFileNameWE)
                            oCom.Parameters.AddWithValue("@OID", dTable.Rows(i)("OID"))
                            oCom.Parameters.AddWithValue("@ShortName", dTable.Rows(i)("Short_name").ToString())
                            oCom.Parameters.AddWithValue("@Area", dTable.Rows(i)("Area").ToString())
                            oCom.Parameters.AddWithValue("@Type", dTable.Rows(i)("Type").ToString())
                            ' Stored as a local-time text value such as "2000-01-31 14:05:09".
                            oCom.Parameters.AddWithValue("@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                            oCom.ExecuteNonQuery()
                        Next
                        conn.Close()
                    Catch ex As Exception
                        ' The failure is shown with the last SQL text, area, user, host and
                        ' version. The connection is closed if it is still open, and the loop
                        ' continues with the next file.
                        Dim vh As New VersionHelper
                        Dim sSF As String = "Class: fInklino; Sub: dgvImages_DragDrop, SQL: " & sQ & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                        Using oErrForm As New fErrorMessage(ex.Message, ex.ToString, sSF)
                            oErrForm.ShowDialog()
                        End Using
                        If conn.State = ConnectionState.Open Then conn.Close()
                    End Try
                Finally

                End Try
            Next
            ' Only the SFTP path refreshes the grid here after the inserts.
            If sFTPType.ToLower = "sftp" Then AddDocsToDGV()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Every row, not just the new ones, is given cmsDelFile on both its header and its body, so
    ''' each addition walks the whole grid.
    ''' </summary>
    Private Sub dgvImages_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvImages.RowsAdded
        For Each oRow As DataGridViewRow In dgvImages.Rows
            oRow.HeaderCell.ContextMenuStrip = cmsDelFile
            oRow.ContextMenuStrip = cmsDelFile
        Next
    End Sub

    ''' <summary>
    ''' After a removal only the header cells get cmsDelFile again; the body menus assigned earlier
    ''' stay in place.
    ''' </summary>
    Private Sub dgvImages_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvImages.RowsRemoved
        For Each oRow As DataGridViewRow In dgvImages.Rows
            oRow.HeaderCell.ContextMenuStrip = cmsDelFile
        Next
    End Sub


End Class
