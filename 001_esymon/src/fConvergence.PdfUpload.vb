' Uploads the PDF files listed in dgvImportPDFs to the remote "Konvergence" folder over FTP or
' SFTP, chosen by sFTPType, and links each file to matching points of Objects_pnts by adding rows
' to the Documents table in MySQL. UlozPDFs fills the shared list sFileNamesUploaded from the
' grid. It then either starts bWorker for FTP or runs bWorkerSFTP and polls it, and afterwards
' inserts Documents rows for points that still lack the document. For FTP,
' bWorker_RunWorkerCompleted follows the upload with WriteDateOfDoc, which copies each server
' file's modification time into EditedDate, and then clears the shared list. Errors are shown in
' an fErrorMessage dialog that carries the SQL or URI, area, user and version.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.ComponentModel
Imports System.Net
Imports System.Threading

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point of the upload. It first sends the files, then walks the grid rows and inserts
    ''' one Documents row per matching point that has no document of that name yet.
    ''' </summary>
    Private Sub UlozPDFs()
        myStatusLabel.Text = LocRM.GetString("sMsg41_fConvergence")
        StatusStrip1.Refresh()

        Dim strSQL = ""

        ToolStripProgressBar1.Minimum = 0
        ' In the SFTP path this Maximum bounds the polling ticks below. In the FTP path
        ' bWorker_DoWork scales its reported progress to it.
        ToolStripProgressBar1.Maximum = dgvImportPDFs.Rows.Count - 1

        For i = 0 To dgvImportPDFs.Rows.Count - 1
            ' Cells(3) holds the local path used for the upload, while Cells(2) holds the file
            ' name used for the database link.
            sFileNamesUploaded.Add(dgvImportPDFs.Rows(i).Cells(3).Value)
        Next

        If sFTPType.ToLower = "ftp" Then
            ' RunWorkerAsync returns at once, so the upload runs on a background thread while this
            ' method goes on to the database inserts. Date writing and clearing the list happen
            ' later in bWorker_RunWorkerCompleted, which is delivered through the UI message loop.
            bWorker.RunWorkerAsync()
        Else
            Dim lFileBytesLength As Long = 0
            For Each sFile As String In sFileNamesUploaded
                ' A missing file returns -999 and is left out of the total.
                Dim lFileSize As Long = ReturnLocalFileSize(sFile)
                If lFileSize >= 0 Then
                    lFileBytesLength = lFileBytesLength + lFileSize
                End If
            Next
            ' SleepTime is the total size in whole megabytes, rounded on conversion to Long. For
            ' example, 3,145,728 bytes gives 3, so each tick below sleeps 3 × dSleepFatorSFTP
            ' milliseconds.
            Dim SleepTime As Long = lFileBytesLength / 1024 ^ 2

            bWorkerSFTP.WorkerReportsProgress = True
            bWorkerSFTP.RunWorkerAsync("upload")

            ' Busy-wait on the UI thread. DoEvents keeps the form responsive, and each tick
            ' advances the bar by one, which Increment caps at Maximum. Under about half a
            ' megabyte SleepTime is 0, and the loop spins without pausing.
            Do While bWorkerSFTP.IsBusy
                ToolStripProgressBar1.Increment(1)
                Thread.Sleep(SleepTime * dSleepFatorSFTP)
                Application.DoEvents()
            Loop
            ToolStripProgressBar1.Value = 0
            ' sSFTPstatus is written by bWorkerSFTP_DoWork before the worker stops being busy.
            If sSFTPstatus = "error" Then
                myStatusLabel.Text = LocRM.GetString("sMsg11_fDocuments")
            Else
                myStatusLabel.Text = LocRM.GetString("sMsg12_fDocuments")
            End If
            StatusStrip1.Refresh()
        End If

        If chbEnforcePDFwrite.Checked = True Then
            ' With bNoveBody set, the row loop below processes every row, including rows whose
            ' Cells(0) is True.
            bNoveBody = True
        End If

        Dim sActualFTPFolderName As String = GetActualFTPFolderName("Konvergence")
        Dim sFileNameOri As String
        Dim sFileNameClean As String
        Dim sDocLink As String

        For j As Integer = 0 To dgvImportPDFs.Rows.Count - 1
            sFileNameOri = dgvImportPDFs.Rows(j).Cells(2).Value
            ' Doc_name is stored without the extension, while Doc_link keeps the full file name.
            sFileNameClean = IO.Path.GetFileNameWithoutExtension(dgvImportPDFs.Rows(j).Cells(2).Value)

            sDocLink = sFTPLinq & sActualFTPFolderName & "/" & sFileNameOri

            Try
                ' Rows with Cells(0) True are skipped unless bNoveBody forces them.
                If dgvImportPDFs.Rows(j).Cells(0).Value = False Or bNoveBody = True Then
                    'check if the first number of a short name exist 
                    strSQL = "SELECT OID, Short_name FROM Objects_pnts WHERE Short_name like @ShortName AND Area = @Area AND Type = @Type AND Tube = @Tube AND Mouth = @Mouth;"

                    Dim da As New MySqlDataAdapter(strSQL, conn)
                    ' The LIKE pattern matches short names that start with the row's number and a
                    ' dot. For example, 12 gives "12.%", which matches 12.1 and 12.15 but not
                    ' 120.1.
                    da.SelectCommand.Parameters.AddWithValue("@ShortName", dgvImportPDFs.Rows(j).Cells(1).Value & ".%")
                    da.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
                    da.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))
                    da.SelectCommand.Parameters.AddWithValue("@Tube", Convert.ToString(cbTunnelTube.SelectedItem))
                    da.SelectCommand.Parameters.AddWithValue("@Mouth", Convert.ToString(cbTunnelMouth.SelectedItem))
                    Dim dt As New DataTable
                    dt.Clear()
                    da.Fill(dt)
                    ' No matching points means there is nothing to link for this row.
                    If dt.Rows.Count = 0 Then Continue For

                    'Read OIDs of points and create string of OIDs for further use
                    Dim lOIDOri As New List(Of Integer)
                    Dim sOIDssel As String = "In ("
                    For i As Integer = 0 To dt.Rows.Count - 1
                        sOIDssel += dt.Rows(i).Item("OID") & ", "
                        lOIDOri.Add(dt.Rows(i).Item("OID"))
                    Next
                    ' Strips the trailing ", " and closes the list. For example, OIDs 4 and 7 turn
                    ' "In (4, 7, " into "In (4, 7)". The list is non-empty because of the check
                    ' above.
                    sOIDssel = Strings.Left(sOIDssel, Len(sOIDssel) - 2) & ")"

                    'check if the document name exists
                    strSQL = "SELECT DID, OID, Short_name FROM Documents WHERE OID " & sOIDssel & " AND Doc_name = @DocName;"
                    ' The OID list is spliced into the SQL text. Its values come straight from the
                    ' OID column just read.
                    da = New MySqlDataAdapter(strSQL, conn)
                    da.SelectCommand.Parameters.AddWithValue("@DocName", sFileNameClean)
                    Dim dt2 As New DataTable
                    dt2.Clear()
                    da.Fill(dt2)

                    'Read OIDs of docs
                    Dim lOIDdoc As New List(Of Integer)
                    For i As Integer = 0 To dt2.Rows.Count - 1
                        lOIDdoc.Add(dt2.Rows(i).Item("OID"))
                    Next

                    Dim lOIDdocDist As List(Of Integer) = lOIDdoc.Distinct.ToList

                    ' Except yields the distinct OIDs of the points that lack this document name.
                    ' For example, points 4, 7 and 9 with a document on 7 leave 4 and 9, and each
                    ' gets an insert.
                    Dim lOIDsWithoutDoc As IEnumerable(Of Integer) = lOIDOri.Except(lOIDdocDist)
                    Dim iWithoutDocCount As Integer = lOIDsWithoutDoc.Count
                    If iWithoutDocCount > 0 Then
                        For i As Integer = 0 To iWithoutDocCount - 1
                            ' The lookup always finds a row, because every OID here was read from
                            ' dt, and it supplies that point's Short_name for the insert.
                            Dim r As DataRow() = dt.Select("OID = " & lOIDsWithoutDoc(i))
                            Dim NewOID As Integer = lOIDsWithoutDoc(i)
                            strSQL = "INSERT INTO Documents (DID, Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate) VALUES (null, @DocLink, @DocName, @OID, @ShortName, @Area, @Type, @EditedDate);"
                            Dim cmdInsert As New MySqlCommand(strSQL, conn)
                            cmdInsert.Parameters.AddWithValue("@DocLink", sDocLink)
                            cmdInsert.Parameters.AddWithValue("@DocName", sFileNameClean)
                            cmdInsert.Parameters.AddWithValue("@OID", NewOID)
                            cmdInsert.Parameters.AddWithValue("@ShortName", r(0).Item("Short_name"))
                            cmdInsert.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
                            cmdInsert.Parameters.AddWithValue("@Type", cbMonit.SelectedItem.ToString)
                            ' Local time is written now. In the FTP path, WriteDateOfDoc later
                            ' overwrites it with the server file's timestamp.
                            cmdInsert.Parameters.AddWithValue("@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                            ' The connection is opened only around ExecuteNonQuery. The adapter
                            ' Fill calls open and close it on their own when it is closed.
                            conn.Open()
                            cmdInsert.ExecuteNonQuery()
                            conn.Close()
                        Next
                    End If
                End If

            Catch ex As Exception
                Dim st As New VersionHelper
                Dim sErrorLocation As String = "Class: fConvergence; Sub: UlozPDFs, SQL: " & strSQL & ", Area: " & cbArea.SelectedItem.ToString _
                    & ", User: " & UserName & getMacAddressHostName() _
                    & ", Version: " & st.GetCurrentVersion
                Using fe As New fErrorMessage(ex.Message, ex.ToString, sErrorLocation)
                    fe.ShowDialog()
                End Using
                ' After an error the connection is closed and the loop moves on to the next row,
                ' so one bad row does not stop the rest.
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
            Finally
                Cursor.Current = Cursors.Default
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Returns "ok" or "error". In FTP mode fileuri is the full request URI, while in SFTP mode it
    ''' is appended to "/" &amp; sFTPSubDir to form the server path.
    ''' </summary>
    Private Function DeleteFile(fileuri As String) As String
        If sFTPType.ToLower = "ftp" Then
            'Delete file
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New Net.NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                ' GetResponse carries out the delete. A refused or failed delete throws, which
                ' lands in the Catch.
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                Console.WriteLine("Delete File Complete, status {0}", response.StatusDescription)

                response.Close()
                response.Dispose()
                request.Abort()

                DeleteFile = "ok"
            Catch ex As Exception
                Dim st As New VersionHelper
                Dim sErrorLocation As String = "Class: fConvergence; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString _
                    & ", User: " & UserName & getMacAddressHostName() _
                    & ", Version: " & st.GetCurrentVersion
                Using fe As New fErrorMessage(ex.Message, ex.ToString, sErrorLocation)
                    fe.ShowDialog()
                End Using

                request.Abort()
                DeleteFile = "error"
            End Try
        Else
            Try
                ' Each call opens and closes its own SFTP session. Using disposes the client even
                ' when the delete throws.
                Using client As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    client.Connect()
                    client.DeleteFile("/" & sFTPSubDir & fileuri)
                    client.Disconnect()
                End Using

                DeleteFile = "ok"
            Catch ex As Exception
                Dim st As New VersionHelper
                Dim sErrorLocation As String = "Class: fConvergence; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString _
                    & ", User: " & UserName & getMacAddressHostName() _
                    & ", Version: " & st.GetCurrentVersion
                Using fe As New fErrorMessage(ex.Message, ex.ToString, sErrorLocation)
                    fe.ShowDialog()
                End Using
                DeleteFile = "error"
            End Try
        End If
    End Function
    ''' <summary>
    ''' Copies the server-side modification time of every document named in the grid into its
    ''' EditedDate. It is called only from bWorker_RunWorkerCompleted, after the FTP upload has
    ''' finished.
    ''' </summary>
    Private Sub WriteDateOfDoc()
        Dim strSQL As String
        Dim sFileNames As String = "In ("
        For i As Integer = 0 To dgvImportPDFs.Rows.Count - 1
            ' One parameter per grid row. Two rows give "In (@DocName0, @DocName1)", and each is
            ' bound below to that row's name without its extension.
            sFileNames = sFileNames & "@DocName" & i & ", "
        Next
        sFileNames = Strings.Left(sFileNames, Len(sFileNames) - 2) & ")"

        ' The match is by name only, so every Documents row with that name is updated, including
        ' rows that were not inserted in this run.
        strSQL = "SELECT * FROM Documents WHERE Doc_name " & sFileNames & ";"
        Dim da As New MySqlDataAdapter(strSQL, conn)
        For i As Integer = 0 To dgvImportPDFs.Rows.Count - 1
            da.SelectCommand.Parameters.AddWithValue("@DocName" & i, IO.Path.GetFileNameWithoutExtension(dgvImportPDFs.Rows(i).Cells(2).Value))
        Next
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        ' The bar gets one tick for the query and one per document, within the Maximum of the row
        ' count set by the caller.
        ToolStripProgressBar1.Increment(1)

        For i As Integer = 0 To dt.Rows.Count - 1
            Dim dReturnEditDoc As Date
            If sFTPType.ToLower = "ftp" Then
                Dim request As FtpWebRequest = DirectCast(WebRequest.Create(dt.Rows(i).Item("Doc_link")), FtpWebRequest)
                request.Credentials = New Net.NetworkCredential(sFTPUserName, sFTPPassword)
                request.Method = WebRequestMethods.Ftp.GetDateTimestamp
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                ' The MDTM reply is "213 " followed by 14 digits. Substring(4, 14) skips the code
                ' and the space, and the digits are parsed with the invariant culture.
                dReturnEditDoc = Date.ParseExact(response.StatusDescription.Substring(4, 14), "yyyyMMddHHmmss", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None)
                response.Close()
            Else
                ' Splits Doc_link at its last slash. For example, "x/y/a.pdf" gives sFolderName
                ' "x/y/" and sSelFileName "a.pdf".
                Dim iActualPos As Integer = dt.Rows(i).Item("Doc_link").ToString.LastIndexOf("/") + 1
                Dim sSelFileName As String = dt.Rows(i).Item("Doc_link").ToString.Substring(iActualPos, dt.Rows(i).Item("Doc_link").ToString.Length - iActualPos)
                Dim sFolderName As String = dt.Rows(i).Item("Doc_link").ToString.Substring(0, iActualPos)
                Dim selSftpFile As New List(Of SftpFile)
                Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    ' The whole remote directory is listed, and the file is then found by exact
                    ' name match.
                    selSftpFile = sftp.ListDirectory("/" & sFTPSubDir & sFolderName)
                    sftp.Disconnect()
                End Using
                For Each singleitem As SftpFile In selSftpFile
                    If singleitem.Name = sSelFileName Then
                        dReturnEditDoc = singleitem.LastWriteTime
                        Exit For
                    End If
                Next
            End If

            ' The date is written as MySQL DATETIME text, and the row is addressed by the DID read
            ' above.
            strSQL = "UPDATE Documents SET `EditedDate` = '" & dReturnEditDoc.ToString("yyyy-MM-dd HH:mm:ss") & "' WHERE DID = " & dt.Rows(i).Item("DID") & ";"
            Dim m As New MySqlCommand(strSQL, conn)
            conn.Open()
            m.ExecuteNonQuery()
            conn.Close()
            ToolStripProgressBar1.Increment(1)
        Next
    End Sub

    ''' <summary>
    ''' Background FTP upload of every file in sFileNamesUploaded into the current "Konvergence"
    ''' folder, one request per file.
    ''' </summary>
    Private Sub bWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bWorker.DoWork
        Dim sActualFTPFolderName = GetActualFTPFolderName("Konvergence")
        For Each sFile As String In sFileNamesUploaded
            Dim sFileName = IO.Path.GetFileName(sFile)
            Dim sFileNameClear = IO.Path.GetFileNameWithoutExtension(sFile)
            Dim sFileUri = sFTPLinq & sActualFTPFolderName & "/" & sFileName
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(sFileUri), FtpWebRequest)

            request.Method = WebRequestMethods.Ftp.UploadFile
            request.Credentials = New Net.NetworkCredential(sFTPUserName, sFTPPassword)
            request.UsePassive = True
            request.KeepAlive = False
            Dim sourceStream = New IO.StreamReader(sFile)
            Dim fileContents = System.Text.Encoding.UTF8.GetBytes(sourceStream.ReadToEnd())
            sourceStream.Close()
            sourceStream.Dispose()
            request.ContentLength = fileContents.Length

            Dim urFileToUpl = IO.File.ReadAllBytes(sFile)

            Try
                Dim requestStream As IO.Stream = request.GetRequestStream()

                ' Writes in 1024-byte chunks. A 2500-byte file writes 1024, 1024 and 452 bytes.
                ' When the length is an exact multiple of 1024, the last pass has i equal to the
                ' length and writes 0 bytes.
                For i As Long = 0 To urFileToUpl.Length Step 1024
                    ' Progress is scaled to the bar's Maximum. For example, with Maximum 4 and i =
                    ' 1024 of 2048, it reports 2, which bWorker_ProgressChanged puts on the bar.
                    bWorker.ReportProgress(((i * ToolStripProgressBar1.Maximum) / urFileToUpl.Length))
                    Dim bufferLength As Integer = urFileToUpl.Length - i
                    If (bufferLength > 1024) Then
                        bufferLength = 1024
                    End If
                    requestStream.Write(urFileToUpl, i, bufferLength)
                Next

                requestStream.Close()
                requestStream.Dispose()
            Catch ex As Exception
                Dim st As New VersionHelper
                Dim sErrorLocation As String = "Class: fConvergence; Sub: bWorker_DoWork, FileUri: " & sFileUri & ", Area: " & cbArea.SelectedItem.ToString _
                    & ", User: " & UserName & getMacAddressHostName() _
                    & ", Version: " & st.GetCurrentVersion
                Using fe As New fErrorMessage(ex.Message, ex.ToString, sErrorLocation)
                    fe.ShowDialog()
                End Using
            End Try
            ' The request is aborted after each file, whether the write succeeded or not.
            request.Abort()
        Next
    End Sub
    Private Sub bWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bWorker.ProgressChanged
        ToolStripProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the FTP upload ends. It resizes the bar for WriteDateOfDoc's
    ''' ticks, writes the dates and resets the status.
    ''' </summary>
    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Maximum = dgvImportPDFs.Rows.Count
        myStatusLabel.Text = LocRM.GetString("sMsg46_fConvergence")
        WriteDateOfDoc()
        ToolStripProgressBar1.Value = 0
        ' Emptying the list keeps the next UlozPDFs call from uploading these files again.
        sFileNamesUploaded.Clear()
        myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' SFTP upload run by UlozPDFs with the argument "upload". Its result reaches the caller only
    ''' through sSFTPstatus.
    ''' </summary>
    Private Sub bWorkerSFTP_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        ' A single client and connection is shared by every upload task below.
        Dim sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
        ' The status starts as "ok" and becomes "error" only when the combined upload task faults.
        sSFTPstatus = "ok"
        Try
            Dim sActualFTPFolderName = GetActualFTPFolderName("Konvergence")

            sftp.Connect()
            Dim tasks As New List(Of Task)
            Dim uploadTask As Task
            If e.Argument = "upload" Then
                For Each sFile As String In sFileNamesUploaded
                    Dim destinationPath As String = "/" & sFTPSubDir & "/" & sActualFTPFolderName & "/"
                    Dim localPath As String = IO.Path.GetDirectoryName(sFile)
                    Dim fileName As String = IO.Path.GetFileName(sFile)
                    ' Each task starts at once on the thread pool, so all files upload
                    ' concurrently over the one shared session.
                    tasks.Add(UploadFileAsync(sFile, destinationPath & fileName, sftp))
                Next
            End If

            uploadTask = Task.WhenAll(tasks)
            Try
                ' Wait throws an AggregateException if any task faults. It is swallowed here, and
                ' the failure is read from Status instead.
                uploadTask.Wait()
            Catch
                ' ignore exceptions
            End Try
            If uploadTask.Status = TaskStatus.Faulted Then
                sSFTPstatus = "error"
            End If

            ' Disconnect runs only after Wait has returned, so no task is still using the session.
            sftp.Disconnect()
        Catch ex As Exception
            Dim st As New VersionHelper
            Dim sErrorLocation As String = "Class: fConvergence; Sub: bWorkerSFTP_DoWork, Area: " & AreaName _
                        & ", User: " & UserName & getMacAddressHostName() _
                        & ", Version: " & st.GetCurrentVersion
            Using fe As New fErrorMessage(ex.Message, ex.ToString, sErrorLocation)
                fe.ShowDialog()
            End Using
            If sftp.IsConnected Then
                sftp.Disconnect()
            End If
        Finally
            ' Dispose runs on both the success path and the error path.
            sftp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a blocking SSH.NET upload in Task.Run. The stream is closed once that file's upload
    ''' finishes or throws.
    ''' </summary>
    Private Function UploadFileAsync(source As String, destination As String, client As SftpClient) As Task
        Return Task.Run(
            Sub()
                Using fs As IO.Stream = IO.File.OpenRead(source)
                    ' The third argument true lets an existing remote file with the same name be
                    ' overwritten.
                    client.UploadFile(fs, destination, True)
                End Using
            End Sub)
    End Function

    ''' <summary>
    ''' Returns the file length in bytes, or -999 when the file does not exist. UlozPDFs skips
    ''' negative sizes when totalling.
    ''' </summary>
    Private Function ReturnLocalFileSize(sFile As String) As Long
        If IO.File.Exists(sFile) = True Then
            Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(sFile)
            ReturnLocalFileSize = fileInfo.Length
        Else
            ReturnLocalFileSize = -999
        End If
    End Function

    ''' <summary>
    ''' These two handlers only forward the click to HeuristikaValPar and HeuristikaObjects, passing
    ''' no arguments.
    ''' </summary>
    Private Sub btHeurValPar_Click(sender As Object, e As EventArgs) Handles btHeurValPar.Click
        HeuristikaValPar()
    End Sub

    Private Sub btHeurObj_Click(sender As Object, e As EventArgs) Handles btHeurObj.Click
        HeuristikaObjects()
    End Sub

End Class
