' Uploads files dropped onto the documents grid to an FTP or SFTP folder, records them in the
' Documents table, and deletes selected documents again through the grid's context menu. The drop
' handler fills the shared list sFileNamesUploaded. It then starts one of two background workers
' and inserts one Documents row for each file and each object in intOIDs. The delete handler runs
' in a fixed order: it queries Documents by name, refuses if any match belongs to an object
' outside intOIDs, removes the remote files, deletes the rows by DID, logs to Deleted_data and
' only then removes the grid rows. The remaining members handle web-client progress, closing the
' form, mapping chart types and filling a parameter list for a material.
Imports System.IO
Imports System.ComponentModel
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Data
Imports Renci.SshNet
Imports System.Net
Imports System.Threading
Imports Microsoft.Reporting.WinForms
Imports MapWinGIS

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts only file drops, and asks for confirmation when strBHs holds more than one entry.
    ''' Each dropped file becomes a remote path that is checked for an existing file before the
    ''' upload starts.
    ''' </summary>
    Private Sub dgvImages_DragDrop(sender As Object, e As DragEventArgs) Handles dgvImages.DragDrop

        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
            Exit Sub
        ElseIf strBHs.Count > 1 Then
            If MsgBox(LocRM.GetString("sMsg40_fBHinfo"), vbYesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = vbNo Then
                Exit Sub
            End If
        End If

        If CheckAndUpdateMySQLConnection(conn) = False Then
            Exit Sub
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg10_fDocuments")
        StatusStrip1.Refresh()

        Cursor.Current = Cursors.WaitCursor

        Dim sFTPFolderName As String = GetActualFTPFolderName("Dokumenty")
        Dim sURI As String

        ' Cleared so that the Documents inserts below cover only the files from this drop.
        sFileNamesUploaded.Clear()

        Dim sFiles As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim sNamesSelect As String = "In ("
        For Each MyFile As String In sFiles
            sNamesSelect += "'" & Path.GetFileNameWithoutExtension(MyFile) & "', "

            ' FTP paths carry the full sFTPLinq prefix, while SFTP paths are server-relative and
            ' start with "/". The same rule is applied again when Doc_link is stored, and the
            ' delete handler later passes that stored value back to CheckIfFtpFileExists and
            ' DeleteFile.
            If sFTPType.ToLower = "ftp" Then
                sURI = sFTPLinq & sFTPFolderName & "/" & Path.GetFileName(MyFile)
            Else 'predpostavimo da gre res za SFTP, ker smo tako testirali npr. s pMutil
                sURI = "/" & sFTPFolderName & "/" & Path.GetFileName(MyFile)
            End If

            'prej uporabljal klasični Upload, ki tega tudi testa ne počne
            If CheckIfFtpFileExists(sURI) = True Then
                ' Confirming the overwrite keeps the file in the list. Declining aborts the whole
                ' drop, including files already accepted earlier in the loop, so nothing is
                ' uploaded or inserted.
                If MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(MyFile) & " " & LocRM.GetString("sMsg37_fConvergence"), vbYesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = vbYes Then
                    sFileNamesUploaded.Add(MyFile)
                Else
                    ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
                    StatusStrip1.Refresh()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If
            Else
                sFileNamesUploaded.Add(MyFile)
            End If

        Next MyFile
        ' Trims the trailing ", " and closes the list, so dropping a.pdf and b.jpg gives In ('a',
        ' 'b').
        sNamesSelect = Strings.Left(sNamesSelect, Len(sNamesSelect) - 2) & ")"

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        ' SestavImgTab is called only while the grid still has no columns.
        If dgvImages.Columns.Count = 0 Then
            SestavImgTab()
        End If

        If sFTPType.ToLower = "ftp" Then
            ' The FTP branch starts bWorker and does not wait for it, so the database inserts
            ' below run at once.
            bWorker.RunWorkerAsync()
        Else 'predpostavimo da gre res za SFTP, ker smo tako testirali npr. s pMutil

            ' Sums the byte sizes of the accepted files and skips any negative value returned by
            ' ReturnLocalFileSize.
            Dim dFileSize As Long = 0
            For Each myFile As String In sFileNamesUploaded
                Dim dThisFileSize As Long = ReturnLocalFileSize(myFile)

                If dThisFileSize >= 0 Then
                    dFileSize += dThisFileSize
                End If
            Next
            ' 1024 ^ 2 is evaluated first, giving whole megabytes rounded by CType. For example,
            ' 5,242,880 bytes gives 5, and anything under half a megabyte gives 0, which makes
            ' each sleep below zero milliseconds.
            Dim iVseckuSize As Long = CType(dFileSize / 1024 ^ 2, Long)

            Dim myInfo1 As New BGWorkerObject
            myInfo1.sDownUp = "upload"

            bWorkerSFTP.WorkerReportsProgress = True
            bWorkerSFTP.RunWorkerAsync(myInfo1)

            ' Keeps the UI thread in a loop until the SFTP worker finishes. Each pass advances the
            ' bar by one, sleeps iVseckuSize * dSleepFatorSFTP milliseconds and pumps messages so
            ' the form repaints. For example, 5 MB with a factor of 20 waits 100 ms per step, and
            ' Increment stops at the Maximum of 100.
            While bWorkerSFTP.IsBusy = True
                ProgressBar1.Increment(1)
                Thread.Sleep(iVseckuSize * dSleepFatorSFTP)
                Application.DoEvents()
            End While

            ProgressBar1.Value = 0

            ' sSFTPstatus is read only after the worker has stopped, so the status text reflects
            ' the finished upload.
            If sSFTPstatus = "error" Then
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg11_fDocuments")
            Else
                ToolStripStatusLabel1.Text = LocRM.GetString("sMsg12_fDocuments")
            End If
            StatusStrip1.Refresh()

        End If

        ' Holds the statement currently being run, so the error caption shows which SQL failed.
        Dim sLastSQL As String: sLastSQL = ""

        For Each myItem In sFileNamesUploaded
            Dim sTempFilenameWOPath As String: sTempFilenameWOPath = Path.GetFileName(myItem)
            Dim sTempFilenameWOExt As String: sTempFilenameWOExt = Path.GetFileNameWithoutExtension(myItem)

            Dim sURIreal As String: sURIreal = sFTPLinq & sFTPFolderName & "/" & sTempFilenameWOPath
            ' Must match the path rule used for the existence check above, because this value is
            ' stored as Doc_link.
            If sFTPType.ToLower = "ftp" Then
                sURIreal = sFTPLinq & sFTPFolderName & "/" & sTempFilenameWOPath
            Else 'predpostavimo da gre res za SFTP, ker smo tako testirali npr. s pMutil
                sURIreal = "/" & sFTPFolderName & "/" & sTempFilenameWOPath
            End If

            'upišem datoteke v Documents
            Try
                ' The objects are re-read for each file, and only OIDs from intOIDs that exist in
                ' Objects_pnts receive rows. For example, two files and three found objects give
                ' six inserts.
                sLastSQL = "SELECT OID, Short_name, Area, Type FROM Objects_pnts WHERE OID In(" & String.Join(", ", intOIDs) & ");"
                Dim dataAdapterOID As New MySqlDataAdapter(sLastSQL, conn)
                Dim dataTableOID As New DataTable
                dataTableOID.Clear()
                ' Fill opens and closes the connection itself when it is closed, so the explicit
                ' Open below is needed for the insert loop.
                dataAdapterOID.Fill(dataTableOID)

                conn.Open()
                For k As Integer = 0 To dataTableOID.Rows.Count - 1 'ni važno če je vseh tu zapisanih OID-jev...
                    sLastSQL = "INSERT INTO Documents (DID, Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate) VALUES (null, @Doc_link, @Doc_name, @OID, @Short_name, @Area, @Type, @EditedDate);"
                    Dim command As MySqlCommand = New MySqlCommand(sLastSQL, conn)
                    command.Parameters.AddWithValue("@Doc_link", sURIreal)
                    command.Parameters.AddWithValue("@Doc_name", sTempFilenameWOExt)
                    command.Parameters.AddWithValue("@OID", dataTableOID.Rows(k).Item("OID"))
                    command.Parameters.AddWithValue("@Short_name", dataTableOID.Rows(k).Item("Short_name").ToString)
                    command.Parameters.AddWithValue("@Area", dataTableOID.Rows(k).Item("Area").ToString)
                    command.Parameters.AddWithValue("@Type", dataTableOID.Rows(k).Item("Type").ToString)
                    ' EditedDate is sent as local time text in MySQL DATETIME layout.
                    command.Parameters.AddWithValue("@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    command.ExecuteNonQuery()
                Next
                conn.Close()
            Catch ex As Exception
                Dim oVersionHelper As New VersionHelper
                Dim sVersion As String: sVersion = oVersionHelper.GetCurrentVersion()

                Dim sMsgCaption As String: sMsgCaption = "Class: fBHinfo; Sub: dgvImages_DragDrop, SQL: " & sLastSQL & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & sVersion
                Using fEM = New fErrorMessage(ex.Message, ex.ToString, sMsgCaption)
                    fEM.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
            End Try

        Next

        ' Only the SFTP branch has finished uploading by this point, so only it refreshes the grid
        ' here.
        If sFTPType.ToLower = "sftp" Then AddDocsToDGV() 'ta zagotovo ne deluje v threadu

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reassigns cmsDelFile to every row and header each time rows are added, not just to the new
    ''' rows.
    ''' </summary>
    Private Sub dgvImages_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvImages.RowsAdded

        For Each oRow As DataGridViewRow In dgvImages.Rows
            oRow.HeaderCell.ContextMenuStrip = cmsDelFile
            oRow.ContextMenuStrip = cmsDelFile
        Next

    End Sub

    ''' <summary>
    ''' After a removal, only the header cells get the menu reassigned.
    ''' </summary>
    Private Sub dgvImages_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvImages.RowsRemoved

        For Each oRow As DataGridViewRow In dgvImages.Rows
            oRow.HeaderCell.ContextMenuStrip = cmsDelFile
        Next

    End Sub

    ''' <summary>
    ''' Converts the byte counts to Double through their string form and truncates the percentage.
    ''' For example, 512 of 2048 bytes sets the bar to 25.
    ''' </summary>
    Private Sub client_ProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs)
        Dim received As Double = Double.Parse(e.BytesReceived.ToString)
        Dim total As Double = Double.Parse(e.TotalBytesToReceive.ToString)
        Dim percentage As Double = received / total * 100

        ProgressBar1.Value = Integer.Parse(Math.Truncate(percentage).ToString())

    End Sub
    ''' <summary>
    ''' Resets the status and progress bar, and re-enables the upload button unless the user's role
    ''' is Reader.
    ''' </summary>
    Private Sub client_DownloadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg5_fDocuments")
        ProgressBar1.Value = 0

        'tole je zato ker okrog dokumentov tudi če je v moduli otvorjen je sprejet še upload ali brisanje dokumenta. ... In okrog delov za izpis poročila na razpolago tudi Documents report, kjer naštavamo tudi okrog path-e 2020-05-13
        If UserRole <> "Reader" Then btUploadDoc.Enabled = True
    End Sub

    ''' <summary>
    ''' Finds the grid through the menu's SourceControl, so any grid using this menu works. Column 0
    ''' of each selected row, other than the new-row placeholder, is taken as a file name.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click

        Dim myMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim mySourceMenu As ContextMenuStrip = myMenuItem.Owner
        Dim thisDGV As DataGridView = mySourceMenu.SourceControl

        If thisDGV.SelectedRows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg42_fBHinfo"), vbExclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
            Exit Sub
        End If

        Dim sMsg As String: sMsg = LocRM.GetString("sMsg39_fBHinfo") & ":" & vbCrLf
        For Each selrow As DataGridViewRow In thisDGV.SelectedRows
            If selrow.IsNewRow = False Then
                sMsg += selrow.Cells(0).Value & vbCrLf
            End If
        Next
        sMsg += "?"

        If MsgBox(sMsg, vbYesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = vbNo Then
            Exit Sub
        End If

        'naenkrat zbrišemo samo vse vrstice

        If CheckAndUpdateMySQLConnection(conn) = False Then
            Exit Sub
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg14_fDocuments")
        StatusStrip1.Refresh()

        Cursor.Current = Cursors.WaitCursor

        'pripravimo where...
        Dim sNamesSelect As String = "In ("
        Dim sNames As String = ""
        Dim lNameValues As New List(Of String)
        For Each selrow As DataGridViewRow In thisDGV.SelectedRows
            If selrow.IsNewRow = False Then
                ' Builds numbered parameters, so two rows give In (@n0, @n1) after the trim below.
                sNamesSelect += "@n" & lNameValues.Count & ", "
                ' Names are matched without extension because Doc_name is stored that way. Files
                ' that differ only in extension therefore share a Doc_name and are matched
                ' together.
                lNameValues.Add(Path.GetFileNameWithoutExtension(CType(selrow.Cells(0).Value, String)))
                sNames += selrow.Cells(0).Value & ", "
            End If
        Next
        ' When only the new-row placeholder was selected, there is nothing to delete and the
        ' handler stops before querying.
        If lNameValues.Count = 0 Then
            ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        sNamesSelect = Strings.Left(sNamesSelect, Len(sNamesSelect) - 2) & ")"
        sNames = Strings.Left(sNames, Len(sNames) - 2)

        'najprej ugotovim kaj so pravzaprav OID-ji slik, ki se v bazi pojavljajo
        Dim sSQL As String
        sSQL = "SELECT DID, Doc_link, Doc_name, OID, Short_name FROM Documents WHERE Doc_name " & sNamesSelect & ";"
        Dim dataAdapter As New MySqlDataAdapter(sSQL, conn)
        For n As Integer = 0 To lNameValues.Count - 1
            dataAdapter.SelectCommand.Parameters.AddWithValue("@n" & n, lNameValues(n))
        Next
        Dim dataTable As New DataTable

        dataTable.Clear()
        dataAdapter.Fill(dataTable)

        If dataTable.Rows.Count > 0 Then

            Dim SetIntOIDs As New List(Of Integer)
            For i As Integer = 0 To dataTable.Rows.Count - 1
                SetIntOIDs.Add(dataTable.Rows(i)("OID"))
            Next
            ' Distinct OIDs of every matched document, reused later for the Deleted_data log.
            SetIntOIDs = SetIntOIDs.Distinct.ToList

            ' Lists OIDs that match but are not in intOIDs. Any such OID aborts the whole delete
            ' before anything is removed.
            Dim lForeignOIDs As List(Of Integer) = SetIntOIDs.Except(intOIDs).ToList

            If lForeignOIDs.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg41_fBHinfo"), vbExclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            'najprej izbrišemo sfiles na spletu - in nato še zapise v bazi
            Dim sTempFilenames As String: sTempFilenames = "In ("

            ' A remote file is deleted only if it still exists, but its DID is collected either
            ' way, so the database row is removed even when the file is already gone.
            For i As Integer = 0 To dataTable.Rows.Count - 1
                'preverim če je datoteka res na SFTP, če je nismo še kdo drug izbrisal vmes...
                If CheckIfFtpFileExists(dataTable.Rows(i)("Doc_link")) = True Then
                    DeleteFile(dataTable.Rows(i)("Doc_link"))

                End If

                sTempFilenames += dataTable.Rows(i)("DID") & ", "
            Next
            ' For example, DIDs 7 and 9 give In (7, 9).
            sTempFilenames = Strings.Left(sTempFilenames, Len(sTempFilenames) - 2) & ")"

            ' The remote files are already gone at this point. If this DELETE fails, the handler
            ' exits and the grid rows remain.
            sSQL = "DELETE FROM Documents WHERE DID " & sTempFilenames & ";"
            Dim command As MySqlCommand = New MySqlCommand(sSQL, conn)
            Try
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()
            Catch ex As Exception
                Dim oVersionHelper As New VersionHelper
                Dim sVersion As String: sVersion = oVersionHelper.GetCurrentVersion()

                Dim sMsgCaption As String: sMsgCaption = "Class: fBHinfo; Sub: tsmiDelete_Click, SQL: " & sSQL & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & sVersion
                Using fEM = New fErrorMessage(ex.Message, ex.ToString, sMsgCaption)
                    fEM.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End Try

            ' This log insert runs only after the DELETE above succeeded.
            sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'Documents', @myColumn, @Record, @myDate );"
            Try
                command = New MySqlCommand(sSQL, conn)
                command.Parameters.AddWithValue("@myUser", UserName)
                command.Parameters.AddWithValue("@Area", AreaName)
                ' Logs the distinct OIDs together with the displayed names of the selected rows.
                command.Parameters.AddWithValue("@myColumn", "OID: " & String.Join(", ", SetIntOIDs))
                command.Parameters.AddWithValue("@Record", "Files: " & sNames)
                command.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()
            Catch ex As Exception
                Dim oVersionHelper As New VersionHelper
                Dim sVersion As String: sVersion = oVersionHelper.GetCurrentVersion()

                Dim sMsgCaption As String: sMsgCaption = "Class: fBHinfo; Sub: tsmiDelete_Click, SQL: " & sSQL & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & sVersion
                Using fEM = New fErrorMessage(ex.Message, ex.ToString, sMsgCaption)
                    fEM.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
            End Try

            ' Runs only when Documents matched. When nothing matched, the grid is unchanged, yet
            ' the status text below is still set.
            For Each oselected As DataGridViewRow In thisDGV.SelectedRows
                If oselected.IsNewRow = False Then
                    thisDGV.Rows.RemoveAt(oselected.Index)
                End If
            Next

        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg15_fDocuments")
        StatusStrip1.Refresh()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Removes duplicate entries from lAreaMonitor when the form closes.
    ''' </summary>
    Private Sub fBHinfo_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        'pa avto update pri zapiranju obrazca...
        lAreaMonitor = lAreaMonitor.Distinct.ToList

    End Sub

    ''' <summary>
    ''' Maps 0, 1 and 2 to chart type names, and any other value to "unknown".
    ''' </summary>
    Private Function GetChartType(ByVal iOrder As Byte) As String

        'curve
        'curve_filled
        'bar
        Select Case iOrder
            Case 0
                GetChartType = "curve"
            Case 1
                GetChartType = "curve_filled"
            Case 2
                GetChartType = "bar"

            Case Else
                GetChartType = "unknown"
        End Select

    End Function

    ''' <summary>
    ''' Fills the ListView with PID, name and unit for each parameter of myMaterial, sorted by Ord.
    ''' The unit column is chosen by the MID of the first Material row: 1 reads column 4, 2 reads
    ''' column 5 and 3 reads column 6, and any other MID leaves the text empty. At least one
    ''' Material row must exist, because Rows(0) is read unconditionally.
    ''' </summary>
    Private Sub SelectParam(ByVal myListView As ListView, ByVal myMaterial As String)

        Dim item1 As New ListViewItem

        Dim myImageList1 As ImageList = New ImageList(), myImageList2 As ImageList = New ImageList()
        Dim PIDRows() As DataRow = dtParametry.Select("Material = '" & myMaterial & "'", "Ord ASC") 'zato da dobimo sort by value

        myListView.Clear()
        myListView.Columns.Clear()
        myListView.View = View.Details
        myListView.LabelEdit = False
        myListView.AllowColumnReorder = True
        myListView.FullRowSelect = True
        myListView.GridLines = True

        myListView.Columns.Add("PID", 65, HorizontalAlignment.Left)
        myListView.Columns.Add(LocRM.GetString("sLbl1_fBHinfo"), 150, HorizontalAlignment.Left)
        ' The header joins the localized "Unit" with a localized string whose key is the material
        ' name itself.
        myListView.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString(myMaterial), 100, HorizontalAlignment.Left)

        Dim dtUnit As New DataTable
        dtUnit.Clear()
        Dim sSQL As String: sSQL = "SELECT * FROM Material WHERE Material=@Material;"
        Dim dataAdapter As New MySqlDataAdapter(sSQL, conn)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@Material", myMaterial)

        dataAdapter.Fill(dtUnit)

        For iRow As Integer = 0 To PIDRows.GetUpperBound(0)

            item1 = New ListViewItem(PIDRows(iRow)("PID").ToString)

            Dim item2 As ListViewItem.ListViewSubItem
            item2 = New ListViewItem.ListViewSubItem
            item2.Text = PIDRows(iRow)("Param_name")
            item1.SubItems.Add(item2)

            item2 = New ListViewItem.ListViewSubItem
            Select Case dtUnit.Rows(0)("MID").ToString
                Case "1"
                    item2.Text = PIDRows(iRow)(4).ToString
                Case "2"
                    item2.Text = PIDRows(iRow)(5).ToString
                Case "3"
                    item2.Text = PIDRows(iRow)(6).ToString

            End Select
            item1.SubItems.Add(item2)

            myListView.Items.AddRange(New ListViewItem() {item1})

        Next

        ' Both image lists are newly created and empty.
        myListView.SmallImageList = myImageList1
        myListView.LargeImageList = myImageList2


    End Sub

End Class
