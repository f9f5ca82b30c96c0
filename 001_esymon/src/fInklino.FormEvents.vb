' Sets up a form for one monitored object. At load it localizes captions, and when iOID is
' positive it fills in the object's details, loads its measurement data and draws the polar chart
' when the type is "Vertical". It also lists the object's documents and downloads them over FTP or
' SFTP. With no object it opens straight on the export page. The combo-box handlers filter the
' shared dtInputTable and pivot the matching rows into profile or polar grids and charts. The tab
' and splitter handlers keep the status-bar progress bar as wide as the right-hand panel of the
' visible page.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports ZedGraph

Partial Public Class fInklino
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Measurement rows that the depth and date handlers filter; while it is Nothing those handlers
    ''' do nothing.
    ''' </summary>
    Private dtInputTable As DataTable

    Dim sBoreholeName As String

    ''' <summary>
    ''' Parsed from the object's depth text; falls back to 0.0 when that text is not numeric.
    ''' </summary>
    Dim dDepth As Double
    ''' <summary>
    ''' Date range that cbDate_SelectedIndexChanged copies into dtpFrom and dtpTo when only a
    ''' parameter is chosen.
    ''' </summary>
    Dim dMinDate As Date
    Dim dMaxDate As Date

    Dim dtProfileData As DataTable

    ''' <summary>
    ''' Compared with "Vertical" at load to decide whether the polar and azimuth pages are kept or
    ''' removed.
    ''' </summary>
    Dim sTypInklino As String
    ''' <summary>
    ''' Area and monitoring pair that is pushed onto sAreasEdited each time the operating state is
    ''' written.
    ''' </summary>
    Dim sArea As String
    Dim sMonitor As String

    '2024-07-10


#Region "Form_Events"
    Private Sub fInklino_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Stays True for the whole load and is reset to False as the last step.
        isLoading = True

        Me.Text = LocRM.GetString("sLbl35_fMap")


        Label4.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & "):"
        Label5.Text = LocRM.GetString("Azimuth") & " (°):"
        Label6.Text = LocRM.GetString("Depth") & " (m):"

        Label2.Text = LocRM.GetString("myDate") & ":"
        Label3.Text = LocRM.GetString("Parameter") & ":"

        tpProfile.Text = LocRM.GetString("sLbl1_fInklino")
        tpPolar.Text = LocRM.GetString("sLbl2_fInklino")

        gbView.Text = LocRM.GetString("sLbl3_fInklino")

        Label1.Text = LocRM.GetString("Depth") & " (m):"

        tpOdDo.Text = LocRM.GetString("myDate")
        gbDates.Text = LocRM.GetString("myDate")

        tpLastMonths.Text = LocRM.GetString("Months")
        gbLastMonths.Text = LocRM.GetString("sLbl12_fInklino")

        Label8.Text = LocRM.GetString("From") & ":"
        Label7.Text = LocRM.GetString("myTo") & ":"


        Label13.Text = LocRM.GetString("sLbl1_fSelectGeneral") & ":"

        tpInput.Text = LocRM.GetString("sLbl7_fInklino")
        tpAziPartial.Text = LocRM.GetString("sLbl8_fInklino")
        tpAziResult.Text = LocRM.GetString("sLbl9_fInklino")

        cmSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        cmCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        cmCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")

        tpInklino.Text = LocRM.GetString("sLbl35_fMap")
        tpDoku.Text = LocRM.GetString("sLbl43_fBHinfo")
        tpCoords.Text = LocRM.GetString("Coordinates")
        Label29.Text = LocRM.GetString("sLbl49_fBHinfo")
        btUploadDoc.Text = LocRM.GetString("sMsg37_fBHinfo")

        tsmiChangeColor.Text = LocRM.GetString("sLbl55_fBHinfo")
        tsmiDispVal.Text = LocRM.GetString("sLbl11_fInklino")
        tsmiIncrease.Text = LocRM.GetString("sLbl56_fBHinfo")
        tsmiDecrease.Text = LocRM.GetString("sLbl57_fBHinfo")
        tsmiSaveAs.Text = LocRM.GetString("SaveAs")
        tsmiDelete.Text = LocRM.GetString("Delete")

        tsmiOperating.Enabled = False

        ' A positive iOID means an existing object is opened; otherwise the form runs in
        ' export-only mode, handled at the Else branch.
        If iOID > 0 Then

            Cursor.Current = Cursors.WaitCursor

            Dim objInfo As List(Of String)

            ' The indexes are used as follows: 0 is the name used in the title and stored in
            ' sBoreholeName, 1 is azimuth, 2 is depth and 3 is the RL value.
            objInfo = GetObjectInfo()

            tbRL.Text = objInfo(3)
            tbAzimuth.Text = objInfo(1)
            tbDepth.Text = objInfo(2)

            sBoreholeName = objInfo(0)

            Me.Text = LocRM.GetString("sLbl35_fMap") + ": " + objInfo(0)

            ' The date-range groups stay disabled until cbDate_SelectedIndexChanged sees a
            ' parameter chosen without a date.
            gbDates.Enabled = False
            gbLastMonths.Enabled = False

            Call ReadParameters(LangName)

            If IsNumeric(objInfo(2)) Then
                dDepth = CDbl(objInfo(2))
            Else
                dDepth = 0.0
            End If


            ' Only these three roles can change the operating state; every other role gets a
            ' disabled combo.
            If UserRole = "Supervizor" Or UserRole = "Master" Or UserRole = "Localadmin" Then

                If iOID > 0 Then
                    tsmiOperating.Enabled = True
                Else
                    tsmiOperating.Enabled = False
                End If

            Else
                tsmiOperating.Enabled = False
            End If

            ' The item order matters: tsmiOperating_SelectedIndexChanged maps index 0 to Operating
            ' = 1 and index 1 to Operating = 0.
            tsmiOperating.Items.Add(LocRM.GetString("Operating"))
            tsmiOperating.Items.Add(LocRM.GetString("Non_operating"))

            Call ZiskejTabulkuDat()

            ' sTypInklino is read right after this call, so this order must be kept.
            ZjistiAreaTypMonit()

            If sTypInklino = "Vertical" Then
                ' The axes are rotated by 360 minus the azimuth; for example, an azimuth of 30
                ' draws with a rotation of 330. CDbl throws here if the azimuth text is not
                ' numeric.
                NakresliPodkladOsy(pbGrafPolar, 5, 1, 360.0 - CDbl(objInfo(1)))

                AzimuthPartial(CDbl(objInfo(1)))

                AzimuthResulting(CDbl(objInfo(1)))

            Else

                ' Types other than "Vertical" have no polar view, so the polar page and both
                ' azimuth result pages are removed.
                Me.TabControl1.TabPages.Remove(tpPolar)
                Me.tcProfile.TabPages.Remove(tpAziPartial)
                Me.tcProfile.TabPages.Remove(tpAziResult)

            End If

            'Administrative
            '!!!! Kontrola zda jsou nějaké dokumenty

            Dim sQuery As String = "SELECT Doc_link, Doc_name, OID, Short_name FROM Documents WHERE OID = @OID;"
            Dim daDoklist As New MySqlDataAdapter(sQuery, conn)
            ' The OID is passed as a query parameter, so it is never spliced into the SQL text.
            daDoklist.SelectCommand.Parameters.AddWithValue("@OID", iOID)
            Dim dtbDokTable As New DataTable

            dtbDokTable.Clear()
            daDoklist.Fill(dtbDokTable)

            If dtbDokTable.Rows.Count > 0 Then

                Dim listAdres As New List(Of String)

                For i = 0 To dtbDokTable.Rows.Count - 1
                    listAdres.Add(CStr(dtbDokTable.Rows(i)("Doc_link")))
                Next

                Dim uniqueList As New List(Of String)
                ' Duplicate Doc_link values are dropped so each file is listed and downloaded
                ' once.
                uniqueList = listAdres.Distinct().ToList()

                Call SestavImgTab()

                ' The FTP branch makes two requests for each file, one for its size and one for
                ' its timestamp, before queuing all downloads.
                If sFTPType.ToLower = "ftp" Then

                    For Each sRec As String In uniqueList

                        ' Takes the text after the last "/" as the file name; a link without "/"
                        ' gives pos 0 and keeps the whole link.
                        Dim pos As Integer = sRec.LastIndexOf("/") + 1
                        Dim sFileName As String = sRec.Substring(pos, sRec.Length - pos)

                        Dim sLocalFilePath As String = IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), sFileName)

                        Dim dgvRowNum As Integer = dgvImages.Rows.Add()
                        Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(sRec)

                        request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                        request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize

                        Dim response As System.Net.FtpWebResponse = request.GetResponse()

                        With dgvImages.Rows.Item(dgvRowNum)
                            .Cells(0).Value = sFileName
                            ' Size is shown in thousands of bytes, rounded; for example, 15,600
                            ' bytes shows as 16.
                            .Cells(2).Value = Math.Round(response.ContentLength / 1000, 0)
                            ' Column 3 holds the local download path, which is later used to load
                            ' the preview image.
                            .Cells(3).Value = sLocalFilePath
                        End With

                        response.Close()

                        Dim request2 As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(sRec)

                        request2.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)
                        request2.Method = System.Net.WebRequestMethods.Ftp.GetDateTimestamp

                        Dim response2 As System.Net.FtpWebResponse = request2.GetResponse

                        With dgvImages.Rows.Item(dgvRowNum)
                            .Cells(1).Value = response2.LastModified
                        End With

                        response2.Close()

                    Next

                    ' The downloads target the user's Downloads folder, matching the paths stored
                    ' in column 3.
                    DownloadAsync(uniqueList, KnownFolders.GetPath(KnownFolder.Downloads))

                Else

                    Dim iAllFilesSize As Long = 0

                    ' The SFTP branch lists the server's document folder and shows only the files
                    ' whose name matches one of this object's Doc_link values.
                    Dim sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    Dim sFTPFolder As String = GetActualFTPFolderName("Dokumenty")

                    Dim sFTPDokDir As String = "/" & sFTPSubDir & "/" & sFTPFolder & "/"

                    Try
                    sftp.Connect()

                    Dim files As List(Of SftpFile) = sftp.ListDirectory(sFTPDokDir).Cast(Of SftpFile)().ToList()

                    For Each file As SftpFile In files

                        Dim foundRows() As DataRow
                        Dim sVal As String

                        sVal = Path.GetFileName(file.FullName)
                        ' A match is accepted under either of the two link prefixes. Apostrophes
                        ' are doubled because the name is embedded in a DataTable.Select string
                        ' literal.
                        foundRows = dtbDokTable.Select("Doc_link = '/esymon/Documents/" & sVal.Replace("'", "''") & "' OR Doc_link = '/Documents/" & sVal.Replace("'", "''") & "'")

                        If foundRows.Count > 0 Then

                            Dim dgvRowNum As Integer = dgvImages.Rows.Add()

                            With dgvImages.Rows.Item(dgvRowNum)
                                .Cells(0).Value = file.Name
                                .Cells(1).Value = file.LastWriteTime
                                .Cells(2).Value = Math.Round(file.Length / 1000, 0)
                                ' Only matched files add to the running total, which later scales
                                ' the polling delay.
                                iAllFilesSize = iAllFilesSize + file.Length
                                .Cells(3).Value = IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), file.Name)
                            End With

                        End If
                    Next

                    sftp.Disconnect()
                    Finally
                        ' Dispose runs in Finally, so the client is released even when Connect or
                        ' ListDirectory throws.
                        sftp.Dispose()
                    End Try

                    Dim bgWO As New BGWorkerObject With {.ResourceURIs = uniqueList, .DirPath = KnownFolders.GetPath(KnownFolder.Downloads), .UserName = sFTPUserName, .Password = sFTPPassword, .sDownUp = "download"}

                    ' Converts the total to megabytes, rounded to a Long; for example, 5,242,880
                    ' bytes gives 5. Totals under about half a megabyte give 0.
                    Dim lPrdl As Long = iAllFilesSize / 1024 / 1024

                    bWorkerSFTP.RunWorkerAsync(bgWO)

                    ' Blocks here until the worker finishes, advancing the progress bar once per
                    ' pass. DoEvents keeps the window responsive. Each pass sleeps lPrdl *
                    ' dSleepFatorSFTP / 3 milliseconds, so with lPrdl = 0 the loop polls without
                    ' pausing.
                    While bWorkerSFTP.IsBusy = True
                        myProgressBar.Increment(1)
                        System.Threading.Thread.Sleep(lPrdl * dSleepFatorSFTP / 3)
                        Application.DoEvents()
                    End While

                    myProgressBar.Value = 0

                    ' sSFTPstatus is read after the worker has stopped; the value "error" selects
                    ' the failure message.
                    If sSFTPstatus = "error" Then
                        myStatusLabel.Text = LocRM.GetString("sMsg9_fDocuments")
                    Else
                        myStatusLabel.Text = LocRM.GetString("sMsg2_fExportGeolDok")
                    End If
                    StatusStrip1.Refresh()

                End If

                Try

                    ' Previews the first grid row's downloaded file. Any exception, including one
                    ' from an empty grid, is caught and ignored, so the load continues without a
                    ' preview.
                    pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)

                Catch ex As Exception

                End Try

            Else
                ' Uploading is offered only when the object has no documents yet and the user is
                ' not a Reader.
                If UserRole <> "Reader" Then btUploadDoc.Enabled = True
            End If

        Else

            Me.Text = LocRM.GetString("sLbl35_fMap") + ": " + LocRM.GetString("sLbl9_fExportDiscont")
            ' Export-only mode: the export page is selected before the object and document pages
            ' are removed.
            tcCelek.SelectTab(tpExport)
            tcCelek.TabPages.Remove(tpInklino)
            tcCelek.TabPages.Remove(tpDoku)

        End If

        'Export
        gbAreaMonit.Text = LocRM.GetString("sLbl2_fExportDiscont")
        Label11.Text = LocRM.GetString("Area") & ":"
        Label12.Text = LocRM.GetString("TypMon") & ":"
        chbSelAll.Text = LocRM.GetString("sLbl2_fAddDocs")

        chbDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label10.Text = LocRM.GetString("From") & ":"
        Label9.Text = LocRM.GetString("myTo") & ":"
        btExport.Text = LocRM.GetString("sLbl9_fExportDiscont")

        myStatusLabel.Text = LocRM.GetString("Ready")

        Call ReadArea()

        ' The export range defaults to the last two months. The pickers start disabled while
        ' chbDate is checked.
        dtpFromExp.Value = Now.AddMonths(-2)
        dtpToExp.Value = Now

        dtpFromExp.Enabled = False
        dtpToExp.Enabled = False

        Label10.Enabled = False
        Label9.Enabled = False
        chbDate.Checked = True

        bUploading = False

        '------------------------------------------
        'Adjust split container

        tcCelek.SelectTab(tpExport)
        SplitContainer2.SplitterDistance = 350

        If iOID > 0 Then

            tcCelek.SelectTab(tpDoku)
            SplitContainer7.SplitterDistance = 450

            tcCelek.SelectTab(tpInklino)
            SplitContainer1.SplitterDistance = 1000

        End If
        Cursor.Current = Cursors.Default
        isLoading = False

    End Sub

    Private Sub fInklino_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' The progress bar width follows the right-hand panel of the active page, less 15 pixels.
        ' For example, a width of 1400 with the splitter at 1000 gives 385.
        Select Case tcCelek.SelectedTab.Name
            Case tpInklino.Name
                Dim myWidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 15
                myProgressBar.Width = myWidth
                StatusStrip1.Refresh()

            Case tpDoku.Name
                Dim myWidth As Integer = SplitContainer7.Width - SplitContainer7.SplitterDistance - 15
                myProgressBar.Width = myWidth
                StatusStrip1.Refresh()

            Case tpExport.Name
                Dim myWidth As Integer = SplitContainer2.Width - SplitContainer2.SplitterDistance - 15
                myProgressBar.Width = myWidth
                StatusStrip1.Refresh()

        End Select

    End Sub


    ''' <summary>
    ''' Uses the same width rule as Resize, so the bar fits the page that has just been selected.
    ''' </summary>
    Private Sub tcCelek_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcCelek.SelectedIndexChanged

        Select Case tcCelek.SelectedTab.Name
            Case tpInklino.Name
                Dim myWidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 15
                myProgressBar.Width = myWidth
                StatusStrip1.Refresh()

            Case tpDoku.Name
                Dim myWidth As Integer = SplitContainer7.Width - SplitContainer7.SplitterDistance - 15
                myProgressBar.Width = myWidth
                StatusStrip1.Refresh()

            Case tpExport.Name
                Dim myWidth As Integer = SplitContainer2.Width - SplitContainer2.SplitterDistance - 15
                myProgressBar.Width = myWidth
                StatusStrip1.Refresh()

        End Select

    End Sub

    ''' <summary>
    ''' Each splitter handler reapplies the width rule for its own container only.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Dim myWidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 15
        myProgressBar.Width = myWidth
        StatusStrip1.Refresh()

    End Sub

    Private Sub SplitContainer7_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer7.SplitterMoved
        Dim myWidth As Integer = SplitContainer7.Width - SplitContainer7.SplitterDistance - 15
        myProgressBar.Width = myWidth
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer2_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        Dim myWidth As Integer = SplitContainer2.Width - SplitContainer2.SplitterDistance - 15
        myProgressBar.Width = myWidth
        StatusStrip1.Refresh()
    End Sub


