Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Partial Public Class fAddDocs
    Inherits System.Windows.Forms.Form

#Region "READ DOCUMENTS"
    ''' <summary>
    ''' Doc_link of a file sName in the server folder sFolder as the other forms write it: the whole URI
    ''' for FTP, the path below sFTPSubDir for SFTP.
    ''' </summary>
    Private Function DocLink(ByVal sFolder As String, ByVal sName As String) As String
        ' For FTP the link is the full request URI used by bWorker_DoWork; for SFTP it starts with
        ' "/" and bWorkerSFTP_DoWork prefixes "/" and sFTPSubDir. Folder "Maps" and file "a.pdf"
        ' give "/Maps/a.pdf" for SFTP.
        Return If(sFTPType.ToLower = "ftp", sFTPLinq, "/") & sFolder & "/" & sName
    End Function

    Private Sub ShowError(ByVal ex As Exception, ByVal sSub As String)
        Dim oVersion As New VersionHelper
        ' The message also carries the Windows user name besides the program user.
        Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fAddDocs; Sub: " & sSub & ", Area: " & sArea & ", User: " & UserName &
                                     getMacAddressHostName() & ", " & Environment.UserName & ", Version: " & oVersion.GetCurrentVersion())
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The documents of the area chosen in cbArea stored in sFolder (one row per link with its latest
    ''' EditedDate) into dDocTable, listed in lvExisting with the filter of tbSelect.
    ''' </summary>
    Private Sub ReadDocuments(ByVal sFolder As String)
        ' A new table each time, so with no area chosen the list empties.
        dDocTable = New DataTable
        If cbArea.SelectedItem IsNot Nothing Then
            Try
                ' Grouping by link and name turns a document linked to several objects into one
                ' row with its latest edit date.
                Dim da As New MySqlDataAdapter("SELECT Doc_link, Doc_name, MAX(EditedDate) AS EditedDate FROM Documents WHERE Area = @Area AND Doc_link LIKE @Folder GROUP BY Doc_link, Doc_name ORDER BY Doc_name;", conn)
                da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
                ' The pattern matches the folder as any path segment: for "Maps" both
                ' ".../Maps/a.pdf" and ".../Old/Maps/b.pdf" are found.
                da.SelectCommand.Parameters.AddWithValue("@Folder", "%/" & sFolder & "/%")
                da.Fill(dDocTable)
            Catch ex As Exception
                ShowError(ex, "ReadDocuments")
            End Try
        End If
        ' Runs after a failed read too, so lvExisting always reflects dDocTable.
        ListDocTable(dDocTable, tbSelect.Text)
    End Sub

    ''' <summary>
    ''' Lists the documents of dt whose name contains sFilter (in any case) in lvExisting.
    ''' </summary>
    Private Sub ListDocTable(ByVal dt As DataTable, ByVal sFilter As String)
        SetDocColumns(lvExisting)
        For Each dr As DataRow In dt.Rows
            ' Case-insensitive containment; an empty filter lists every document.
            If dr("Doc_name").ToString.ToLower.Contains(sFilter.ToLower) Then lvExisting.Items.Add(New ListViewItem({dr("Doc_name").ToString, dr("EditedDate").ToString, dr("Doc_link").ToString}))
        Next
    End Sub

    ''' <summary>
    ''' Empties lv and gives it the columns document name, edited date and link (the link is SubItems(2)).
    ''' </summary>
    Private Sub SetDocColumns(ByVal lv As ListView)
        ' Clear drops the columns as well as the items, so the three columns are added anew each
        ' time.
        lv.Clear()
        lv.View = View.Details
        lv.FullRowSelect = True
        lv.Columns.Add(LocRM.GetString("Document"), 250)
        lv.Columns.Add(LocRM.GetString("EditedDate"), 130)
        ' The link column is index 2, read back through SubItems(2) by the add, delete and repair
        ' handlers.
        lv.Columns.Add("Link", 350)
    End Sub

    ''' <summary>
    ''' Lists the documents linked to object iOID in lv, with the DID as item Tag; lv.Tag keeps iOID.
    ''' </summary>
    Private Sub ReadDocuments2DelRepair(ByVal iOID As Integer, ByVal lv As ListView)
        SetDocColumns(lv)
        ' The OID kept in Tag lets the delete and repair handlers refresh the same list
        ' afterwards.
        lv.Tag = iOID
        Try
            Dim da As New MySqlDataAdapter("SELECT DID, Doc_link, Doc_name, EditedDate FROM Documents WHERE OID = @OID ORDER BY Doc_name;", conn)
            da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
            Dim dt As New DataTable
            da.Fill(dt)
            For Each dr As DataRow In dt.Rows
                ' The DID in Tag is what btDelLink_Click deletes by.
                lv.Items.Add(New ListViewItem({dr("Doc_name").ToString, dr("EditedDate").ToString, dr("Doc_link").ToString}) With {.Tag = dr("DID")})
            Next
        Catch ex As Exception
            ShowError(ex, "ReadDocuments2DelRepair")
        End Try
    End Sub

    ''' <summary>
    ''' Runs sSQL once for each link of lLinks (@Doc_link) in one transaction.
    ''' </summary>
    Private Function RunForLinks(ByVal sSQL As String, ByVal lLinks As IEnumerable(Of String), ByVal sSub As String) As Boolean
        Return RunInTransaction(Sub(tr)
                                    For Each sLink As String In lLinks
                                        Dim cmd As New MySqlCommand(sSQL, conn, tr)
                                        cmd.Parameters.AddWithValue("@Doc_link", sLink)
                                        ' @EditedDate is added to every command, so this one
                                        ' helper serves both the DELETE and the UPDATE callers;
                                        ' the text is in MySQL's date-time form.
                                        cmd.Parameters.AddWithValue("@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                                        cmd.ExecuteNonQuery()
                                    Next
                                End Sub, "Class: fAddDocs; Sub: " & sSub & ", Area: " & sArea)
    End Function
#End Region

#Region "UPLOAD"
    ''' <summary>
    ''' Uploads each local file (key) to the server under its link (value) with bWorker (FTP) or
    ''' bWorkerSFTP and waits for the end; False when the upload failed.
    ''' </summary>
    Private Function UploadFiles(ByVal dFiles As Dictionary(Of String, String)) As Boolean
        ' sSFTPstatus is shared by both workers: reset to "ok" here, set to "error" by DoWork,
        ' read after the wait.
        Dim oWorker As BackgroundWorker = If(sFTPType.ToLower = "ftp", bWorker, bWorkerSFTP)
        sSFTPstatus = "ok"
        myStatus.Text = LocRM.GetString("sMsg10_fAddDocs")
        ' The bar runs from 0 to 100 to match the percentages bWorker reports.
        myProgressBar.Maximum = 100
        StatusStrip1.Refresh()
        oWorker.WorkerReportsProgress = True
        oWorker.RunWorkerAsync(dFiles)
        ' Waits for the worker while DoEvents lets the progress and completed events run on the UI
        ' thread, so the caller gets a synchronous result.
        Do While oWorker.IsBusy
            Threading.Thread.Sleep(iSleepTime)
            Application.DoEvents()
        Loop
        ' The status text and the result both come from sSFTPstatus, which only a DoWork catch
        ' changes.
        myStatus.Text = LocRM.GetString(If(sSFTPstatus = "ok", "sMsg15_fDocuments", "sMsg11_fDocuments"))
        Return sSFTPstatus = "ok"
    End Function

    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork
        Try
            ' Files are sent one by one; the first failure stops the rest, and files already sent
            ' stay on the server.
            For Each kv As KeyValuePair(Of String, String) In CType(e.Argument, Dictionary(Of String, String))
                Dim request As FtpWebRequest = DirectCast(WebRequest.Create(kv.Value), FtpWebRequest)
                request.Method = WebRequestMethods.Ftp.UploadFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                ' The whole file is read into memory before sending.
                Dim bytes() As Byte = File.ReadAllBytes(kv.Key)
                Using oStream As Stream = request.GetRequestStream()
                    ' Written in 64 KiB blocks, reporting the percentage of the file sent.
                    For i As Integer = 0 To bytes.Length - 1 Step 65536
                        oStream.Write(bytes, i, Math.Min(65536, bytes.Length - i))
                        ' For a 150,000 byte file the blocks start at 0, 65536 and 131072 and
                        ' report 44, 87 and 100; an empty file writes nothing and skips the
                        ' division.
                        bWorker.ReportProgress(CInt((i + Math.Min(65536, bytes.Length - i)) * 100L / bytes.Length))
                    Next
                End Using
                ' The response ends the transfer; a server refusal surfaces here as an exception.
                request.GetResponse().Close()
            Next
        Catch ex As Exception
            sSFTPstatus = "error"
            ' The exception travels in e.Result so RunWorkerCompleted can show it on the UI
            ' thread.
            e.Result = ex
        End Try
    End Sub

    Private Sub bWorkerSFTP_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        Try
            ' One connection serves all files of the call and is closed by Using even after an
            ' error.
            Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                sftp.Connect()
                For Each kv As KeyValuePair(Of String, String) In CType(e.Argument, Dictionary(Of String, String))
                    Using oStream As Stream = File.OpenRead(kv.Key)
                        ' True allows overwriting an existing remote file, which the repair upload
                        ' relies on.
                        sftp.UploadFile(oStream, "/" & sFTPSubDir & kv.Value, True)
                    End Using
                Next
                sftp.Disconnect()
            End Using
        Catch ex As Exception
            sSFTPstatus = "error"
            e.Result = ex
        End Try
    End Sub

    Private Sub bWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bWorker.ProgressChanged
        ' bWorkerSFTP reports no progress, so the bar stays at 0 for SFTP.
        myProgressBar.Value = e.ProgressPercentage
    End Sub

    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted, bWorkerSFTP.RunWorkerCompleted
        ' The bar is reset after every upload, failed or not.
        myProgressBar.Value = 0
        ' The sender tells which DoWork failed for the error message.
        If TypeOf e.Result Is Exception Then ShowError(CType(e.Result, Exception), If(sender Is bWorker, "bWorker_DoWork", "bWorkerSFTP_DoWork"))
    End Sub
#End Region

#Region "ADD"
    ''' <summary>
    ''' Links the new files (uploaded to the target folder first; a file already there is overwritten
    ''' only after the user agreed) or the files chosen in lvExisting to every checked object. A link an
    ''' object already has is not added again.
    ''' </summary>
    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        If cbMonitor.SelectedItem Is Nothing OrElse chlbObjects.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Keys keep the entries unique: two local files with the same name in different folders
        ' map to one link, and the later one wins.
        Dim dDocs As New Dictionary(Of String, String)      ' link -> document name
        Dim dFiles As New Dictionary(Of String, String)     ' local file -> link
        If rbNewFile.Checked Then
            For Each sFile As String In sFileNamesUploaded
                ' New files are linked under the target folder with their own names; the document
                ' name drops the extension, so "plan.pdf" is named "plan".
                dFiles(sFile) = DocLink(sTargetFolder, Path.GetFileName(sFile))
                dDocs(dFiles(sFile)) = Path.GetFileNameWithoutExtension(sFile)
            Next
        Else
            For Each lvi As ListViewItem In lvExisting.SelectedItems
                ' Existing documents are only linked; nothing is uploaded for them.
                dDocs(lvi.SubItems(2).Text) = lvi.Text
            Next
        End If
        ' Nothing chosen, in either mode, ends here with a message.
        If dDocs.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg15_fConvergence"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Try
            For Each kv As KeyValuePair(Of String, String) In dFiles
                ' Each link already on the server asks the user; any answer but Yes ends the click
                ' before anything is uploaded or linked.
                If CheckIfFtpFileExists(kv.Value) AndAlso MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(kv.Key) & " " & LocRM.GetString("sMsg3_fAdd_Object") & vbCrLf &
                                                                 LocRM.GetString("GoOn"), MsgBoxStyle.YesNo, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
            Next
        Catch ex As Exception
            ShowError(ex, "btOk_Click")
            Exit Sub
        End Try
        ' A failed upload stops before the database is touched.
        If dFiles.Count > 0 AndAlso Not UploadFiles(dFiles) Then Exit Sub

        Dim sAreaSel As String = cbArea.SelectedItem.ToString, sType As String = cbMonitor.SelectedItem.ToString
        ' All documents are linked to all checked objects in one transaction.
        If RunInTransaction(Sub(tr)
                                For Each kv As KeyValuePair(Of String, String) In dDocs
                                    For Each sObject As String In chlbObjects.CheckedItems
                                        Dim cmd As New MySqlCommand("SELECT COUNT(*) FROM Documents WHERE Doc_link = @Doc_link AND OID = @OID;", conn, tr)
                                        ' The OID is found by the object's display name in
                                        ' dtObjects, with quotes doubled for the filter syntax.
                                        ' All parameters are added to the COUNT query so the same
                                        ' command can run the INSERT after only its text changes.
                                        Dim oPars() As Object = {"@Doc_link", kv.Key, "@Doc_name", kv.Value, "@OID", dtObjects.Select("Object = '" & sObject.Replace("'", "''") & "'")(0)("OID"),
                                                                 "@Short_name", sObject, "@Area", sAreaSel, "@Type", sType, "@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss")}
                                        For p As Integer = 0 To oPars.Length - 1 Step 2
                                            cmd.Parameters.AddWithValue(oPars(p), oPars(p + 1))
                                        Next
                                        ' A document the object already has is skipped, so
                                        ' repeating the click adds no duplicates.
                                        If CInt(cmd.ExecuteScalar()) > 0 Then Continue For
                                        cmd.CommandText = "INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate) VALUES (@Doc_link, @Doc_name, @OID, @Short_name, @Area, @Type, @EditedDate);"
                                        cmd.ExecuteNonQuery()
                                    Next
                                Next
                            End Sub, "Class: fAddDocs; Sub: btOk_Click, Area: " & sAreaSel) Then
            ' Set only when RunInTransaction returns True.
            bDocEdit = True
            myStatus.Text = LocRM.GetString("sMsg11_fAddDocs") & " " & String.Join(", ", dDocs.Values) & " " & LocRM.GetString("sMsg14_fAddDocs") & "."
            ' Re-read so new files appear in the list of existing documents.
            ReadDocuments(sTargetFolder)
        End If
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click, btCloseDel.Click, btCloseRep.Click
        Me.Close()
    End Sub
#End Region

#Region "DELETE"
    ''' <summary>
    ''' True when documents are chosen in lv and the user confirmed deleting them.
    ''' </summary>
    Private Function ConfirmDelete(ByVal lv As ListView) As Boolean
        If lv.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg15_fConvergence"), MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If
        ' The question lists the names of every chosen document.
        Return MsgBox(LocRM.GetString("Delete") & ": " & String.Join(", ", From lvi As ListViewItem In lv.SelectedItems Select lvi.Text) & vbCrLf & LocRM.GetString("GoOn"),
                      MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Removes the chosen links of the object; the files stay on the server.
    ''' </summary>
    Private Sub btDelLink_Click(sender As Object, e As EventArgs) Handles btDelLink.Click
        If Not ConfirmDelete(lvDoc2Del) Then Exit Sub
        ' The DIDs are taken from the item tags before the transaction starts.
        Dim lDIDs As List(Of Object) = (From lvi As ListViewItem In lvDoc2Del.SelectedItems Select lvi.Tag).ToList
        If RunInTransaction(Sub(tr)
                                For Each oDID As Object In lDIDs
                                    Dim cmd As New MySqlCommand("DELETE FROM Documents WHERE DID = @DID;", conn, tr)
                                    cmd.Parameters.AddWithValue("@DID", oDID)
                                    cmd.ExecuteNonQuery()
                                Next
                            End Sub, "Class: fAddDocs; Sub: btDelLink_Click, Area: " & sArea) Then
            bDocEdit = True
            ' Refreshed for the object kept in lvDoc2Del.Tag.
            ReadDocuments2DelRepair(CInt(lvDoc2Del.Tag), lvDoc2Del)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the chosen files from the server and all links to them (of any object). A file the server
    ''' no longer has loses its links too; one that could not be deleted keeps them.
    ''' </summary>
    Private Sub btOkDel_Click(sender As Object, e As EventArgs) Handles btOkDel.Click
        If Not ConfirmDelete(lvDoc2Del) Then Exit Sub
        Dim lLinks As New List(Of String)
        Try
            For Each lvi As ListViewItem In lvDoc2Del.SelectedItems
                ' Short-circuit: a link whose file is gone is added without a delete call;
                ' otherwise the link is added only when DeleteFile answers "ok".
                If Not CheckIfFtpFileExists(lvi.SubItems(2).Text) OrElse DeleteFile(lvi.SubItems(2).Text) = "ok" Then lLinks.Add(lvi.SubItems(2).Text)
            Next
        Catch ex As Exception
            ' An error ends the loop, but the links collected so far are still removed below.
            ShowError(ex, "btOkDel_Click")
        End Try
        ' Deleting by link removes the document from every object, not only the one listed.
        If RunForLinks("DELETE FROM Documents WHERE Doc_link = @Doc_link;", lLinks, "btOkDel_Click") Then
            bDocEdit = True
            ReadDocuments2DelRepair(CInt(lvDoc2Del.Tag), lvDoc2Del)
            ' Both lists are refreshed, since the files may also be in the upload list.
            ReadDocuments(sTargetFolder)
        End If
    End Sub
#End Region

#Region "REPAIR"
    Private Sub cbAreaRep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAreaRep.SelectedIndexChanged
        If cbAreaRep.SelectedItem Is Nothing Then Exit Sub
        Dim da As New MySqlDataAdapter("SELECT myType FROM vTypMon_" & UserName & " WHERE Area=@area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@area", cbAreaRep.SelectedItem.ToString)
        Dim dtMonitoring As New DataTable
        da.Fill(dtMonitoring)
        ' With the selection set to Nothing, cbMonitorRep_SelectedIndexChanged exits at once if it
        ' is raised.
        cbMonitorRep.SelectedItem = Nothing
        cbMonitorRep.Items.Clear()
        For Each dr As DataRow In dtMonitoring.Rows
            cbMonitorRep.Items.Add(dr("myType"))
        Next
    End Sub

    ''' <summary>
    ''' Lists the objects of the area and type with coordinates in lbObjectsRep, in their order.
    ''' </summary>
    Private Sub cbMonitorRep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonitorRep.SelectedIndexChanged
        If cbMonitorRep.SelectedItem Is Nothing Then Exit Sub
        dtObjectsRep = New DataTable
        Try
            Dim da As New MySqlDataAdapter("SELECT Objects_pnts.OID, Objects_pnts.Short_name AS Object FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID " &
                                           "WHERE Objects_pnts.Area = @area AND Objects_pnts.Type = @type AND Objects_pnts.Lat_dec is not null AND Objects_pnts.Lon_dec is not null ORDER BY OrderObjects.Ord ASC;", conn)
            da.SelectCommand.Parameters.AddWithValue("@area", cbAreaRep.SelectedItem.ToString)
            da.SelectCommand.Parameters.AddWithValue("@type", cbMonitorRep.SelectedItem.ToString)
            da.Fill(dtObjectsRep)
        Catch ex As Exception
            ShowError(ex, "cbMonitorRep_SelectedIndexChanged")
        End Try
        ' On an error the list is built from an empty table.
        lbObjectsRep.SelectedItem = Nothing
        lbObjectsRep.Items.Clear()
        For Each dr As DataRow In dtObjectsRep.Rows
            lbObjectsRep.Items.Add(dr("Object").ToString)
        Next
    End Sub

    Private Sub lbObjectsRep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbObjectsRep.SelectedIndexChanged
        If lbObjectsRep.SelectedItem Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' The OID is found by the selected name, quotes doubled for the filter syntax.
        ReadDocuments2DelRepair(CInt(dtObjectsRep.Select("Object='" & lbObjectsRep.SelectedItem.ToString.Replace("'", "''") & "'")(0)("OID")), lvDoc2Rep)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btOpen2Rep_Click(sender As Object, e As EventArgs) Handles btOpen2Rep.Click
        OpenFileDialog1.Filter = "All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then tbFile2Repair.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub tbFile2Repair_DragDrop(sender As Object, e As DragEventArgs) Handles tbFile2Repair.DragDrop
        ' Only the first dropped file is taken.
        tbFile2Repair.Text = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
    End Sub

    Private Sub tbFile2Repair_DragEnter(sender As Object, e As DragEventArgs) Handles tbFile2Repair.DragEnter
        ' Without file data the effect stays None and the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Overwrites the server file of the document chosen in lvDoc2Rep with the file of tbFile2Repair;
    ''' the link stays and its EditedDate becomes now.
    ''' </summary>
    Private Sub btOKRep_Click(sender As Object, e As EventArgs) Handles btOKRep.Click
        If lvDoc2Rep.SelectedItems.Count = 0 OrElse Not File.Exists(tbFile2Repair.Text) Then
            MsgBox(LocRM.GetString("sMsg15_fConvergence"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Only the first chosen document is repaired.
        Dim sLink As String = lvDoc2Rep.SelectedItems(0).SubItems(2).Text
        ' The new file goes under the same link, replacing the server file; a failed upload leaves
        ' the database unchanged.
        If Not UploadFiles(New Dictionary(Of String, String) From {{tbFile2Repair.Text, sLink}}) Then Exit Sub
        ' Every row with this link, of any object, gets the new date.
        If RunForLinks("UPDATE Documents SET EditedDate = @EditedDate WHERE Doc_link = @Doc_link;", {sLink}, "btOKRep_Click") Then
            bDocEdit = True
            ReadDocuments2DelRepair(CInt(lvDoc2Rep.Tag), lvDoc2Rep)
        End If
    End Sub
#End Region
End Class
