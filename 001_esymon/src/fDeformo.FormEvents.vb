Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports ZedGraph

Partial Public Class fDeformo
    Inherits System.Windows.Forms.Form

#Region "Form_Events"

    ''' <summary>
    ''' S OID objektu (větším než 0) načte jeho údaje, měření do profilu a dokumenty; jinak zůstane formulář prázdný.
    ''' Stav "v provozu" mohou měnit jen role Supervizor, Master a Localadmin.
    ''' </summary>
    Private Sub fDeformo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = LocRM.GetString("sLbl1_fDeformoEdit")
        tpDeformo.Text = LocRM.GetString("sLbl1_fDeformoEdit")
        tpDoku.Text = LocRM.GetString("sLbl43_fBHinfo")
        tpProfile.Text = LocRM.GetString("sLbl1_fInklino")
        tpInput.Text = LocRM.GetString("sLbl7_fInklino")
        Label4.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & "):"
        Label6.Text = LocRM.GetString("Depth") & " (m):"
        Label2.Text = LocRM.GetString("myDate") & ":"
        Label3.Text = LocRM.GetString("Parameter") & ":"
        gbView.Text = LocRM.GetString("sLbl3_fInklino")
        gbDates.Text = LocRM.GetString("myDate")
        Label8.Text = LocRM.GetString("From") & ":"
        Label7.Text = LocRM.GetString("myTo") & ":"
        cmCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        cmCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")
        Label29.Text = LocRM.GetString("sLbl49_fBHinfo")
        btUploadDoc.Text = LocRM.GetString("sMsg37_fBHinfo")
        tsmiDelete.Text = LocRM.GetString("Delete")
        myStatusLabel.Text = LocRM.GetString("Ready")

        tsmiOperating.Items.Add(LocRM.GetString("Operating"))
        tsmiOperating.Items.Add(LocRM.GetString("Non_operating"))
        tsmiOperating.Enabled = iOID > 0 AndAlso (UserRole = "Supervizor" Or UserRole = "Master" Or UserRole = "Localadmin")
        ' The date filter is switched on only for the view of one parameter, after the data are loaded.
        gbDates.Enabled = False

        If iOID > 0 Then
            Cursor.Current = Cursors.WaitCursor
            ' GetObjectInfo returns name, depth and reference level at indexes 0 to 2.
            Dim lInfo As List(Of String) = GetObjectInfo()
            sBoreholeName = lInfo(0)
            tbDepth.Text = lInfo(1)
            tbRL.Text = lInfo(2)
            Me.Text = Me.Text & ": " & sBoreholeName
            If IsNumeric(lInfo(1)) Then dDepth = CDbl(lInfo(1))
            ReadParameters(LangName)
            ZiskejTabulkuDat()
            ZjistiAreaTypMonit()
            NactiDokumenty()
        End If

        bUploading = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The progress bar is as wide as the right panel of the split container on the current tab, less 15 px.
    ''' </summary>
    Private Sub fDeformo_Resize(sender As Object, e As EventArgs) Handles Me.Resize, TabControl1.SelectedIndexChanged, SplitContainer1.SplitterMoved, SplitContainer7.SplitterMoved
        Dim sc As SplitContainer = If(TabControl1.SelectedTab Is tpDoku, SplitContainer7, SplitContainer1)
        myProgressBar.Width = sc.Width - sc.SplitterDistance - 15
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Index 0 writes Operating = 1 and index 1 writes 0, unless the form is still loading.
    ''' </summary>
    Private Sub tsmiOperating_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsmiOperating.SelectedIndexChanged
        If bUploading OrElse iOID <= 0 Then Exit Sub
        Dim cmd As New MySqlCommand("UPDATE Objects_pnts SET Operating = @Operating WHERE OID = @OID;", conn)
        cmd.Parameters.AddWithValue("@Operating", If(tsmiOperating.SelectedIndex = 1, 0, 1))
        cmd.Parameters.AddWithValue("@OID", iOID)
        conn.Open()
        cmd.ExecuteNonQuery()
        conn.Close()
        sAreasEdited.Add(New List(Of String) From {sArea, sMonitor})
    End Sub

#End Region