#End Region

    Private Sub tsmiOperating_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsmiOperating.SelectedIndexChanged
        ' Writes only after load has finished, once bUploading is False, and only for an existing
        ' object.
        If bUploading = False Then
            If iOID > 0 Then
                Dim iNewVal As Integer = 1
                If tsmiOperating.SelectedIndex = 1 Then iNewVal = 0
                Dim sQuery As String = "UPDATE Objects_pnts SET Operating = @Operating WHERE OID = @OID;"
                Dim myCmd As New MySqlCommand(sQuery, conn)
                myCmd.Parameters.AddWithValue("@Operating", iNewVal)
                myCmd.Parameters.AddWithValue("@OID", iOID)
                ' The connection is opened and closed around the single update; an exception from
                ' ExecuteNonQuery leaves it open.
                conn.Open()
                myCmd.ExecuteNonQuery()
                conn.Close()
                Dim sAreaMonList As New List(Of String)
                sAreaMonList.Add(sArea)
                sAreaMonList.Add(sMonitor)
                ' A pair is appended for every change, so repeated changes add duplicate entries.
                sAreasEdited.Add(sAreaMonList)

            End If
        End If
    End Sub

    Private Sub cbDepth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDepth.SelectedIndexChanged
        If IsNothing(dtInputTable) = False Then

            Dim foundRows() As DataRow
            Dim sVal As String

            sVal = CStr(cbDepth.SelectedItem)

            ' The depth value is inserted without quotes, so the filter compares numerically
            ' against the selected item's text.
            foundRows = dtInputTable.Select("Depth = " & sVal)

            Dim dtPolarData As DataTable


            Dim foundDatRaad As New Pivot(foundRows.CopyToDataTable)
            ' Pivots the rows into one row per date with one column per parameter, averaging
            ' ValPar when a date has several rows.
            dtPolarData = foundDatRaad.PivotData("myDate", "ValPar", AggregateFunction.Average, {"Parameter"})

            dgvPolar.DataSource = dtPolarData

            Call GenerateNumOfRow_zero(dgvPolar)
            dgvPolar.Columns(0).HeaderText = LocRM.GetString("myDate")

            Dim dMaxVelkStep As List(Of Double)
            'Getting Max Value and calculating Step

            dMaxVelkStep = GetMaxAndStep(dtPolarData, GetColumnIndex(dtPolarData, "CumA"), GetColumnIndex(dtPolarData, "CumB"))

            ' Axes are redrawn with the same 360 minus azimuth rotation as at load, this time
            ' taken from the azimuth text box.
            Call NakresliPodkladOsy(pbGrafPolar, CInt(dMaxVelkStep(0)), dMaxVelkStep(1), 360 - CDbl(tbAzimuth.Text))

            Call NakresliKrivku(pbGrafPolar, dtPolarData, GetColumnIndex(dtPolarData, "CumA"),
                                    GetColumnIndex(dtPolarData, "CumB"), CInt(dMaxVelkStep(0)))


        End If


    End Sub

    Private Sub cbDate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate.SelectedIndexChanged
        If IsNothing(dtInputTable) = False Then


            ' Four cases follow the empty or non-empty state of the date and parameter selections.
            ' When both are empty, nothing changes.
            If cbDate.SelectedItem = "" And cbParameter.SelectedItem = "" Then
            ElseIf cbDate.SelectedItem = "" And cbParameter.SelectedItem <> "" Then

                ' Parameter only: a profile over all dates, so the date-range groups are enabled
                ' and the view group is disabled.
                gbView.Enabled = False
                gbDates.Enabled = True
                gbLastMonths.Enabled = True

                Dim foundRows() As DataRow
                foundRows = dtInputTable.Select("Parameter = '" & cbParameter.SelectedItem & "'")

                If foundRows.Count > 0 Then

                    Dim foundDatRaad As New Pivot(foundRows.CopyToDataTable)

                    dtProfileData = New DataTable
                    ' Gives one row per depth and one column per date string, holding the first
                    ' ValPar found. The result is kept in dtProfileData.
                    dtProfileData = foundDatRaad.PivotData("Depth", "ValPar", AggregateFunction.First, {"myDate_str"})


                    ' The source is cleared first so the grid rebuilds its columns for the new
                    ' pivot shape.
                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = dtProfileData

                    dtpFrom.Value = dMinDate
                    dtpTo.Value = dMaxDate

                End If

            ElseIf cbDate.SelectedItem <> "" And cbParameter.SelectedItem = "" Then
                ' Date only: one row per depth with one column per parameter. The date-range
                ' groups are not relevant, so they are disabled.
                gbView.Enabled = True
                gbDates.Enabled = False
                gbLastMonths.Enabled = False

                Dim foundRows() As DataRow

                foundRows = dtInputTable.Select("myDate = '" & cbDate.SelectedItem & "'")

                If foundRows.Count > 0 Then

                    Dim foundDatRaad As New Pivot(foundRows.CopyToDataTable)

                    Dim DatovyRaadek = foundDatRaad.PivotData("Depth", "ValPar", AggregateFunction.First, {"Parameter"})

                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = DatovyRaadek

                End If


            ElseIf cbDate.SelectedItem <> "" And cbParameter.SelectedItem <> "" Then

                ' Date and parameter both chosen: the pivot yields a single value column for that
                ' date, and all option groups are disabled.
                gbView.Enabled = False
                gbDates.Enabled = False
                gbLastMonths.Enabled = False

                Dim foundRows() As DataRow

                ' Selected texts are placed inside quoted Select literals without escaping, so an
                ' apostrophe in a value breaks the filter expression.
                foundRows = dtInputTable.Select("myDate = '" & cbDate.SelectedItem & "' AND Parameter = '" & cbParameter.SelectedItem & "'")

                If foundRows.Count > 0 Then

                    Dim DatRaad As New Pivot(foundRows.CopyToDataTable)

                    Dim DatovyRaadek = DatRaad.PivotData("Depth", "ValPar", AggregateFunction.First, {"myDate_str"})

                    dgvProfile.DataSource = Nothing
                    dgvProfile.DataSource = DatovyRaadek

                End If

            End If
        End If

    End Sub

End Class
