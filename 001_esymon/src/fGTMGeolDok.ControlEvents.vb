' Drives a geological documentation form's controls through six jobs. The thickness calculation
' reads a tab-separated point file, finds the row nearest in plan to the entered X/Y, and shows
' that row's height minus the entered Z. The discontinuity grid copies the previous row's values
' into each newly added row, and its context menu can insert, delete and copy rows. The image grid
' takes dropped files and labels each with a localized photo type drawn from the ParamTranslat
' table over the MySQL connection. Two background workers upload the paths in sFileNamesUploaded,
' one over FTP with progress and one over SFTP with parallel tasks. State shared between handlers
' includes sFileDMR, bRowAddedContext, bUploading, bBTXNumber and sFileNamesUploaded.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports Renci.SshNet

Partial Public Class fGTMGeolDok
    Inherits Form

    ''' <summary>
    ''' Each of the three TextChanged handlers re-checks all three boxes, so the button is enabled
    ''' only while X, Y and Z are all numeric, whichever box changed.
    ''' </summary>
    Private Sub tbX_TextChanged(sender As Object, e As EventArgs) Handles tbX.TextChanged
        If IsNumeric(tbX.Text) AndAlso IsNumeric(tbY.Text) AndAlso IsNumeric(tbZ.Text) Then
            btCalcThickness.Enabled = True
        Else
            btCalcThickness.Enabled = False
        End If
    End Sub

    Private Sub tbY_TextChanged(sender As Object, e As EventArgs) Handles tbY.TextChanged
        If IsNumeric(tbX.Text) AndAlso IsNumeric(tbY.Text) AndAlso IsNumeric(tbZ.Text) Then
            btCalcThickness.Enabled = True
        Else
            btCalcThickness.Enabled = False
        End If
    End Sub

    Private Sub tbZ_TextChanged(sender As Object, e As EventArgs) Handles tbZ.TextChanged
        If IsNumeric(tbX.Text) AndAlso IsNumeric(tbY.Text) AndAlso IsNumeric(tbZ.Text) Then
            btCalcThickness.Enabled = True
        Else
            btCalcThickness.Enabled = False
        End If
    End Sub

    Private Sub btCalcThickness_Click(sender As Object, e As EventArgs) Handles btCalcThickness.Click
        'Izračuna debelino viseče stene
        Dim xb As Double
        Dim yb As Double
        Dim zb As Double
        Dim dL As Double

        ' The same numeric test as the TextChanged handlers is repeated here, so the CDbl
        ' conversions below cannot fail on these boxes.
        If IsNumeric(tbX.Text) AndAlso IsNumeric(tbY.Text) AndAlso IsNumeric(tbZ.Text) Then
            xb = CDbl(tbX.Text)
            yb = CDbl(tbY.Text)
            zb = CDbl(tbZ.Text)

            ' This value acts as a sentinel. A row is taken only if its distance is below it, so
            ' when the file has no data rows or every row is farther away, Hb stays 0 and "0 m" is
            ' shown.
            Dim dL_MIN As Double = 1000000
            Dim index As Integer
            Dim Hb As Double

            ' The dialog opens on the file last remembered in sFileDMR, which the download link
            ' below sets, if that file still exists.
            If sFileDMR <> "" AndAlso File.Exists(sFileDMR) Then
                OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(sFileDMR)
                OpenFileDialog1.FileName = Path.GetFileName(sFileDMR)
            Else
                OpenFileDialog1.FileName = ""
            End If

            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.Filter = "Text file (*.txt)|*.txt"
            OpenFileDialog1.Title = LocRM.GetString("sLbl67_fGTMGeolDok")

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                Try
                    'Razberem coor. topl. in vse bomb. iz DMR-ja, ki je na izboru
                    Using MyReader As New StreamReader(OpenFileDialog1.FileName, True)
                        Cursor.Current = Cursors.WaitCursor
                        'Beremo vse bloke
                        Dim iRow As Integer = 0 'Prva vrstica je glava
                        ' The first line is a header, so it is read and discarded before the loop.
                        Dim sLine As String = MyReader.ReadLine

                        Do
                            sLine = MyReader.ReadLine
                            ' In VB, comparing a string to Nothing also matches an empty string,
                            ' so reading stops at end of file and also at the first blank line.
                            If sLine = Nothing Then Exit Do
                            iRow += 1
                            Dim sValues As String() = sLine.Split(vbTab)
                            ' Distance is measured in the X/Y plane only, using columns 0 and 1.
                            ' For example, an entered point (100, 200) and a row (103, 204) give
                            ' sqrt(9 + 16) = 5.
                            dL = Math.Sqrt((xb - GetNumberFromString(sValues(0))) ^ 2 + (yb - GetNumberFromString(sValues(1))) ^ 2)
                            ' The comparison is strict, so on equal distances the earliest row is
                            ' kept.
                            If dL < dL_MIN Then
                                dL_MIN = dL
                                index = iRow
                                ' The thickness is column 2 of the nearest row minus the entered
                                ' Z. For example, 512.34 - 480 = 32.34, which is shown as "32.3
                                ' m".
                                Hb = GetNumberFromString(sValues(2)) - zb
                            End If
                        Loop
                    End Using
                    Cursor.Current = Cursors.Default
                    Label63.Text = Math.Round(Hb, 1) & " m"
                    tbThickHangWall.Text = Math.Round(Hb, 1)
                Catch ex As Exception
                    ' Any read or number-parsing failure lands here. The error dialog gets the
                    ' chosen file, the area, the user, the host and the program version.
                    Dim vh As New VersionHelper
                    Dim st As String = "Class: fGTMGeolDok; Sub: btCalcThickness_Click, Filename: " & OpenFileDialog1.FileName & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                    Using fMessage = New fErrorMessage(ex.Message, ex.ToString, st)
                        fMessage.ShowDialog()
                    End Using

                End Try
            End If

        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        SaveFileDialog1.FileName = "DMR.txt"
        SaveFileDialog1.Filter = "Text file (*.txt)|*.txt"
        SaveFileDialog1.Title = LocRM.GetString("sLbl68_fGTMGeolDok")

        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            ' A fixed remote file under sFTPLinq is saved to the chosen path. That path is then
            ' stored in sFileDMR so the thickness calculation opens on it next time.
            DownloadFile(sFTPLinq & "Geol_dok/DMR_red.txt", SaveFileDialog1.FileName)
            sFileDMR = SaveFileDialog1.FileName
        End If

    End Sub

    ''' <summary>
    ''' The loop walks every row, not only the added ones, so every row header carries
    ''' ContextMenuStrip2.
    ''' </summary>
    Private Sub dgvDiskont_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvDiskont.RowsAdded
        For Each oRow As DataGridViewRow In dgvDiskont.Rows
            oRow.HeaderCell.ContextMenuStrip = ContextMenuStrip2
        Next

        ' No values are copied while bUploading is set.
        If Not bUploading Then
            'Pobere vrednosti zadnje vrstice
            If Not bRowAddedContext Then
                ' With the new-row placeholder last, Count-2 is the row just added and Count-3 the
                ' one above it. The check for more than 2 rows guarantees a previous data row
                ' exists. For example, with Count = 4, row 2 receives row 1's values.
                If dgvDiskont.Rows.Count > 2 Then
                    ' Columns 1 to 9 are copied and column 0 is left as entered. A failure on any
                    ' single cell is swallowed, so the remaining columns are still copied.
                    For id As Integer = 1 To 9
                        Try
                            dgvDiskont.Rows(dgvDiskont.Rows.Count - 2).Cells(id).Value = dgvDiskont.Rows(dgvDiskont.Rows.Count - 3).Cells(id).Value
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Else
                bRowAddedContext = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removing rows repeats the header menu assignment across all remaining rows.
    ''' </summary>
    Private Sub dgvDiskont_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvDiskont.RowsRemoved
        For Each oRow As DataGridViewRow In dgvDiskont.Rows
            oRow.HeaderCell.ContextMenuStrip = ContextMenuStrip2
        Next
    End Sub

    Private Sub chbOverbreak_CheckedChanged(sender As Object, e As EventArgs) Handles chbOverbreak.CheckedChanged
        If chbOverbreak.Checked Then
            tbOverbreak.Enabled = True
        Else
            tbOverbreak.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only file drops are accepted; any other dragged data shows the no-drop cursor.
    ''' </summary>
    Private Sub dgvImages_DragEnter(sender As Object, e As DragEventArgs) Handles dgvImages.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub dgvImages_DragDrop(sender As Object, e As DragEventArgs) Handles dgvImages.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim saFileNames As String() = e.Data.GetData(DataFormats.FileDrop)

            ' The drop is abandoned if the MySQL connection cannot be confirmed or restored.
            If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub

            Dim sSQL As String
            ' For each code starting with "Pho", the query returns the English name and the
            ' current-language name. The second is in a column aliased with LangName, whose
            ' backslashes and quotes are doubled so the alias literal stays well formed.
            sSQL = "SELECT Kod,
            GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = 'EN', ParamTranslat.Parameter, NULL)) AS 'EN',
            GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = @Lang, ParamTranslat.Parameter, NULL)) AS '" & Replace(Replace(LangName, "\", "\\"), "'", "''") & "'
            FROM ParamTranslat
            WHERE (((ParamTranslat.Kod) like 'Pho%') AND (((ParamTranslat.Lang) = 'EN') OR ((ParamTranslat.Lang) = @Lang)))
            GROUP BY ParamTranslat.Kod
            ORDER BY ParamTranslat.Kod;"

            Dim DataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(sSQL, conn)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@Lang", LangName)
            Dim DT_photo = New DataTable
            DT_photo.Clear()
            DataAdapter.Fill(DT_photo)

            Dim row_foto As DataRow()

            Dim FotoOverview As Boolean = False

            ' Column 3 of each existing row holds a localized type name. It is mapped back to its
            ' code, and FotoOverview is set once any existing row is already of type PhoA.
            If dgvImages.Rows.Count > 0 Then
                For i As Integer = 0 To dgvImages.Rows.Count - 1
                    Dim PhotoType As String = dgvImages.Rows(i).Cells(3).Value
                    row_foto = DT_photo.Select(LangName & " = '" & PhotoType & "'")

                    If row_foto(0)("Kod") = "PhoA" Then
                        FotoOverview = True
                        Exit For
                    End If

                Next
            End If


            Dim Mark As Integer = 0

            ' PDFs get PhoD. PhoA goes only to the first dropped file, and only when that file is
            ' not a PDF and no PhoA row exists yet. Every other file gets PhoC. For example,
            ' dropping [a.pdf, b.jpg] gives b.jpg PhoC, because Mark is already 1.
            For Each sFileName As String In saFileNames

                If Path.GetExtension(sFileName).ToLower().Contains("pdf") Then
                    row_foto = DT_photo.Select("Kod = 'PhoD'")
                Else
                    If Mark = 0 And FotoOverview = False Then
                        row_foto = DT_photo.Select("Kod = 'PhoA'")
                    Else
                        row_foto = DT_photo.Select("Kod = 'PhoC'")
                    End If
                End If

                Dim iRow As Integer = dgvImages.Rows.Add()
                Dim oRow As DataGridViewRow = dgvImages.Rows(iRow)

                ' Column 1 holds the bare file name and column 2 the full path, which the reload,
                ' download and PDF view handlers later read.
                oRow.Cells(1).Value = System.IO.Path.GetFileName(sFileName)
                oRow.Cells(2).Value = sFileName

                ' The label stored is the one in the column named after LangName, matching what
                ' the lookup at the top of this handler searches for.
                oRow.Cells(3).Value = row_foto(0)(LangName)

                Mark += 1

            Next
            dgvImages.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Both the header and the body of every row get ContextMenuStrip1, so a right click anywhere
    ''' on a row opens the image menu.
    ''' </summary>
    Private Sub dgvImages_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvImages.RowsAdded
        For Each oRow As DataGridViewRow In dgvImages.Rows
            oRow.HeaderCell.ContextMenuStrip = ContextMenuStrip1
            oRow.ContextMenuStrip = ContextMenuStrip1
        Next
    End Sub

    ''' <summary>
    ''' A right click selects only the row under the cursor, so the context menu handlers act on
    ''' that row. A click outside any row leaves nothing selected.
    ''' </summary>
    Private Sub dgvImages_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvImages.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = dgvImages.HitTest(e.X, e.Y)
            dgvImages.ClearSelection()
            If hti.RowIndex >= 0 Then
                dgvImages.Rows(hti.RowIndex).Selected = True
            End If
        End If
    End Sub

    Private Sub dgvImages_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvImages.RowsRemoved
        For Each oRow As DataGridViewRow In dgvImages.Rows
            oRow.HeaderCell.ContextMenuStrip = ContextMenuStrip1
        Next
    End Sub

    ''' <summary>
    ''' The two numbering modes are told apart by Panel2's back colour. Azure means bBTXNumber is
    ''' True and the face and free-length boxes are enabled. Beige means block numbering, which
    ''' clears and disables those boxes.
    ''' </summary>
    Private Sub Panel2_DoubleClick(sender As Object, e As EventArgs) Handles Panel2.DoubleClick
        If Panel2.BackColor = System.Drawing.Color.Azure Then
            Label2.Text = LocRM.GetString("sLbl83_fGTMGeolDok") & ":"
            Label11.Text = LocRM.GetString("sLbl84_fGTMGeolDok") & ":"
            Panel2.BackColor = System.Drawing.Color.Beige
            tsmiBTXNumber.Checked = False
            tsmiBlockNumber.Checked = True
            bBTXNumber = False
            tbMPFace.Text = ""
            tbMPFace.Enabled = False
            Label12.Enabled = False
            tbFreeLen.Text = ""
            Label60.Enabled = False
            tbFreeLen.Enabled = False
        Else
            Label2.Text = LocRM.GetString("sLbl5_fGTMGeolDok") & ":"
            Label11.Text = LocRM.GetString("sLbl12_fGTMGeolDok") & ":"
            Panel2.BackColor = System.Drawing.Color.Azure
            tsmiBTXNumber.Checked = True
            tsmiBlockNumber.Checked = False
            bBTXNumber = True
            tbMPFace.Enabled = True
            Label12.Enabled = True
            Label60.Enabled = True
            tbFreeLen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A double-click on this label performs the same toggle as a double-click on Panel2.
    ''' </summary>
    Private Sub Label2_DoubleClick(sender As Object, e As EventArgs) Handles Label2.DoubleClick
        If Panel2.BackColor = System.Drawing.Color.Azure Then
            Label2.Text = LocRM.GetString("sLbl83_fGTMGeolDok") & ":"
            Label11.Text = LocRM.GetString("sLbl84_fGTMGeolDok") & ":"
            Panel2.BackColor = System.Drawing.Color.Beige
            tsmiBTXNumber.Checked = False
            tsmiBlockNumber.Checked = True
            bBTXNumber = False
            tbMPFace.Text = ""
            tbMPFace.Enabled = False
            Label12.Enabled = False
            tbFreeLen.Text = ""
            Label60.Enabled = False
            tbFreeLen.Enabled = False
        Else
            Label2.Text = LocRM.GetString("sLbl5_fGTMGeolDok") & ":"
            Label11.Text = LocRM.GetString("sLbl12_fGTMGeolDok") & ":"
            Panel2.BackColor = System.Drawing.Color.Azure
            tsmiBTXNumber.Checked = True
            tsmiBlockNumber.Checked = False
            bBTXNumber = True
            tbMPFace.Enabled = True
            Label12.Enabled = True
            Label60.Enabled = True
            tbFreeLen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This menu item sets the Azure mode directly instead of toggling. It enables the boxes but
    ''' leaves their text as it is.
    ''' </summary>
    Private Sub tsmiBTXNumber_Click(sender As Object, e As EventArgs) Handles tsmiBTXNumber.Click
        Label2.Text = LocRM.GetString("sLbl5_fGTMGeolDok") & ":"
        Label11.Text = LocRM.GetString("sLbl12_fGTMGeolDok") & ":"
        Panel2.BackColor = System.Drawing.Color.Azure
        tsmiBTXNumber.Checked = True
        tsmiBlockNumber.Checked = False
        bBTXNumber = True
        tbMPFace.Enabled = True
        Label12.Enabled = True
        Label60.Enabled = True
        tbFreeLen.Enabled = True
    End Sub

    ''' <summary>
    ''' This menu item sets the Beige mode directly and clears the face and free-length boxes.
    ''' </summary>
    Private Sub tsmiBlockNumber_Click(sender As Object, e As EventArgs) Handles tsmiBlockNumber.Click
        Label2.Text = LocRM.GetString("sLbl83_fGTMGeolDok") & ":"
        Label11.Text = LocRM.GetString("sLbl84_fGTMGeolDok") & ":"
        Panel2.BackColor = System.Drawing.Color.Beige
        tsmiBTXNumber.Checked = False
        tsmiBlockNumber.Checked = True
        bBTXNumber = False
        tbMPFace.Text = ""
        tbMPFace.Enabled = False
        Label12.Enabled = False
        tbFreeLen.Text = ""
        Label60.Enabled = False
        tbFreeLen.Enabled = False
    End Sub

    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork
        Dim sUploadFolder As String
        ' The remote folder is resolved once and used for every file in sFileNamesUploaded.
        sUploadFolder = GetActualFTPFolderName("Geol_dok")


        'Kopiranje datotek na strežnik
        For Each sFileFullNameUploaded In sFileNamesUploaded
            Dim sFileNameUploaded As String = Path.GetFileName(sFileFullNameUploaded)
            Dim sPhotoNameUploaded As String = Path.GetFileNameWithoutExtension(sFileFullNameUploaded)

            Dim uriString As String = sFTPLinq & sUploadFolder & "/" & sFileNameUploaded

            ' Each file gets its own FTP request in passive mode with KeepAlive off, so the
            ' connection is not reused between files.
            Dim ftp As FtpWebRequest = WebRequest.Create(uriString)
            ftp.Method = WebRequestMethods.Ftp.UploadFile

            ftp.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            ftp.UsePassive = True
            ftp.KeepAlive = False

            Dim sreader As New StreamReader(sFileFullNameUploaded)

            Dim file_contents() As Byte = System.Text.Encoding.UTF8.GetBytes(sreader.ReadToEnd)

            sreader.Close()
            sreader.Dispose()

            ftp.ContentLength = file_contents.Length

            Dim data_to_upload() As Byte
            ' The raw file bytes are what get written to the request stream.
            data_to_upload = File.ReadAllBytes(sFileFullNameUploaded)

            Try

                Dim ftp_stream As System.IO.Stream
                ftp_stream = ftp.GetRequestStream

                Dim istream_length As Long = data_to_upload.Length

                ' The data is written in 1024-byte chunks, and progress is reported before each
                ' chunk in pBar units. For example, a 3000-byte file with Maximum 100 reports 0,
                ' 34 and 68, and the last chunk is 952 bytes.
                For ipos = 0 To istream_length Step 1024
                    ' Report progress.
                    bWorker.ReportProgress(ipos * pBar.Maximum / data_to_upload.Length)

                    Dim kolk_write As Integer = data_to_upload.Length - ipos
                    If kolk_write > 1024 Then kolk_write = 1024
                    ftp_stream.Write(data_to_upload, ipos, kolk_write)
                Next

                ftp_stream.Close()
                ftp_stream.Dispose()
            Catch ex As Exception
                Dim vh As New VersionHelper
                ' A failed transfer shows the error dialog and the loop moves on to the next file.
                Dim st As String = "Class: fGTMGeolDok; Sub: bWorker_DoWork, FileUri: " & uriString & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                Using fMessage = New fErrorMessage(ex.Message, ex.ToString, st)
                    fMessage.ShowDialog()
                End Using
            End Try

            ' Abort releases the request after each file, whether the upload succeeded or failed.
            ftp.Abort()

        Next

    End Sub

    Private Sub bWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bWorker.ProgressChanged

        ' The value is already scaled to pBar.Maximum by the worker, so it is assigned as is.
        pBar.Value = e.ProgressPercentage

    End Sub

    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        pBar.Value = 0
        tsslKec.Text = LocRM.GetString("sMsg38_fGTMGeolDok")
        ' Clearing the list means the next upload starts with only newly queued files.
        sFileNamesUploaded.Clear()
        Me.Refresh()

    End Sub

    Private Sub bWorkerSFTP_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        Dim client = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
        ' The status starts as "ok" and becomes "error" only when the combined upload task ends
        ' faulted.
        sSFTPstatus = "ok"

        Try
            Dim sUploadFolder = GetActualFTPFolderName("Geol_dok")

            client.Connect()

            Dim list = New List(Of Task)()
            ' Files are queued only when the argument is "upload". Otherwise the task list stays
            ' empty and WhenAll completes at once.
            If e.Argument = "upload" Then

                For Each i As String In sFileNamesUploaded
                    ' The remote path is built as "/" + sFTPSubDir + "/" + the resolved folder +
                    ' "/" + the file name.
                    Dim sUploadDesti As String = "/" & sFTPSubDir & "/" & sUploadFolder & "/"
                    Dim currFileDirParentFull As String = Path.GetDirectoryName(i)
                    Dim sFileName As String = Path.GetFileName(i)
                    list.Add(UploadFileAsync(i, sUploadDesti & sFileName, client))
                Next

            End If

            ' Wait rethrows if any upload fails. That exception is swallowed so the outcome is
            ' read from the task status instead.
            Dim whenAllTask = Task.WhenAll(list)
            Try
                whenAllTask.Wait()
            Catch
            End Try

            If whenAllTask.Status = TaskStatus.Faulted Then
                sSFTPstatus = "error"
            End If

            client.Disconnect()
        Catch ex As Exception
            Dim vh As New VersionHelper
            Dim st As String = "Class: fGTMGeolDok; Sub: bWorkerSFTP_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
            Using fMessage = New fErrorMessage(ex.Message, ex.ToString, st)
                fMessage.ShowDialog()
            End Using
            If client.IsConnected Then client.Disconnect()
        Finally
            ' The client is disposed on every path, after any disconnect.
            client.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each file runs as its own thread-pool task, and all tasks share the one connected client.
    ''' EndUploadFile blocks until the transfer ends and rethrows its error, which faults the task.
    ''' The overwrite flag is True, so existing remote files are replaced, and the Using block
    ''' closes the local stream afterwards.
    ''' </summary>
    Private Function UploadFileAsync(source As String, destination As String, client As SftpClient) As Task
        Return Task.Run(Sub()
                            Using s As New FileStream(source, FileMode.Open)
                                Dim asyncResult = client.BeginUploadFile(s, destination, True, Nothing, Nothing)
                                client.EndUploadFile(asyncResult)
                            End Using
                        End Sub)
    End Function

    ''' <summary>
    ''' The PDF menu item is shown only when the first selected row's file name has a pdf extension.
    ''' With no selection the exception is swallowed and the item keeps its previous visibility.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim menu As ContextMenuStrip
        menu = TryCast(sender, ContextMenuStrip)
        If menu IsNot Nothing Then
            Dim ctl As Control = menu.SourceControl
            Dim dgv As DataGridView = TryCast(ctl, DataGridView)
            If dgv IsNot Nothing Then

                Try
                    Dim dgvr As DataGridViewRow = dgv.SelectedRows(0)

                    If Path.GetExtension(dgvr.Cells(1).Value).ToLower().Contains("pdf") Then
                        tsmiViewPDF.Visible = True
                    Else
                        tsmiViewPDF.Visible = False
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub tsmiReload_Click(sender As Object, e As EventArgs) Handles tsmiReload.Click
        If dgvImages.SelectedRows.Count > 0 Then

            ' The image is cleared and the box repainted before the file in column 2 is loaded
            ' again through myGetImage.
            PictureBox1.Image = Nothing
            PictureBox1.BackColor = SystemColors.Control
            PictureBox1.Refresh()
            PictureBox1.Image = myGetImage(dgvImages.SelectedRows(0).Cells(2).Value)
        End If
    End Sub

    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        '"Delete Row" menu item from dgv context
        Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim cont As ContextMenuStrip = DirectCast(item.Owner, ContextMenuStrip)
        ' The grid is taken from the menu's source control, so this handler acts on whichever grid
        ' opened the menu. The new-row placeholder is never removed.
        Dim dgv As DataGridView = DirectCast(cont.SourceControl, DataGridView)
        For Each rRow As DataGridViewRow In dgv.SelectedRows
            If Not rRow.IsNewRow Then
                dgv.Rows.RemoveAt(rRow.Index)
            End If
        Next
    End Sub

    Private Sub tsmiDownload_Click(sender As Object, e As EventArgs) Handles tsmiDownload.Click
        ' A selected row is required here; the right-click handler ensures one when the click
        ' lands on a row.
        Dim selectedRow As DataGridViewRow = dgvImages.SelectedRows(0)

        Dim extension As String = Path.GetExtension(selectedRow.Cells(2).Value)
        extension = extension.TrimStart("."c)
        ' The filter is built from the file's own extension. For example, ".jpg" becomes "JPG
        ' Image (.jpg)|*.jpg".
        SaveFileDialog1.Filter = extension.ToUpper() & " Image (." & extension & ")|*." & extension
        SaveFileDialog1.InitialDirectory = Path.GetFullPath(Path.GetDirectoryName(selectedRow.Cells(2).Value))
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' An existing file at the target path is overwritten.
            File.Copy(selectedRow.Cells(2).Value, SaveFileDialog1.FileName, True)
        End If
    End Sub

    Private Sub tsmiViewPDF_Click(sender As Object, e As EventArgs) Handles tsmiViewPDF.Click
        Dim menuItem As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        If Not IsNothing(menuItem) Then
            Dim contextMenu As ContextMenuStrip = TryCast(menuItem.Owner, ContextMenuStrip)
            If Not IsNothing(contextMenu) Then
                Dim dgv As DataGridView = TryCast(contextMenu.SourceControl, DataGridView)

                Try
                    Dim dgvr As DataGridViewRow = dgv.SelectedRows(0)
                    'Kateri fajl je naložen
                    If Path.GetExtension(dgvr.Cells(1).Value).ToLower().Contains("pdf") Then
                        ' The PDF opens in whatever application the shell associates with it. Any
                        ' failure is swallowed.
                        Process.Start(dgvr.Cells(2).Value)
                    End If

                Catch ex As Exception
                End Try

            End If
        End If
    End Sub

    Private Sub ContextMenuStrip2_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip2.Opening
        ' Delete and copy are enabled only while the discontinuity grid has selected rows.
        If dgvDiskont.SelectedRows.Count > 0 Then
            tsmiDeleteRow.Enabled = True
            tsmiCopySelectedRow.Enabled = True
        Else
            tsmiDeleteRow.Enabled = False
            tsmiCopySelectedRow.Enabled = False
        End If
    End Sub

    Private Sub tsmiDeleteRow_Click(sender As Object, e As EventArgs) Handles tsmiDeleteRow.Click
        '"Delete Row" menu item from dgv context
        Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim cont As ContextMenuStrip = DirectCast(item.Owner, ContextMenuStrip)
        Dim dgv As DataGridView = DirectCast(cont.SourceControl, DataGridView)
        For Each rRow As DataGridViewRow In dgv.SelectedRows
            If Not rRow.IsNewRow Then
                dgv.Rows.RemoveAt(rRow.Index)
            End If
        Next

    End Sub

    Private Sub tsmiInsertRow_Click(sender As Object, e As EventArgs) Handles tsmiInsertRow.Click
        'Table "Discontinuities"
        bRowAddedContext = True
        For Each rRow As DataGridViewRow In dgvDiskont.SelectedRows
            ' Each insert places one blank row at the selected row's index, which pushes the
            ' selected row down.
            dgvDiskont.Rows.Insert(rRow.Index, 1)
        Next
    End Sub

    Private Sub tsmiCopySelectedRow_Click(sender As Object, e As EventArgs) Handles tsmiCopySelectedRow.Click
        'Copy selected row into clipboard
        dgvDiskont.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim dho As DataObject = Me.dgvDiskont.GetClipboardContent()
        Clipboard.SetDataObject(dho, True)
    End Sub

End Class