#Region "Profile"

    ''' <summary>
    ''' Shows the differential or integral readings (rbDifferential) in dgvProfile: with only a parameter chosen one
    ''' column per date and the date filter on, with only a date one column per parameter, with both one column.
    ''' </summary>
    Private Sub cbDate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate.SelectedIndexChanged, cbParameter.SelectedIndexChanged
        If IsNothing(dsInputTables) OrElse dsInputTables.Tables.Count < 2 Then Exit Sub
        Dim sDate As String = Convert.ToString(cbDate.SelectedItem), sParam As String = Convert.ToString(cbParameter.SelectedItem)
        If sDate = "" AndAlso sParam = "" Then Exit Sub
        Dim sFilter As String = If(sDate = "", "", "myDate = '" & sDate & "'")
        If sParam <> "" Then sFilter = If(sFilter = "", "", sFilter & " AND ") & "Parameter = '" & sParam.Replace("'", "''") & "'"
        Dim oRows() As DataRow = dsInputTables.Tables(If(rbDifferential.Checked, "Differential", "Integral")).Select(sFilter)
        If oRows.Count = 0 Then Exit Sub
        Dim dt As DataTable = New Pivot(oRows.CopyToDataTable).PivotData("Depth", "ValPar", AggregateFunction.First, If(sParam = "", "Parameter", "myDate_str"))
        gbDates.Enabled = sDate = ""
        If sDate = "" Then dtProfileData = dt
        dgvProfile.DataSource = Nothing
        dgvProfile.DataSource = dt
        If sDate = "" Then
            dtpFrom.Value = dMinDate
            dtpTo.Value = dMaxDate
        End If
    End Sub

    Private Sub rbDifferential_CheckedChanged(sender As Object, e As EventArgs) Handles rbDifferential.CheckedChanged
        cbDate_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Keeps the date columns (named yyyy-MM-dd_HH-mm-ss) of dtProfileData that fall between the two pickers.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged, dtpTo.ValueChanged
        If Not gbDates.Enabled OrElse IsNothing(dtProfileData) OrElse dtpFrom.Value > dtpTo.Value Then Exit Sub
        Dim dt As DataTable = dtProfileData.Copy
        For i As Integer = dt.Columns.Count - 1 To 1 Step -1
            Dim d As Date = Date.ParseExact(dt.Columns(i).ColumnName, "yyyy-MM-dd_HH-mm-ss", CultureInfo.InvariantCulture)
            If d < dtpFrom.Value OrElse d > dtpTo.Value Then dt.Columns.RemoveAt(i)
        Next
        If dt.Columns.Count < 2 Then
            MsgBox(LocRM.GetString("sMsg4_fInklino"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fDeformoEdit"))
            Exit Sub
        End If
        dgvProfile.DataSource = Nothing
        dgvProfile.DataSource = dt
    End Sub

    ''' <summary>
    ''' Every rebind of the grid redraws the profile.
    ''' </summary>
    Private Sub dgvProfile_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvProfile.DataSourceChanged
        If IsNothing(dgvProfile.DataSource) Then Exit Sub
        For Each col As DataGridViewColumn In dgvProfile.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dgvProfile.Columns(0).HeaderText = LocRM.GetString("Depth")
        DrawProfileGraph_vertical(zgProfile, dgvProfile.DataSource, sBoreholeName)
    End Sub

    Private Sub cmCopyHead_Click(sender As Object, e As EventArgs) Handles cmCopyHead.Click, cmCopyNoHead.Click
        Dim dgv As DataGridView = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl
        dgv.ClipboardCopyMode = If(sender Is cmCopyHead, DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText, DataGridViewClipboardCopyMode.EnableWithoutHeaderText)
        Dim dataObj As DataObject = dgv.GetClipboardContent
        If dataObj IsNot Nothing Then Clipboard.SetDataObject(dataObj)
    End Sub

    Private Sub zgProfile_ContextMenuBuilder(sender As ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles zgProfile.ContextMenuBuilder
        menuStrip.Items.Add(New ToolStripMenuItem("Set Range of X-axis", Nothing, AddressOf SetRangeZedGraphControl) With {.Name = "set_range_X_axis", .Tag = "set_range_X_axis"})
        menuStrip.Items.Add(New ToolStripMenuItem("Set Graph Colors", Nothing, AddressOf SetGraphColor) With {.Name = "set_graph_colors", .Tag = "set_graph_colors"})
        menuStrip.Items.Add(New ToolStripMenuItem("Set Header Text", Nothing, AddressOf SetHeaderText) With {.Name = "set_header_text", .Tag = "set_header_text"})
    End Sub

#End Region

#Region "Documents"

    ''' <summary>
    ''' Stáhne dokumenty objektu do složky Stažené soubory, vypíše je do dgvImages a ukáže náhled prvního.
    ''' Bez dokumentů nabídne jejich správu (ne čtenáři).
    ''' </summary>
    Private Sub NactiDokumenty()
        Dim da As New MySqlDataAdapter("SELECT Doc_link FROM Documents WHERE OID = @OID;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
        Dim dt As New DataTable
        da.Fill(dt)
        SestavImgTab()
        If dt.Rows.Count = 0 Then
            If UserRole <> "Reader" Then btUploadDoc.Enabled = True
            Exit Sub
        End If
        lFileNamesDownload = dt.Rows.Cast(Of DataRow).Select(Function(r) r("Doc_link").ToString).Distinct.ToList
        sFilePathDownload = KnownFolders.GetPath(KnownFolder.Downloads)
        bWorkerSFTP.RunWorkerAsync("download")
        ' The worker reports back on this thread, so the loop pumps messages until it is done.
        While bWorkerSFTP.IsBusy
            myProgressBar.Increment(1)
            System.Threading.Thread.Sleep(50)
            Application.DoEvents()
        End While
        myProgressBar.Value = 0
        myStatusLabel.Text = LocRM.GetString(If(sSFTPstatus = "error", "sMsg9_fDocuments", "sMsg2_fExportGeolDok"))
        PridejSoubory(lFileNamesDownload.Select(Function(s) Path.Combine(sFilePathDownload, Path.GetFileName(s))).ToList)
        Try
            pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row (name, date, size in kB, local path) for each local file that exists.
    ''' </summary>
    Private Sub PridejSoubory(ByVal lFiles As List(Of String))
        For Each sFile As String In lFiles
            If File.Exists(sFile) Then dgvImages.Rows.Add(Path.GetFileName(sFile), File.GetLastWriteTime(sFile), Math.Round(New FileInfo(sFile).Length / 1000, 0), sFile)
        Next
    End Sub

    Private Sub btUploadDoc_Click(sender As Object, e As EventArgs) Handles btUploadDoc.Click
        Dim fDocs As New fAddDocs(sArea, sMonitor, New List(Of String) From {sBHname})
        fDocs.ShowDialog()
        If fDocs.DocumentsEdited Then NactiDokumenty()
    End Sub

    Private Sub dgvImages_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvImages.CellContentClick
        ' Column 3 holds the local path, opened with its associated program.
        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 Then Process.Start(dgvImages.Rows(e.RowIndex).Cells(3).Value.ToString)
    End Sub

    Private Sub dgvImages_SelectionChanged(sender As Object, e As EventArgs) Handles dgvImages.SelectionChanged
        ' A file that is no image leaves the previous picture shown.
        Try
            If dgvImages.CurrentRow IsNot Nothing Then pbBHinfo.Image = myGetImage(CStr(dgvImages.CurrentRow.Cells(3).Value))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvImages_RowsAdded(sender As Object, e As EventArgs) Handles dgvImages.RowsAdded, dgvImages.RowsRemoved
        For Each oRow As DataGridViewRow In dgvImages.Rows
            oRow.HeaderCell.ContextMenuStrip = cmsDelFile
            oRow.ContextMenuStrip = cmsDelFile
        Next
    End Sub

    Private Sub dgvImages_DragEnter(sender As Object, e As DragEventArgs) Handles dgvImages.DragEnter
        e.Effect = If(e.Data.GetDataPresent(DataFormats.FileDrop), DragDropEffects.Copy, DragDropEffects.None)
    End Sub

    ''' <summary>
    ''' Uploads the dropped files into the documents folder (FTP by bWorker, SFTP by bWorkerSFTP) and links them to
    ''' the object in Documents. Declining to overwrite any existing file cancels the whole drop.
    ''' </summary>
    Private Sub dgvImages_DragDrop(sender As Object, e As DragEventArgs) Handles dgvImages.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) OrElse Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub
        myStatusLabel.Text = LocRM.GetString("sMsg10_fDocuments")
        StatusStrip1.Refresh()
        Dim sFolder As String = GetActualFTPFolderName("Dokumenty")
        Dim fLink = Function(sFile As String) If(sFTPType.ToLower = "ftp", sFTPLinq & sFolder & "/", "/" & sFolder & "/") & Path.GetFileName(sFile)
        sFileNamesUploaded.Clear()
        For Each sFile As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
            If CheckIfFtpFileExists(fLink(sFile)) AndAlso MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(sFile) & " " & LocRM.GetString("sMsg37_fConvergence"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fDeformoEdit")) <> MsgBoxResult.Yes Then
                myStatusLabel.Text = LocRM.GetString("Ready")
                Exit Sub
            End If
            sFileNamesUploaded.Add(sFile)
        Next
        If dgvImages.Columns.Count = 0 Then SestavImgTab()
        myProgressBar.Maximum = 100
        myProgressBar.Value = 0
        If sFTPType.ToLower = "ftp" Then
            ' The rows are added when the worker completes.
            bWorker.RunWorkerAsync()
        Else
            bWorkerSFTP.RunWorkerAsync("upload")
            While bWorkerSFTP.IsBusy
                myProgressBar.Increment(1)
                System.Threading.Thread.Sleep(50)
                Application.DoEvents()
            End While
            myProgressBar.Value = 0
            myStatusLabel.Text = LocRM.GetString(If(sSFTPstatus = "error", "sMsg11_fDocuments", "sMsg12_fDocuments"))
            PridejSoubory(sFileNamesUploaded)
        End If
        Try
            conn.Open()
            For Each sFile As String In sFileNamesUploaded
                Dim cmd As New MySqlCommand("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate) " &
                                            "SELECT @DocLink, @DocName, OID, Short_name, Area, Type, @EditedDate FROM Objects_pnts WHERE OID = @OID;", conn)
                cmd.Parameters.AddWithValue("@DocLink", fLink(sFile))
                cmd.Parameters.AddWithValue("@DocName", Path.GetFileNameWithoutExtension(sFile))
                cmd.Parameters.AddWithValue("@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                cmd.Parameters.AddWithValue("@OID", iOID)
                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            Dim vh As New VersionHelper
            Using fEM As New fErrorMessage(ex.Message, ex.ToString, "Class: fDeformo; Sub: dgvImages_DragDrop, INSERT INTO Documents, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                fEM.ShowDialog()
            End Using
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' FTP upload of sFileNamesUploaded off the UI thread; progress is the share of files sent.
    ''' </summary>
    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork
        UploadFilesFtp(sFileNamesUploaded, bWorker)
    End Sub

    Private Sub bWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bWorker.ProgressChanged
        myProgressBar.Value = Math.Min(e.ProgressPercentage, myProgressBar.Maximum)
    End Sub

    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        myProgressBar.Value = 0
        If e.Error IsNot Nothing Then
            Dim vh As New VersionHelper
            Using fEM As New fErrorMessage(e.Error.Message, e.Error.ToString, "Class: fDeformo; Sub: bWorker_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                fEM.ShowDialog()
            End Using
        End If
        myStatusLabel.Text = LocRM.GetString(If(e.Error Is Nothing, "sMsg12_fDocuments", "sMsg11_fDocuments"))
        StatusStrip1.Refresh()
        PridejSoubory(sFileNamesUploaded)
    End Sub

    ''' <summary>
    ''' Document transfer off the UI thread: argument "upload" sends sFileNamesUploaded by SFTP into the documents
    ''' folder, anything else downloads lFileNamesDownload (FTP or SFTP, by DownloadFile) into sFilePathDownload.
    ''' The result is left in sSFTPstatus ("ok" or "error").
    ''' </summary>
    Private Sub bWorkerSFTP_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        sSFTPstatus = "ok"
        If CStr(e.Argument) <> "upload" Then
            For Each sLink As String In lFileNamesDownload
                If DownloadFile(sLink, Path.Combine(sFilePathDownload, Path.GetFileName(sLink))) = "error" Then sSFTPstatus = "error"
            Next
            Exit Sub
        End If
        Try
            Dim sDir As String = "/" & sFTPSubDir & "/" & GetActualFTPFolderName("Dokumenty") & "/"
            Using client As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                client.Connect()
                For Each sFile As String In sFileNamesUploaded
                    Using fs As FileStream = File.OpenRead(sFile)
                        client.UploadFile(fs, sDir & Path.GetFileName(sFile), True)
                    End Using
                Next
            End Using
        Catch ex As Exception
            sSFTPstatus = "error"
            Dim vh As New VersionHelper
            Using fEM As New fErrorMessage(ex.Message, ex.ToString, "Class: fDeformo; Sub: bWorkerSFTP_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                fEM.ShowDialog()
            End Using
        End Try
    End Sub

#End Region

End Class
