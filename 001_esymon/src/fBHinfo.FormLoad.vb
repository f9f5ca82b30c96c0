' Sets up the borehole information form when it loads. It translates every caption through LocRM,
' then keeps or removes tab pages based on the user role, the number of boreholes in strBHs and
' the monitoring types of the area. It lists the documents linked to the objects in intOIDs,
' checks them and downloads them by FTP or SFTP into the Downloads folder. Last it fills the
' depth, material and parameter controls from MySQL. The order matters: object IDs come before
' documents and materials, material tabs are trimmed before the parameter lists are filled, and
' the lists must exist before passed or stored selections are applied. Form-level fields such as
' dtMaterial, dtParametry, dtParRelAbs, bSomeData and the bUserFix flags are set here.
Imports System.Drawing.Imaging
Imports MySql.Data.MySqlClient
Imports ZedGraph
Imports System.Threading
Imports Renci.SshNet.Sftp
Imports System.Linq
Imports Renci.SshNet
Imports System.IO
Imports System.Net

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the form's Load event, and each later step reads what an earlier one set: lMonitor
    ''' and dtTypMon before the tab checks, dtMaterial before the material tabs, and dtParametry
    ''' before the parameter combos.
    ''' </summary>
    Private Sub fBHinfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' rows is reused for every DataTable.Select result in this handler, first for monitoring
        ' types and later for the stored user entries.
        Dim rows As DataRow()

        ' Elapsed-time checkpoints: each span is taken as Now minus timn, and timn is then reset,
        ' so each span covers one stage of the loading.
        Dim tims1, tims2, tims3, tims3II, tims4 As New TimeSpan

        ' Every caption comes from LocRM.GetString by key, and one key serves every control
        ' showing the same text; the second time-series tab adds " II" to the same caption.
        tpTimeseries.Text = LocRM.GetString("sLbl2_fBHinfo")
        tpTimeseriesII.Text = LocRM.GetString("sLbl2_fBHinfo") & " II"
        tpGeochem.Text = LocRM.GetString("sLbl3_fBHinfo")
        tpBHlog.Text = LocRM.GetString("sLbl43_fBHinfo")
        tpCoords.Text = LocRM.GetString("Coordinates")

        ' Each toolbar button gets the same resource text as both its Text and its ToolTipText.
        tsbShowTabGra.Text = LocRM.GetString("sLbl5_fBHinfo")
        tsbShowTabGra.ToolTipText = LocRM.GetString("sLbl5_fBHinfo")
        tsbEdit.Text = LocRM.GetString("sLbl6_fBHinfo")
        tsbEdit.ToolTipText = LocRM.GetString("sLbl6_fBHinfo")
        tsbCheck.Text = LocRM.GetString("sLbl7_fBHinfo")
        tsbCheck.ToolTipText = LocRM.GetString("sLbl7_fBHinfo")
        tsbSave.Text = LocRM.GetString("sLbl8_fBHinfo")
        tsbSave.ToolTipText = LocRM.GetString("sLbl8_fBHinfo")
        tsbClose.Text = LocRM.GetString("sLbl9_fBHinfo")
        tsbClose.ToolTipText = LocRM.GetString("sLbl9_fBHinfo")
        tsbAbout.Text = LocRM.GetString("sLbl10_fBHinfo")
        tsbAbout.ToolTipText = LocRM.GetString("sLbl10_fBHinfo")


        Label1.Text = LocRM.GetString("Parameters")
        chFixParam.Text = LocRM.GetString("sLbl11_fBHinfo")
        GroupBox1.Text = LocRM.GetString("sLbl12_fBHinfo")
        Label2.Text = LocRM.GetString("From")
        Label3.Text = LocRM.GetString("myTo")
        chbDatum.Text = LocRM.GetString("sLbl13_fBHinfo")
        Label4.Text = LocRM.GetString("Coordinates") & ":"
        chbAxfuse.Text = LocRM.GetString("sLbl14_fBHinfo")
        Label25.Text = LocRM.GetString("sLbl44_fBHinfo") & ":"
        Label27.Text = LocRM.GetString("Depth") & ":"
        chbSeparate.Text = LocRM.GetString("sLbl48_fBHinfo")
        chbSeparateII.Text = LocRM.GetString("sLbl48_fBHinfo")
        Label28.Text = LocRM.GetString("Depth") & ":"
        tsmGeochem_setup.Name = LocRM.GetString("sMsg22_fBHinfo")
        Label29.Text = LocRM.GetString("sLbl49_fBHinfo")
        chbSelAll_air.Text = LocRM.GetString("sLbl10_fExportDiscont")
        chbSelAll_soil.Text = LocRM.GetString("sLbl10_fExportDiscont")
        chbSelAll_water.Text = LocRM.GetString("sLbl10_fExportDiscont")
        chbShortDate.Text = LocRM.GetString("sLbl58_fBHinfo")
        ' Short dates are on by default only for the first time-series tab; chbShortDateII keeps
        ' its designer state.
        chbShortDate.Checked = True
        chbShortDateII.Text = LocRM.GetString("sLbl58_fBHinfo")
        chbInterconnect.Text = LocRM.GetString("sLbl59_fBHinfo")
        chbInterconnectII.Text = LocRM.GetString("sLbl59_fBHinfo")
        Label5.Text = LocRM.GetString("sLbl15_fBHinfo")
        btCreateGeochem.Text = LocRM.GetString("sLbl16_fBHinfo")
        Label6.Text = LocRM.GetString("sLbl17_fBHinfo")

        ' The aggregate choices come as one comma-separated resource string, so a text like A,B,C
        ' gives items 0, 1 and 2 in that order, and no choice can itself contain a comma.
        Dim Aggs() As String = LocRM.GetString("sLbl18_fBHinfo").Split(",")
        For Each vAgg In Aggs
            cbAggregate.Items.Add(vAgg)
        Next

        btClear.Text = LocRM.GetString("sLbl19_fBHinfo")

        tpStiff.Text = LocRM.GetString("sLbl24_fBHinfo")
        tpPiper.Text = LocRM.GetString("sLbl25_fBHinfo")
        tpDurov.Text = LocRM.GetString("sLbl26_fBHinfo")
        tpSchoeller.Text = LocRM.GetString("sLbl23_fBHinfo")
        tpLange.Text = LocRM.GetString("sLbl34_fBHinfo")
        tpLinks.Text = LocRM.GetString("sLbl42_fBHinfo")
        Label12.Text = LocRM.GetString("sLbl29_fBHinfo")
        Label14.Text = LocRM.GetString("sLbl36_fBHinfo")
        Label7.Text = LocRM.GetString("sLbl30_fBHinfo")
        Label8.Text = LocRM.GetString("sLbl31_fBHinfo")
        Label10.Text = LocRM.GetString("sLbl32_fBHinfo")
        Label11.Text = LocRM.GetString("sLbl33_fBHinfo")
        Label13.Text = LocRM.GetString("sLbl34_fBHinfo") & ":"
        Label15.Text = LocRM.GetString("myObject") & ":"
        btCalcLange.Text = LocRM.GetString("sLbl35_fBHinfo")

        btShowGeochemData.Text = LocRM.GetString("sLbl61_fBHinfo")

        tsbShowGraf.Text = LocRM.GetString("sLbl41_fBHinfo")
        tsbShowGraf.ToolTipText = LocRM.GetString("sLbl41_fBHinfo")
        tsbCloseII.Text = LocRM.GetString("sLbl9_fBHinfo")
        tsbCloseII.ToolTipText = LocRM.GetString("sLbl9_fBHinfo")

        Label16.Text = LocRM.GetString("Parameter") & " 1:"
        Label17.Text = LocRM.GetString("Parameter") & " 2:"
        Label18.Text = LocRM.GetString("Parameter") & " 3:"
        Label19.Text = LocRM.GetString("sLbl40_fBHinfo") & " 1:"
        Label20.Text = LocRM.GetString("sLbl40_fBHinfo") & " 2:"
        Label21.Text = LocRM.GetString("sLbl40_fBHinfo") & " 3:"
        GroupBox2.Text = LocRM.GetString("sLbl12_fBHinfo")
        Label23.Text = LocRM.GetString("From")
        Label22.Text = LocRM.GetString("myTo")
        tsbAboutII.Text = LocRM.GetString("sLbl10_fBHinfo")
        tsbAboutII.ToolTipText = LocRM.GetString("sLbl10_fBHinfo")

        Label26.Text = LocRM.GetString("sLbl44_fBHinfo") & ":"

        tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")
        tsmiShowEdit.Text = LocRM.GetString("sLbl60_fBHinfo")

        tpMeteo.Text = LocRM.GetString("sLbl50_fBHinfo")
        chbDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label30.Text = LocRM.GetString("From") & ":"
        Label24.Text = LocRM.GetString("myTo") & ":"
        chbWindSpeed.Text = LocRM.GetString("sLbl51_fBHinfo")
        Label32.Text = LocRM.GetString("sLbl52_fBHinfo") & ":"
        Label33.Text = LocRM.GetString("myTo") & ":"
        Label34.Text = LocRM.GetString("sLbl53_fBHinfo")
        Label35.Text = LocRM.GetString("sLbl53_fBHinfo")
        ' The Min/Max hint is built from localized words, giving "Min = x; Max = x", where x is
        ' the sLbl53_fBHinfo text.
        Label31.Text = LocRM.GetString("Min") & " = " & LocRM.GetString("sLbl53_fBHinfo") & "; " &
            LocRM.GetString("Max") & " = " & LocRM.GetString("sLbl53_fBHinfo")
        btViewWindRoute.Text = LocRM.GetString("sLbl8_fExportDiscont") & " ->>"
        tsmiChangeColor.Text = LocRM.GetString("sLbl55_fBHinfo")
        tsmiIncrease.Text = LocRM.GetString("sLbl56_fBHinfo")
        tsmiDecrease.Text = LocRM.GetString("sLbl57_fBHinfo")
        tsmiSaveAs.Text = LocRM.GetString("SaveAs")

        tpPolar.Text = LocRM.GetString("sLbl69_fBHinfo")
        gbPolarParam.Text = LocRM.GetString("Parameters")
        Label38.Text = LocRM.GetString("sLbl65_fBHinfo") & ":"
        Label39.Text = LocRM.GetString("sLbl66_fBHinfo") & ":"
        gbPolarLimitValues.Text = LocRM.GetString("sLbl44_fBHinfo")
        rbMultiDivide.Text = LocRM.GetString("sLbl45_fBHinfo")
        rbNominal.Text = LocRM.GetString("sLbl46_fBHinfo")
        rbIgnore.Text = LocRM.GetString("sLbl47_fBHinfo")
        chbPolarDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label37.Text = LocRM.GetString("From") & ":"
        Label36.Text = LocRM.GetString("myTo") & ":"
        Label41.Text = LocRM.GetString("sLbl67_fBHinfo") & ":"
        Label42.Text = LocRM.GetString("sLbl68_fBHinfo") & ":"
        btShowPolar.Text = LocRM.GetString("sLbl8_fExportDiscont") & " ->>"
        tsmGeochem_save.Text = LocRM.GetString("sLbl6_fGTMPhotoDoc")
        tsmGeochem_setup.Text = LocRM.GetString("mySetup")
        tsmDelLegend.Text = LocRM.GetString("sLbl62_fBHinfo")
        tsmAddLegend.Text = LocRM.GetString("sLbl63_fBHinfo")
        tsmShowLegend.Text = LocRM.GetString("sLbl64_fBHinfo")

        btUploadDoc.Text = LocRM.GetString("sMsg37_fBHinfo")

        btWarnView.Text = LocRM.GetString("sLbl19_fConvergence")

        tsmiDelete.Text = LocRM.GetString("Delete")

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")

        'grafy
        zg1.IsEnableSelection = False
        ' zg1 allows no point selection or vertical editing, and the three zgc controls lose
        ' vertical zoom and pan, so they zoom and pan along the horizontal axis only.
        zg1.IsEnableVEdit = False

        zgc1.IsEnableVZoom = False
        zgc1.IsEnableVPan = False
        zgc2.IsEnableVZoom = False
        zgc2.IsEnableVPan = False
        zgc3.IsEnableVZoom = False
        zgc3.IsEnableVPan = False

        ' Each borehole in strBHs becomes a links item, and when there is exactly one borehole it
        ' is preselected.
        For Each vBH In strBHs
            cbBHs4Links.Items.Add(vBH)
        Next
        If strBHs.Count = 1 Then cbBHs4Links.SelectedItem = cbBHs4Links.Items(0)

        ' The operating-state menu is usable only for the roles Supervizor, Master and Localadmin,
        ' compared exactly as written, and only with a single borehole; its two items are added in
        ' every case.
        If UserRole = "Supervizor" Or UserRole = "Master" Or UserRole = "Localadmin" Then
            If strBHs.Count = 1 Then
                tsmiOperating.Enabled = True
            Else
                tsmiOperating.Enabled = False
            End If
        Else
            tsmiOperating.Enabled = False
        End If
        tsmiOperating.Items.Add(LocRM.GetString("Operating"))
        tsmiOperating.Items.Add(LocRM.GetString("Non_operating"))

        'will call GetOIDs() if it is needed only
        If IsNothing(intOIDs) OrElse intOIDs.Count = 0 Then GetOIDs()

        ' The operating state is read only for a single borehole, the same case in which
        ' tsmiOperating can be enabled above.
        If strBHs.Count = 1 Then ReadOperating()

        ' lAreaMonitor is recreated empty before ReadTypMonit runs for strArea; the loops below
        ' rely on lMonitor and dtTypMon being filled by this point.
        lAreaMonitor = New List(Of AreaMonitor)
        ReadTypMonit(strArea)

        Dim bStatus As Boolean = False
        btWarnView.Enabled = False
        ' Each type in lMonitor must have a row in dtTypMon, because rows(0) is read without a
        ' count check. Types writing through fHGEdit or fASCIIDataImportFin set bStatus. A type
        ' writing through fConvergence enables the warning view and is stored in sMonitConverg,
        ' and when several match, the last one wins.
        For Each vRec In lMonitor
            rows = dtTypMon.Select("myType = '" & vRec & "'")
            If rows(0).Item("FormWrite") = "fHGEdit" Then
                bStatus = True
            End If
            If rows(0).Item("FormWrite") = "fASCIIDataImportFin" Then
                bStatus = True
            End If
            If rows(0).Item("FormWrite") = "fConvergence" Then
                btWarnView.Enabled = True
                sMonitConverg = vRec
            End If
        Next

        ' With bStatus set, the geochem tab stays and the links tab is kept only for a master
        ' user, compared case-insensitively here; without bStatus both tabs are removed.
        If bStatus = True Then
            If UserRole.ToLower = "master" Then
            Else
                tcBHinfo.TabPages.Remove(tpLinks)
            End If
        Else
            tcBHinfo.TabPages.Remove(tpGeochem)
            tcBHinfo.TabPages.Remove(tpLinks)
        End If

        bStatus = False
        ' The meteo tab survives only if at least one monitoring type writes through fMeteo.
        For Each vRec In lMonitor
            rows = dtTypMon.Select("myType = '" & vRec & "'")
            If rows(0).Item("FormWrite") = "fMeteo" Then
                bStatus = True
            End If
        Next
        If bStatus = False Then tcBHinfo.TabPages.Remove(tpMeteo)

        ' The polar tab is kept only when exactly one borehole is open.
        If strBHs.Count > 1 Then tcBHinfo.TabPages.Remove(tpPolar)

        'read the available documents
        Dim dtDoc As New DataTable
        ' timn starts the first timing stage, which covers the document lookup and download.
        Dim timn As Date = Now
        Dim zRel As New List(Of String)
        ' Documents are looked up only when object IDs exist; when there are none, the
        ' borehole-log tab is removed in the Else branch at the end of this block.
        If Not IsNothing(intOIDs) AndAlso intOIDs.Count > 0 Then
            Dim SQL As String
            ' Builds an In list of the IDs and cuts off the trailing comma, so IDs 4 and 7 give
            ' "In (4,7,)" and then "In (4,7)".
            Dim oInClause As String = "In ("
            For Each vOID In intOIDs
                oInClause = oInClause & vOID & ","
            Next
            oInClause = Strings.Left(oInClause, Len(oInClause) - 1) & ")"
            SQL = "SELECT Doc_link, Doc_name, OID, Short_name FROM Documents WHERE OID " & oInClause & ";"
            Dim dar As MySqlDataAdapter
            dar = New MySqlDataAdapter(SQL, conn)
            dtDoc = New DataTable
            dtDoc.Clear()
            dar.Fill(dtDoc)

            If dtDoc.Rows.Count > 0 Then
                Dim z As New List(Of String)
                For i As Integer = 0 To dtDoc.Rows.Count - 1
                    z.Add(dtDoc.Rows(i).Item("Doc_link"))
                Next

                ' Several objects may share one Doc_link, and Distinct keeps one entry per link so
                ' each file is checked and downloaded once.
                zRel = z.Distinct.ToList

                ' SestavImgTab is called before any document row is added to dgvImages.
                SestavImgTab()

                'check whether the expected pictures really exist
                If sFTPType.ToLower = "ftp" Then
                    For Each vZrel In zRel.ToList()
                        If CheckIfFtpFileExists(vZrel) = False Then
                            MsgBox(LocRM.GetString("myFile") & " " & Path.GetFileName(vZrel) & " " & LocRM.GetString("sMsg43_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                            ' The loop runs over a copy of zRel, so removing a missing file here
                            ' does not disturb the enumeration; the remaining files are still
                            ' checked.
                            zRel.Remove(vZrel)
                            Continue For
                        End If

                        ' The file name is the part after the last slash, so "/Documents/log.pdf"
                        ' gives "log.pdf". A link with no slash gives iPos 0 and keeps the whole
                        ' string. The local target is that name inside the Downloads folder.
                        Dim iPos As Integer = vZrel.LastIndexOf("/") + 1
                        Dim srel As String = vZrel.Substring(iPos, vZrel.Length - iPos)
                        Dim sFilePath As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), srel)

                        ' The grid row is added before the remote queries; its columns are 0 name,
                        ' 1 modification date, 2 size and 3 local path, the same layout the SFTP
                        ' branch fills.
                        Dim index As Integer = dgvImages.Rows.Add()

                        'velikost souboru
                        Dim requestSize As FtpWebRequest = WebRequest.Create(vZrel)
                        requestSize.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)
                        requestSize.Method = WebRequestMethods.Ftp.GetFileSize
                        Dim response As FtpWebResponse = requestSize.GetResponse
                        With dgvImages.Rows(index)
                            .Cells(0).Value = srel
                            'file size
                            .Cells(2).Value = Math.Round(response.ContentLength / 1000, 0)
                            response.Close()
                            'path to the file
                            .Cells(3).Value = sFilePath

                            'datum souboru
                            Dim requestDate As FtpWebRequest = WebRequest.Create(vZrel)
                            requestDate.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)
                            requestDate.Method = WebRequestMethods.Ftp.GetDateTimestamp
                            Dim dateResponse As FtpWebResponse = requestDate.GetResponse
                            .Cells(1).Value = dateResponse.LastModified
                            dateResponse.Close()
                        End With
                    Next

                    If zRel.Count > 0 Then
                        ToolStripStatusLabel1.Text = LocRM.GetString("sMsg35_fBHinfo")

                        ProgressBar1.Minimum = 0
                        ' The progress bar has one step per file that passed the existence check.
                        ProgressBar1.Maximum = zRel.Count
                        ProgressBar1.Step = 1
                        ProgressBar1.Value = 0

                        bAssociatedFiles = True
                        ' DownloadAsync gets the list already filtered, so files reported missing
                        ' are never requested.
                        DownloadAsync(zRel, KnownFolders.GetPath(KnownFolder.Downloads))

                    End If


                Else

                    ' iTotSize adds up the bytes of the listed files that match a document link
                    ' and later sets the polling interval for the worker.
                    Dim iTotSize As Long = 0
                    Dim sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    Dim sActFolder As String = GetActualFTPFolderName("Dokumenty")

                    ' The remote folder is built from sFTPSubDir and the name returned by
                    ' GetActualFTPFolderName, with a slash on each side.
                    Dim subdirectory As String = "/" & sFTPSubDir & "/" & sActFolder & "/"

                    ' Connect to the server
                    sftp.Connect()
                    ' Connect runs before the Try, while Disconnect and Dispose in Finally run
                    ' whether the listing succeeds or throws.
                    Try

                    ' See the list of files in the folder
                    ' see List<T> in MSDN: http://msdn.microsoft.com/en-us/library/6sh2ey19(v=vs.110)
                    ' see Cast<TResult>: http://msdn.microsoft.com/en-us/library/bb341406(v=vs.100).aspx
                    ' see Enumerable.ToList<TSource>: http://msdn.microsoft.com/en-us/library/bb342261(v=vs.100).aspx
                    Dim sftpFiles As List(Of SftpFile) = sftp.ListDirectory(subdirectory).Cast(Of SftpFile).ToList()

                    ' Grid rows in this branch come from the server listing, not from zRel, so
                    ' only files found in that remote folder get a row.
                    For Each vRec In sftpFiles
                        Dim sFileName As String = Path.GetFileName(vRec.FullName)
                        Dim myRel() As DataRow
                        ' A remote file matches when a Doc_link names it under
                        ' "/esymon/Documents/" or "/Documents/". Single quotes are doubled for
                        ' DataTable.Select syntax, so "well's log.pdf" is matched as 'well''s
                        ' log.pdf'.
                        myRel = dtDoc.Select("Doc_link = '/esymon/Documents/" & sFileName.Replace("'", "''") & "' OR Doc_link = '/Documents/" & sFileName.Replace("'", "''") & "'")
                        If myRel.Count > 0 Then
                            Dim index2 As Integer = dgvImages.Rows.Add()
                            With dgvImages.Rows(index2)
                                .Cells(0).Value = vRec.Name
                                'file date
                                .Cells(1).Value = vRec.LastWriteTime
                                'velikost souboru
                                .Cells(2).Value = Math.Round(vRec.Length / 1000, 0)
                                ' Only matched files add to iTotSize, in bytes, while the grid
                                ' shows thousands of bytes.
                                iTotSize += vRec.Length
                                'path to the file
                                .Cells(3).Value = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), vRec.Name)
                            End With
                        End If
                    Next

                    Finally
                    ' Disconnect...
                    sftp.Disconnect()
                    sftp.Dispose()
                    End Try

                    ' Existence is checked again through CheckIfFtpFileExists, so the worker
                    ' receives only the links that check accepts.
                    For Each vZrel In zRel.ToList()
                        If CheckIfFtpFileExists(vZrel) = False Then
                            MsgBox(LocRM.GetString("myFile") & " " & Path.GetFileName(vZrel) & " " & LocRM.GetString("sMsg43_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                            zRel.Remove(vZrel)
                            Continue For
                        End If
                    Next

                    If zRel.Count > 0 Then
                        ' The worker's job object carries the link list, Downloads as the target
                        ' folder, the FTP credentials and the direction "download".
                        Dim _tSwitchFilesDic As New BGWorkerObject()

                        _tSwitchFilesDic.ResourceURIs = zRel
                        _tSwitchFilesDic.DirPath = KnownFolders.GetPath(KnownFolder.Downloads)
                        _tSwitchFilesDic.UserName = sFTPUserName
                        _tSwitchFilesDic.Password = sFTPPassword
                        _tSwitchFilesDic.sDownUp = "download"

                        ' Assigning the Double quotient to a Long rounds half to even, so 3670016
                        ' bytes (3.5 MiB) give 4, and anything under 0.5 MiB gives 0.
                        Dim iFTPTotSize As Long = iTotSize / 1048576
                        bWorkerSFTP.RunWorkerAsync((_tSwitchFilesDic))

                        ' The UI thread polls the worker. Each pass moves the bar one step, sleeps
                        ' iFTPTotSize times dSleepFatorSFTP divided by 3 milliseconds and pumps
                        ' messages with DoEvents. With iFTPTotSize 0 the sleep is zero and the
                        ' loop spins until the worker ends.
                        While bWorkerSFTP.IsBusy
                            ProgressBar1.Increment(1)
                            Threading.Thread.Sleep(iFTPTotSize * dSleepFatorSFTP / 3)
                            Application.DoEvents()
                        End While

                        ' sSFTPstatus is read only after IsBusy turns False; "error" selects the
                        ' failure text and any other value the success text.
                        ProgressBar1.Value = 0
                        If sSFTPstatus = "error" Then
                            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg9_fDocuments") 'Chyba při stahování souborů!
                        Else
                            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg2_fExportGeolDok")
                        End If
                        StatusStrip1.Refresh()
                    End If

                End If

                Try
                    ' The preview uses the local path in the first grid row; any exception, such
                    ' as from an empty grid, is swallowed and the picture box keeps its image.
                    pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)
                Catch ex As Exception

                End Try

            Else
                ' With no documents there is no download to wait for, so the upload button is enabled
                ' here; with documents client_DownloadCompleted enables it when their download ends.
                If UserRole <> "Reader" Then
                    btUploadDoc.Enabled = True

                End If
            End If
        Else
            tcBHinfo.TabPages.Remove(tpBHlog)
        End If

        tims1 = Now - timn
        timn = Now

        ' Both limit-value combos get the same three choices in the same order and start on the
        ' first one.
        cbLimitValues.Items.Add(LocRM.GetString("sLbl45_fBHinfo"))
        cbLimitValues.Items.Add(LocRM.GetString("sLbl46_fBHinfo"))
        cbLimitValues.Items.Add(LocRM.GetString("sLbl47_fBHinfo"))
        cbLimitValues.SelectedIndex = 0

        cbLimitValuesII.Items.Add(LocRM.GetString("sLbl45_fBHinfo"))
        cbLimitValuesII.Items.Add(LocRM.GetString("sLbl46_fBHinfo"))
        cbLimitValuesII.Items.Add(LocRM.GetString("sLbl47_fBHinfo"))
        cbLimitValuesII.SelectedIndex = 0

        Dim st As String = ""
        ' The title lists all boreholes joined by ", " with the last separator cut off; strBHs
        ' needs at least one entry, because Strings.Left throws on a negative length.
        For Each vPole In strBHs
            st = st & vPole & ", "
        Next
        st = Strings.Left(st, Len(st) - 2)
        Me.Text = LocRM.GetString("sMsg1_fBHinfo") & st

        dtMaterial = New DataTable
        dtMaterial.Clear()

        ' The Material column of dtMaterial decides below which parameter tabs remain and which
        ' lists are filled.
        dtMaterial = ReadMaterial(intOIDs, strArea)

        ' With no material and no documents, the user is warned, bSomeData is False and nothing
        ' further is set up. With documents but no material, the log tab is shown and bSomeData is
        ' False, but the rest of the setup still runs.
        If dtMaterial.Rows.Count = 0 And zRel.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg2_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
            bSomeData = False
        Else
            If dtMaterial.Rows.Count = 0 And zRel.Count > 0 Then
                tcBHinfo.SelectedTab = tpBHlog
                bSomeData = False
            Else
                bSomeData = True
            End If

            '--------- Stiff
            fntTitleStiff = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            ' Fonts and titles for the Stiff, Piper and Durov diagrams are set once here, and "-"
            ' is the first date caption for Piper and Durov.
            fntSubTitleStiff = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            fntDateStiff = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            fntLegendStiff = New Font("Microsoft Sans Serif", 7, FontStyle.Italic)
            strTitleStiff = LocRM.GetString("sLbl7_fStiffMenu")

            '--------- Piper
            fntTitlePiper = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
            strTitlePiper = LocRM.GetString("sLbl20_fBHinfo")
            fntDatePiper = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            fntLegendPiper = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            fntIonPiper = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            fntPercentPiper = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

            iSizePiper = 10
            strDatePiper = "-"

            '--------- Durov
            fntTitleDurov = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
            strTitleDurov = LocRM.GetString("sLbl22_fBHinfo")
            fntDateDurov = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            fntLegendDurov = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            fntIonDurov = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            fntPercentDurov = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

            iSizeDurov = 10
            strDateDurov = "-"

            tims2 += Now - timn
            timn = Now

            Dim sql As String
            st = "In ("
            For Each vObj In intOIDs
                st = st & vObj & ", "
            Next
            ' The object IDs are inlined as "In (4, 7)" after the trailing ", " is cut off, while
            ' the area goes in as the parameter @Area.
            st = Strings.Left(st, Len(st) - 2) & ")"

            'Read depth
            sql = "SELECT Depth FROM vSampleValue_" & UserName & " WHERE Object " & st & " AND Area = @Area GROUP BY Depth ORDER BY Depth ASC;"
            sql = "SELECT Distinct(Depth) FROM vSampleValue_" & UserName & " WHERE Object " & st & " AND Area = @Area;"
            sql = "SELECT Distinct(Depth) FROM vSampleValue_" & UserName & " WHERE OID " & st & " AND Area = @Area;"

            Dim dar As MySqlDataAdapter
            dar = New MySqlDataAdapter(sql, conn)
            dar.SelectCommand.Parameters.AddWithValue("@Area", strArea)
            dtDoc = New DataTable
            dtDoc.Clear()
            dar.Fill(dtDoc)
            ' Sorting through DefaultView and copying with ToTable gives dsNew its rows in
            ' ascending depth, so row 0 is the shallowest depth.
            dtDoc.DefaultView.Sort = "Depth ASC"
            Dim dsNew As New DataTable

            dsNew = dtDoc.DefaultView.ToTable()

            lvParametr.CheckBoxes = True
            lvParametr.MultiSelect = True

            lvParametr_soil.CheckBoxes = True
            lvParametr_soil.MultiSelect = True

            lvParametr_water.CheckBoxes = True
            lvParametr_water.MultiSelect = True

            ' The depth filters apply only to a single borehole whose first depth is a non-null
            ' number; otherwise both depth combos stay as designed. With several boreholes, only
            ' the separate-series boxes are enabled.
            If strBHs.Length = 1 Then
                If dsNew.Rows.Count > 0 Then
                    If Not IsDBNull(dsNew.Rows(0).Item("Depth")) AndAlso IsNumeric(dsNew.Rows(0).Item("Depth")) Then
                        Label27.Enabled = True
                        cbDepth.Enabled = True
                        Label28.Enabled = True
                        cbDepthII.Enabled = True
                        chbSeparate.Enabled = True
                        chbSeparateII.Enabled = True
                        If dsNew.Rows.Count = 1 Then
                            ' Decimal commas become dots in the shown depth, so a depth of 2,5
                            ' shows as "2.5".
                            cbDepth.Items.Add(dsNew.Rows(0).Item("Depth").ToString.Replace(",", "."))
                            cbDepth.SelectedIndex = 0

                            cbDepthII.Items.Add(dsNew.Rows(0).Item("Depth").ToString.Replace(",", "."))
                            cbDepthII.SelectedIndex = 0
                        Else
                            ' With several depths, "All" is item 0 and the depths follow, so
                            ' SelectedIndex 1 picks the shallowest depth rather than all of them.
                            cbDepth.Items.Add(LocRM.GetString("All"))
                            For i As Integer = 0 To dsNew.Rows.Count - 1
                                cbDepth.Items.Add(dsNew.Rows(i).Item("Depth").ToString.Replace(",", "."))
                            Next
                            cbDepth.SelectedIndex = 1

                            cbDepthII.Items.Add(LocRM.GetString("All"))
                            For i As Integer = 0 To dsNew.Rows.Count - 1
                                cbDepthII.Items.Add(dsNew.Rows(i).Item("Depth").ToString.Replace(",", "."))
                            Next
                            cbDepthII.SelectedIndex = 1

                        End If
                    End If
                End If
            Else
                chbSeparate.Enabled = True
                chbSeparateII.Enabled = True
            End If

            tims3 += Now - timn
            timn = Now

            tpAir.Text = LocRM.GetString("Air")
            tpSoil.Text = LocRM.GetString("Soil")
            tpWater.Text = LocRM.GetString("Water")

            Dim cb As New List(Of Object)
            cb.Add(cbParam1)
            cb.Add(cbParam2)
            cb.Add(cbParam3)

            If bSomeData Then
                ' lMaterial starts with the three material names and loses each one that
                ' dtMaterial reports, compared in lower case; any name left over has its tab
                ' removed. Single throws if a material appears twice in dtMaterial, because its
                ' name is already gone on the second pass.
                Dim lMaterial As New List(Of String)({"Air", "Soil", "Water"})
                For i As Integer = 0 To dtMaterial.Rows.Count - 1
                    Dim sMat As String = dtMaterial.Rows(i).Item("Material").ToString.ToLower
                    Select Case sMat
                        Case "air"
                            cb.Add(lvParametr)

                            Dim s1 As String = lMaterial.Single(Function(r) r = "Air")
                            lMaterial.Remove(s1)
                        Case "soil"
                            cb.Add(lvParametr_soil)

                            Dim s2 As String = lMaterial.Single(Function(r) r = "Soil")
                            lMaterial.Remove(s2)
                        Case "water"
                            cb.Add(lvParametr_water)

                            Dim s3 As String = lMaterial.Single(Function(r) r = "Water")
                            lMaterial.Remove(s3)

                    End Select
                Next
                If lMaterial.Count > 0 Then
                    For i As Byte = 0 To lMaterial.Count - 1
                        Select Case lMaterial.Item(i)
                            Case "Air"
                                tcParameter.TabPages.Remove(tpAir)
                            Case "Soil"
                                tcParameter.TabPages.Remove(tpSoil)
                            Case "Water"
                                tcParameter.TabPages.Remove(tpWater)
                        End Select
                    Next
                    ' Mono leaves the page moved into the removed selected slot hidden; reselecting shows it.
                    tcParameter.SelectedIndex = -1 : tcParameter.SelectedIndex = 0
                End If

                dtParametry = New DataTable
                ' dtParametry supplies the names for the parameter combos below, and SelectParam
                ' is called once per reported material with that material's list view.
                dtParametry = ReadParam_BHInfo(intOIDs, strArea)

                If bSomeData Then
                    For i As Integer = 0 To dtMaterial.Rows.Count - 1
                        Dim sMat As String = dtMaterial.Rows(i).Item("Material").ToString.ToLower
                        Select Case sMat
                            Case "air"
                                SelectParam(lvParametr, "Air")
                            Case "soil"
                                SelectParam(lvParametr_soil, "Soil")
                            Case "water"
                                SelectParam(lvParametr_water, "Water")

                        End Select
                    Next
                End If

                ' All five combos are cleared and refilled from dtParametry in the same row order,
                ' so an index means the same parameter in each combo.
                cbParam1.Items.Clear()
                cbParam2.Items.Clear()
                cbParam3.Items.Clear()
                cbHorizontal.Items.Clear()
                cbVertical.Items.Clear()
                For Each vPar As DataRow In dtParametry.Rows
                    cbParam1.Items.Add(vPar.Item("Param_name"))
                    cbParam2.Items.Add(vPar.Item("Param_name"))
                    cbParam3.Items.Add(vPar.Item("Param_name"))

                    cbHorizontal.Items.Add(vPar.Item("Param_name"))
                    cbVertical.Items.Add(vPar.Item("Param_name"))

                Next
            End If

            tims3II += Now - timn
            timn = Now
            ' The three chart combos share the same three source choices.
            Dim pp1 As String() = {LocRM.GetString("sLbl37_fBHinfo"), LocRM.GetString("sLbl38_fBHinfo"), LocRM.GetString("sLbl39_fBHinfo")}
            For Each vZdroj In pp1
                cbChart1.Items.Add(vZdroj)
                cbChart2.Items.Add(vZdroj)
                cbChart3.Items.Add(vZdroj)
            Next

            bFirst = False
            ' Edit, save and check need one borehole and a master, supervizor or localadmin role,
            ' compared case-insensitively here.
            If (UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin") And strBHs.Length = 1 Then
                tsbEdit.Enabled = True
                tsbSave.Enabled = True
                tsbCheck.Enabled = True
            Else
                tsbEdit.Enabled = False
                tsbSave.Enabled = False
                tsbCheck.Enabled = False
            End If

            If strBHs.Length > 1 Then
                chbAxfuse.Enabled = False
            Else
                chbAxfuse.Enabled = True
            End If

            'REL ABS
            dtParRelAbs = New DataTable
            dtParRelAbs.Clear()
            Dim dar2 As MySqlDataAdapter
            ' The whole Param_rel_abs table is loaded into dtParRelAbs.
            dar2 = New MySqlDataAdapter("SELECT * FROM Param_rel_abs;", conn)
            dar2.Fill(dtParRelAbs)

            ' bUserFixParam stays False while the selections below are set in code and becomes
            ' True once the setup ends.
            bUserFixParam = False

            ' Both time-series tabs default from the current time one month ago to 23:59:59 today,
            ' so loading at 14:30 gives a start at 14:30 one month back.
            dtpFrom.Value = Now.AddMonths(-1)
            dtpFromII.Value = Now.AddMonths(-1)
            dtpTo.Value = Now.Date + New System.TimeSpan(23, 59, 59)
            dtpToII.Value = Now.Date + New System.TimeSpan(23, 59, 59)


            'A. First we will check whether variables strParams and sTimeFrom and sTimeTo have been passed to this form
            ' and fill data if so
            If Not IsNothing(strParams) And Not IsNothing(sTimeFrom) And Not IsNothing(sTimeTo) Then
                dtpFrom.Value = sTimeFrom
                dtpTo.Value = sTimeTo

                ' Every item in the remaining tabs is unchecked and unselected first, so only the
                ' passed parameters end up marked.
                Dim im As Integer
                If tcParameter.TabPages.Contains(tpAir) Then
                    For im = 0 To lvParametr.Items.Count - 1
                        lvParametr.Items(im).Checked = False
                        lvParametr.Items(im).Selected = False
                    Next
                End If
                If tcParameter.TabPages.Contains(tpWater) Then
                    For im = 0 To lvParametr_water.Items.Count - 1
                        lvParametr_water.Items(im).Checked = False
                        lvParametr_water.Items(im).Selected = False
                    Next
                End If
                If tcParameter.TabPages.Contains(tpSoil) Then
                    For im = 0 To lvParametr_soil.Items.Count - 1
                        lvParametr_soil.Items(im).Checked = False
                        lvParametr_soil.Items(im).Selected = False
                    Next
                End If


                ' Passed names are matched against the second column, SubItems(1). A single name
                ' is both selected and checked at its first match in each tab; with several names
                ' each one is only checked.
                If strParams.Length = 1 Then
                    Dim j As Integer
                    If tcParameter.TabPages.Contains(tpAir) Then
                        For j = 0 To lvParametr.Items.Count - 1
                            If strParams(0) = lvParametr.Items(j).SubItems(1).Text Then
                                lvParametr.Items(j).Selected = True
                                lvParametr.Items(j).Checked = True
                                Exit For
                            End If
                        Next
                    End If
                    If tcParameter.TabPages.Contains(tpWater) Then
                        For j = 0 To lvParametr_water.Items.Count - 1
                            If strParams(0) = lvParametr_water.Items(j).SubItems(1).Text Then
                                lvParametr_water.Items(j).Selected = True
                                lvParametr_water.Items(j).Checked = True
                                Exit For
                            End If
                        Next
                    End If
                    If tcParameter.TabPages.Contains(tpSoil) Then
                        For j = 0 To lvParametr_soil.Items.Count - 1
                            If strParams(0) = lvParametr_soil.Items(j).SubItems(1).Text Then
                                lvParametr_soil.Items(j).Selected = True
                                lvParametr_soil.Items(j).Checked = True
                                Exit For
                            End If
                        Next
                    End If

                Else
                    Dim j As Integer
                    If tcParameter.TabPages.Contains(tpAir) Then
                        For Each vPar In strParams
                            For j = 0 To lvParametr.Items.Count - 1
                                If vPar = lvParametr.Items(j).SubItems(1).Text Then
                                    lvParametr.Items(j).Checked = True
                                    Exit For
                                End If

                            Next
                        Next
                    End If
                    If tcParameter.TabPages.Contains(tpWater) Then
                        For Each vPar In strParams
                            For j = 0 To lvParametr_water.Items.Count - 1
                                If vPar = lvParametr_water.Items(j).SubItems(1).Text Then
                                    lvParametr_water.Items(j).Checked = True
                                    Exit For
                                End If

                            Next
                        Next
                    End If
                    If tcParameter.TabPages.Contains(tpSoil) Then
                        For Each vPar In strParams
                            For j = 0 To lvParametr_soil.Items.Count - 1
                                If vPar = lvParametr_soil.Items(j).SubItems(1).Text Then
                                    lvParametr_soil.Items(j).Checked = True
                                    Exit For
                                End If

                            Next
                        Next
                    End If

                End If

                ' With the passed choices in place, the show action runs at once, as if its
                ' toolbar button had been pressed.
                tsbShowTabGra_Click(New System.Object, New EventArgs)

            Else

                'B. read stored values of fBHinfo form
                Dim dar4 As New MySqlDataAdapter("SELECT * FROM user_entries WHERE User_name=@UserName And Type ='fBHinfo';", cous)
                dar4.SelectCommand.Parameters.AddWithValue("@UserName", UserName)
                Dim ds4 As New DataTable
                ds4.Clear()
                dar4.Fill(ds4)
                If ds4.Rows.Count > 0 Then
                    Array.Clear(rows, 0, rows.Length)
                    rows = ds4.Select("Job='TimeFrom'")
                    If rows.Length > 0 Then
                        ' Value is converted implicitly to Date and applied to both time-series
                        ' tabs.
                        Dim d As Date = rows(0).Item("Value")
                        dtpFrom.Value = d
                        dtpFromII.Value = d
                    End If

                    rows = ds4.Select("Job='TimeTo'")
                    If rows.Length > 0 Then
                        Dim d As Date = rows(0).Item("Value")
                        dtpTo.Value = d
                        dtpToII.Value = d

                        ' bUserFixDate is False only while chbDatum is set in code and is True
                        ' again in both branches; a stored TimeTo turns the date box on.
                        bUserFixDate = False
                        chbDatum.Checked = True
                        bUserFixDate = True
                    Else
                        bUserFixDate = False
                        chbDatum.Checked = False
                        bUserFixDate = True
                    End If

                    rows = ds4.Select("Job='Parameter'")
                    If rows.Length > 0 Then
                        ' Stored parameters are matched on the item Text, unlike path A. With
                        ' several boreholes they become the selection, and the last match gets the
                        ' focus; with one borehole they become the checked items.
                        If strBHs.Length > 1 Then
                            If tcParameter.TabPages.Contains(tpAir) Then
                                For k As Integer = 0 To lvParametr.Items.Count - 1
                                    lvParametr.Items(k).Selected = False
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpWater) Then
                                For k As Integer = 0 To lvParametr_water.Items.Count - 1
                                    lvParametr_water.Items(k).Selected = False
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpSoil) Then
                                For k As Integer = 0 To lvParametr_soil.Items.Count - 1
                                    lvParametr_soil.Items(k).Selected = False
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpAir) Then
                                For Each vRec In rows
                                    For k As Integer = 0 To lvParametr.Items.Count - 1
                                        If (vRec.Item("Value") = lvParametr.Items(k).Text) Then
                                            lvParametr.Items(k).Selected = True
                                            lvParametr.FocusedItem = lvParametr.Items(k)
                                            Exit For
                                        End If
                                    Next
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpWater) Then
                                For Each vRec In rows
                                    For k As Integer = 0 To lvParametr_water.Items.Count - 1
                                        If (vRec.Item("Value") = lvParametr_water.Items(k).Text) Then
                                            lvParametr_water.Items(k).Selected = True
                                            lvParametr_water.FocusedItem = lvParametr_water.Items(k)
                                            Exit For
                                        End If
                                    Next
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpSoil) Then
                                For Each vRec In rows
                                    For k As Integer = 0 To lvParametr_soil.Items.Count - 1
                                        If (vRec.Item("Value") = lvParametr_soil.Items(k).Text) Then
                                            lvParametr_soil.Items(k).Selected = True
                                            lvParametr_soil.FocusedItem = lvParametr_soil.Items(k)
                                            Exit For
                                        End If
                                    Next
                                Next
                            End If
                        Else
                            If tcParameter.TabPages.Contains(tpAir) Then
                                For k As Integer = 0 To lvParametr.Items.Count - 1
                                    lvParametr.Items(k).Checked = False
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpWater) Then
                                For k As Integer = 0 To lvParametr_water.Items.Count - 1
                                    lvParametr_water.Items(k).Checked = False
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpSoil) Then
                                For k As Integer = 0 To lvParametr_soil.Items.Count - 1
                                    lvParametr_soil.Items(k).Checked = False
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpAir) Then
                                For Each vRec In rows
                                    For k As Integer = 0 To lvParametr.Items.Count - 1
                                        If (vRec.Item("Value") = lvParametr.Items(k).Text) Then
                                            lvParametr.Items(k).Checked = True
                                            Exit For
                                        End If
                                    Next
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpWater) Then
                                For Each vRec In rows
                                    For k As Integer = 0 To lvParametr_water.Items.Count - 1
                                        If (vRec.Item("Value") = lvParametr_water.Items(k).Text) Then
                                            lvParametr_water.Items(k).Checked = True
                                            Exit For
                                        End If
                                    Next
                                Next
                            End If
                            If tcParameter.TabPages.Contains(tpSoil) Then
                                For Each vRec In rows
                                    For k As Integer = 0 To lvParametr_soil.Items.Count - 1
                                        If (vRec.Item("Value") = lvParametr_soil.Items(k).Text) Then
                                            lvParametr_soil.Items(k).Checked = True
                                            Exit For
                                        End If
                                    Next
                                Next
                            End If
                        End If
                        ' chFixParam shows whether any parameter was stored.
                        chFixParam.Checked = True
                    Else
                        chFixParam.Checked = False
                    End If

                End If

            End If

            ' Each parameter tab is selected in turn and the first is selected last, so at least
            ' one tab page must remain, or TabPages(0) throws.
            For Each tb As TabPage In tcParameter.TabPages
                tcParameter.SelectedTab = tb
            Next

            tcParameter.SelectedTab = tcParameter.TabPages(0)

            ' For several boreholes, fms adds one per tab for having checked items and one for
            ' showing check boxes. A total of 1 enables chbSeparate, more disables it, and 0
            ' leaves it as set earlier. For example, the air tab alone with nothing checked gives
            ' 1, and the same tab with one checked item gives 2.
            If strBHs.Count > 1 Then
                Dim fms As Byte = 0
                For Each vTab As TabPage In tcParameter.TabPages
                    Dim tbName As String = vTab.Name
                    Select Case tbName
                        Case "tpAir"
                            If lvParametr.CheckedItems.Count > 0 Then fms += 1
                            If lvParametr.CheckBoxes Then fms += 1

                        Case "tpSoil"
                            If lvParametr_soil.CheckedItems.Count > 0 Then fms += 1
                            If lvParametr_soil.CheckBoxes Then fms += 1
                        Case "tpWater"
                            If lvParametr_water.CheckedItems.Count > 0 Then fms += 1
                            If lvParametr_water.CheckBoxes Then fms += 1
                    End Select
                Next
                'it is more boreholes and only one well
                If fms = 1 Then
                    chbSeparate.Enabled = True
                ElseIf fms > 1 Then
                    chbSeparate.Enabled = False
                End If
            End If

            bUserFixParam = True
            tims4 += Now - timn

            sLocalLang = LangName

            ' The wind-speed range controls start disabled, and this handler never enables them.
            dtpFromWS.Enabled = False
            dtpToWS.Enabled = False
            Label30.Enabled = False
            Label24.Enabled = False
            Label32.Enabled = False
            Label33.Enabled = False
            Label34.Enabled = False
            Label35.Enabled = False
            tbWSFrom.Enabled = False
            tbWSTo.Enabled = False

            'polar diagram
            chbPolarDate.Checked = True
            dtpPolarFrom.Value = Date.Today.AddDays(-120)
            dtpPolarTo.Value = Date.Today

            ' dgvImages accepts dropped items, and bUploading starts as False.
            dgvImages.AllowDrop = True

            'status nacist foto nebezi
            bUploading = False
        End If
    End Sub

End Class
