Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports ZedGraph

Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Carries the direction, file list and target folder into the SFTP worker through e.Argument.
    ''' An upload reads its files from sFileNamesUploaded.
    ''' </summary>
    Private Class BGWorkerObject
        Public Property UserName As String
        Public Property Password As String
        Public Property ResourceURIs As List(Of String)
        Public Property DirPath As String
        Public Property sDownUp As String
    End Class

#Region "Export"

    ''' <summary>
    ''' For every checked object and every parameter it has, draws the profile in zgExport and
    ''' writes it to the chosen folder as Object_Parameter.png, with the pivoted values (depth by
    ''' date) as Object_Parameter.txt, tab separated. The date range applies when chbDate is checked.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If lvObjects.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg28_fInklinoEdit"), vbExclamation, LocRM.GetString("sLbl35_fMap"))
            Exit Sub
        End If
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        myStatusLabel.Text = LocRM.GetString("Processing")
        myProgressBar.Minimum = 0
        myProgressBar.Maximum = lvObjects.CheckedItems.Count
        myProgressBar.Value = 0
        StatusStrip1.Refresh()
        Dim sSql As String = ""
        Try
            For Each lvi As ListViewItem In lvObjects.CheckedItems
                sSql = "SELECT DATE_FORMAT(myDate,'%Y-%m-%d_%H-%i-%s') AS myDate_str, Parameter, Depth, ValPar FROM `vSampleValue_" & UserName &
                    "` WHERE OID = @OID" & If(chbDate.Checked, " AND myDate >= @From AND myDate <= @To", "") & " ORDER BY myDate, Parameter, Depth;"
                Dim da As New MySqlDataAdapter(sSql, conn)
                da.SelectCommand.Parameters.AddWithValue("@OID", CInt(lvi.Text))
                da.SelectCommand.Parameters.AddWithValue("@From", Format(dtpFromExp.Value, "yyyy-MM-dd 00:00:00"))
                da.SelectCommand.Parameters.AddWithValue("@To", Format(dtpToExp.Value, "yyyy-MM-dd 23:59:59"))
                Dim dt As New DataTable
                da.Fill(dt)

                For Each sPar As String In dt.AsEnumerable.Select(Function(r) r.Field(Of String)("Parameter")).Distinct.ToList
                    Dim drPar() As DataRow = dtParameters.Select("Param_name = '" & sPar.Replace("'", "''") & "'")
                    If drPar.Length = 0 Then Continue For
                    Dim dtP As DataTable = New Pivot(dt.Select("Parameter = '" & sPar.Replace("'", "''") & "'").CopyToDataTable).PivotData("Depth", "ValPar", AggregateFunction.First, "myDate_str")
                    If drPar(0)("Uni_name").ToString.Contains("displacement") Then
                        DrawProfileGraph_horizontal(zgExport, dtP, lvi.SubItems(1).Text, CDbl(lvi.SubItems(2).Text), sPar)
                    Else
                        DrawProfileGraph(zgExport, dtP, lvi.SubItems(1).Text, CDbl(lvi.SubItems(2).Text), sPar)
                    End If
                    zgExport.Refresh()
                    Dim sBase As String = Path.Combine(FolderBrowserDialog1.SelectedPath, lvi.SubItems(1).Text & "_" & sPar)
                    zgExport.GetImage().Save(sBase & ".png", ImageFormat.Png)
                    File.WriteAllLines(sBase & ".txt", {String.Join(vbTab, dtP.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))}.Concat(
                                       dtP.AsEnumerable.Select(Function(r) String.Join(vbTab, r.ItemArray))))
                Next
                myProgressBar.Increment(1)
                StatusStrip1.Refresh()
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
        Catch ex As Exception
            Dim vh As New VersionHelper
            Using fem As New fErrorMessage(ex.Message, ex.ToString, "Class: fInklino; Sub: btExport_Click, SQL: " & sSql & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                fem.ShowDialog()
            End Using
            myStatusLabel.Text = LocRM.GetString("Ready")
        End Try
        myProgressBar.Value = 0
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Graph"

    ''' <summary>
    ''' Vertical profile: column 0 of dt is the depth on the reversed Y axis, every other column is
    ''' one curve of displacement on the X axis, named after its column. In the on-screen view by
    ''' date (gbView enabled) only the A and B columns of the cumulative or incremental readings are
    ''' drawn. A LocDepth above zero sets the depth axis, otherwise dDepth. LocParam names the
    ''' parameter in the title for the export; otherwise cbParameter's item is used.
    ''' </summary>
    Private Sub DrawProfileGraph(ByVal zgc As ZedGraphControl, ByVal dt As DataTable, ByVal sBHname As String, Optional ByVal LocDepth As Double = -999, Optional ByVal LocParam As String = "")
        Dim myPane As GraphPane = zgc.GraphPane
        myPane.CurveList.Clear()
        zgc.ZoomOutAll(myPane)
        myPane.IsFontsScaled = False
        myPane.YAxisList.Clear()
        myPane.Y2AxisList.Clear()
        myPane.YAxisList.Add(New YAxis())
        myPane.Y2AxisList.Add(New Y2Axis())

        Dim lCols As New List(Of String)
        If gbView.Enabled And tcCelek.SelectedTab IsNot tpExport Then
            Dim sView As String = If(rbCumulative.Checked, "Cum", "Inc")
            myPane.Title.Text = sBHname & " - " & If(rbCumulative.Checked, rbCumulative.Text, rbIncremental.Text)
            For Each sAxis As String In {"A", "B"}
                lCols.Add(sView & sAxis)
                For Each dr As DataRow In dtParameters.Select("Uni_name = '" & sView & sAxis & "'")
                    lCols.Add(dr("Param_name"))
                Next
            Next
        Else
            myPane.Title.Text = sBHname & " - " & If(LocParam = "", CStr(cbParameter.SelectedItem), LocParam)
        End If
        myPane.XAxis.Title.Text = LocRM.GetString("Movement") & " (mm)"
        myPane.YAxis.Title.Text = LocRM.GetString("Depth") & " (m)"

        ' Each block of 21 curves reuses the 21 colours with the next symbol; past 210 curves all
        ' are red diamonds. Double.MaxValue (PointPair.Missing) leaves a gap for a NULL value.
        Dim oSymbols() As SymbolType = {SymbolType.Square, SymbolType.Diamond, SymbolType.Triangle, SymbolType.Circle, SymbolType.XCross,
            SymbolType.Plus, SymbolType.Star, SymbolType.TriangleDown, SymbolType.HDash, SymbolType.VDash}
        Dim lPosun As New List(Of Double)
        Dim iCurve As Integer = 0
        For ic As Integer = 1 To dt.Columns.Count - 1
            If lCols.Count > 0 AndAlso Not lCols.Contains(dt.Columns(ic).ColumnName) Then Continue For
            Dim pts As New PointPairList
            For Each dr As DataRow In dt.Rows
                If Not IsDBNull(dr(ic)) Then lPosun.Add(CDbl(dr(ic)))
                pts.Add(If(IsDBNull(dr(ic)), PointPair.Missing, CDbl(dr(ic))), If(IsDBNull(dr(0)), PointPair.Missing, CDbl(dr(0))))
            Next
            Dim oCurve As LineItem = myPane.AddCurve(dt.Columns(ic).ColumnName, pts, If(iCurve < 210, myColor(iCurve Mod 21), Color.Red),
                                                      If(iCurve < 210, oSymbols(iCurve \ 21), SymbolType.Diamond))
            oCurve.Tag = dt.Columns(ic).ColumnName
            oCurve.Symbol.Fill = New Fill(Color.White)
            oCurve.Line.Width = 1.0F
            oCurve.Symbol.Size = 4.0F
            iCurve += 1
        Next

        myPane.YAxis.Scale.IsReverse = True
        myPane.YAxis.Scale.Min = 0
        myPane.YAxis.Scale.Max = If(LocDepth > 0, LocDepth, dDepth)
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.XAxis.Type = AxisType.Linear
        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.XAxis.MajorGrid.IsZeroLine = True
        ' The displacement axis is symmetric about zero with a 10% margin, e.g. values from -3.2 to
        ' 1.5 give -4.4 to 4.4.
        Dim dMax As Double = 0
        If lPosun.Count > 0 Then dMax = Math.Max(Math.Abs(Math.Floor(lPosun.Min)), Math.Abs(Math.Ceiling(lPosun.Max))) * 1.1
        If dMax = 0 Then dMax = 1
        myPane.XAxis.Scale.Min = -dMax
        myPane.XAxis.Scale.Max = dMax
        myPane.XAxis.Scale.MajorStep = CalculateMajorStep(dMax)
        myPane.XAxis.Scale.MinorStep = CalculateMinorStep(dMax)
        myPane.XAxis.Scale.MajorStepAuto = False
        myPane.XAxis.Scale.MinorStepAuto = False
        zgc.AxisChange()
        zgc.IsShowPointValues = True
        zgc.Invalidate()
    End Sub

    ''' <summary>
    ''' Major step for an axis reaching dValue (positive), from the first digit of dValue rounded up
    ''' (1: 0.2, 2: 0.5, 3-5 and 7: 1, 6 and 8: 2, otherwise 3) times its power of ten. E.g. 25 gives
    ''' 10, 0.35 gives 0.1.
    ''' </summary>
    Private Function CalculateMajorStep(ByVal dValue As Double) As Double
        Dim iExp As Integer = Math.Floor(Math.Log10(dValue))
        Select Case Math.Ceiling(dValue * 10 ^ (-iExp))
            Case 1 : Return 10 ^ iExp * 0.2
            Case 2 : Return 10 ^ iExp * 0.5
            Case 3, 4, 5, 7 : Return 10 ^ iExp * 1
            Case 6, 8 : Return 10 ^ iExp * 2
            Case Else : Return 10 ^ iExp * 3
        End Select
    End Function

    ''' <summary>
    ''' Minor step matching CalculateMajorStep: each major step holds a whole number of them (4, 5, 5,
    ''' 4, 3).
    ''' </summary>
    Private Function CalculateMinorStep(ByVal dValue As Double) As Double
        Dim iExp As Integer = Math.Floor(Math.Log10(dValue))
        Select Case Math.Ceiling(dValue * 10 ^ (-iExp))
            Case 1 : Return 10 ^ iExp * 0.05
            Case 2 : Return 10 ^ iExp * 0.1
            Case 3, 4, 5, 7 : Return 10 ^ iExp * 0.2
            Case 6, 8 : Return 10 ^ iExp * 0.5
            Case Else : Return 10 ^ iExp * 1
        End Select
    End Function

    ''' <summary>
    ''' Shows one button per curve, in the curve's colour and named after it; a click picks a new
    ''' colour. The colours are applied only on OK.
    ''' </summary>
    Protected Sub SetGraphColor(ByVal sender As Object, ByVal e As EventArgs)
        Dim zgc As ZedGraphControl = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl
        Using fColor As New Form With {.Text = "Graph Colors", .Size = New Size(300, 400), .StartPosition = FormStartPosition.CenterScreen, .FormBorderStyle = FormBorderStyle.FixedToolWindow}
            Dim flp As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
            fColor.Controls.Add(flp)
            For Each oCurve As CurveItem In zgc.GraphPane.CurveList
                Dim bt As New Button With {.Text = oCurve.Label.Text, .BackColor = oCurve.Color, .AutoSize = True, .Tag = oCurve}
                AddHandler bt.Click, Sub(s, a)
                                         If ColorDialog1.ShowDialog() = DialogResult.OK Then CType(s, Button).BackColor = ColorDialog1.Color
                                     End Sub
                flp.Controls.Add(bt)
            Next
            Dim btOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            flp.Controls.Add(btOK)
            If fColor.ShowDialog() = DialogResult.OK Then
                For Each bt As Button In flp.Controls
                    If bt IsNot btOK Then CType(bt.Tag, CurveItem).Color = bt.BackColor
                Next
                zgc.Refresh()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Cancel returns an empty string, which then becomes the title.
    ''' </summary>
    Protected Sub SetHeaderText(ByVal sender As Object, ByVal e As EventArgs)
        Dim zgc As ZedGraphControl = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl
        zgc.GraphPane.Title.Text = InputBox("Set Header Text:", "Header Text", zgc.GraphPane.Title.Text)
        zgc.Refresh()
    End Sub

    Private Function GetEncoderInfo(ByVal sMimeType As String) As ImageCodecInfo
        Return ImageCodecInfo.GetImageEncoders().FirstOrDefault(Function(c) c.MimeType = sMimeType)
    End Function

#End Region

#Region "Documents"

    ''' <summary>
    ''' Column order used by every cell index of dgvImages: 0 file name, 1 date, 2 size in kB, 3
    ''' local path (a link opened by a click).
    ''' </summary>
    Private Sub SestavImgTab()
        dgvImages.DataSource = Nothing
        dgvImages.Rows.Clear()
        dgvImages.Columns.Clear()
        dgvImages.Columns.Add("File", LocRM.GetString("sLbl53_fGTMGeolDok"))
        dgvImages.Columns.Add("DateTime", LocRM.GetString("myDate"))
        dgvImages.Columns.Add("FileSize", LocRM.GetString("mySize"))
        dgvImages.Columns.Add(New DataGridViewLinkColumn With {.Name = "FilePath", .HeaderText = LocRM.GetString("sLbl54_fGTMGeolDok")})
        For Each col As DataGridViewColumn In dgvImages.Columns
            col.ReadOnly = True
        Next
        dgvImages.AllowDrop = True
    End Sub

    ''' <summary>
    ''' Adds a row for each file of the last drop, read from the local file itself.
    ''' </summary>
    Private Sub AddDocsToDGV()
        For Each sFile As String In sFileNamesUploaded
            dgvImages.Rows.Add(Path.GetFileName(sFile), File.GetLastWriteTime(sFile), Math.Round(ReturnLocalFileSize(sFile) / 1000, 0), sFile)
        Next
    End Sub

    ''' <summary>
    ''' -999 marks a missing file, so it can be told apart from a zero-byte file.
    ''' </summary>
    Private Function ReturnLocalFileSize(sFile As String) As Long
        If File.Exists(sFile) Then Return New FileInfo(sFile).Length
        Return -999
    End Function

    ''' <summary>
    ''' FTP upload of sFileNamesUploaded into the documents folder, one file after another. Runs off
    ''' the UI thread and touches no control; progress is the share of files sent.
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
            Using fem As New fErrorMessage(e.Error.Message, e.Error.ToString, "Class: fInklino; Sub: bWorker_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                fem.ShowDialog()
            End Using
            myStatusLabel.Text = LocRM.GetString("sMsg11_fDocuments")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg12_fDocuments")
        End If
        StatusStrip1.Refresh()
        AddDocsToDGV()
    End Sub

    ''' <summary>
    ''' SFTP transfer in the documents folder: "upload" sends sFileNamesUploaded, anything else
    ''' downloads the links in ResourceURIs into DirPath. Sets sSFTPstatus to "ok" or "error" for the
    ''' UI thread, which polls IsBusy; no control of this form is touched here.
    ''' </summary>
    Private Sub bWorkerSFTP_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        Dim args As BGWorkerObject = CType(e.Argument, BGWorkerObject)
        sSFTPstatus = "ok"
        Try
            Using client As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                client.Connect()
                If args.sDownUp = "upload" Then
                    Dim sDir As String = "/" & sFTPSubDir & "/" & GetActualFTPFolderName("Dokumenty") & "/"
                    For Each sFile As String In sFileNamesUploaded
                        Using fs As FileStream = File.OpenRead(sFile)
                            client.UploadFile(fs, sDir & Path.GetFileName(sFile), True)
                        End Using
                    Next
                Else
                    ' The stored link is a path under the FTP subdirectory; the local copy keeps only
                    ' its file name.
                    For Each sLink As String In args.ResourceURIs
                        Using fs As FileStream = File.Create(Path.Combine(args.DirPath, Path.GetFileName(sLink)))
                            client.DownloadFile("/" & sFTPSubDir & sLink, fs)
                        End Using
                    Next
                End If
                client.Disconnect()
            End Using
        Catch ex As Exception
            sSFTPstatus = "error"
            Dim vh As New VersionHelper
            Using fem As New fErrorMessage(ex.Message, ex.ToString, "Class: fInklino; Sub: bWorkerSFTP_DoWork, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                fem.ShowDialog()
            End Using
        End Try
    End Sub

#End Region

End Class
