' Reads document links for a set of object OIDs from MySQL, lists them in the dgvImages grid and
' moves files between the local disk and a server over FTP or SFTP, next to helpers that pick
' chart axis bounds and build circle or star point sets. GetOIDs fills intOIDs from strBHs,
' lMonitor and strArea, and ReadDocTable and ReadOperating then read that list, so GetOIDs has to
' run first. Uploads read the shared sFileNamesUploaded list, either on bWorker over FTP or on
' bWorkerSFTP. bWorker's completion handler adds the uploaded files to the grid. bWorkerSFTP
' receives a BGWorkerObject that chooses upload or download and reports the outcome through
' sSFTPstatus.
Imports esymon
Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a two-item list: an axis bound and a step, both taken from the largest absolute
    ''' value in columns iCol1 and iCol2. In every branch the step is the bound divided by five, so
    ''' the axis always gets five divisions. For example, values -3.2 and 4.7 give a maximum of 4.7,
    ''' which falls under 5, so the result is {5, 1}.
    ''' </summary>
    Private Function GetMaxAndStep(dtIn As DataTable, iCol1 As Integer, iCol2 As Integer) As List(Of Double)
        Dim lValues As New List(Of Double)
        For i As Integer = 0 To dtIn.Rows.Count - 1
            ' Both columns are converted with CDbl, so a DBNull or non-numeric cell throws here.
            ' Taking Abs lets negative readings size the axis as well.
            lValues.Add(Math.Abs(CDbl(dtIn.Rows(i).Item(iCol1))))
            lValues.Add(Math.Abs(CDbl(dtIn.Rows(i).Item(iCol2))))
        Next
        Dim lOutList As New List(Of Double)
        ' Enumerable.Max throws InvalidOperationException when the table has no rows, because the
        ' list is then empty.
        Dim dMaxValue As Double = lValues.Max
        ' The thresholds are checked from smallest to largest and the first bound above the
        ' maximum wins. Below 1 the bounds step by powers of ten; from 1 to 1000 they run through
        ' 2, 5, 10, 50 and so on.
        If dMaxValue < 0.000000001 Then
            lOutList.Add(0.000000001)
            lOutList.Add(0.0000000002)
        ElseIf dMaxValue < 0.00000001 Then
            lOutList.Add(0.00000001)
            lOutList.Add(0.000000002)
        ElseIf dMaxValue < 0.0000001 Then
            lOutList.Add(0.0000001)
            lOutList.Add(0.00000002)
        ElseIf dMaxValue < 0.000001 Then
            lOutList.Add(0.000001)
            lOutList.Add(0.0000002)
        ElseIf dMaxValue < 0.00001 Then
            lOutList.Add(0.00001)
            lOutList.Add(0.000002)
        ElseIf dMaxValue < 0.0001 Then
            lOutList.Add(0.0001)
            lOutList.Add(0.00002)
        ElseIf dMaxValue < 0.001 Then
            lOutList.Add(0.001)
            lOutList.Add(0.0002)
        ElseIf dMaxValue < 0.01 Then
            lOutList.Add(0.01)
            lOutList.Add(0.002)
        ElseIf dMaxValue < 0.1 Then
            lOutList.Add(0.1)
            lOutList.Add(0.02)
        ElseIf dMaxValue < 1 Then
            lOutList.Add(1)
            lOutList.Add(0.2)
        ElseIf dMaxValue < 2 Then
            lOutList.Add(2)
            lOutList.Add(0.4)
        ElseIf dMaxValue < 5 Then
            lOutList.Add(5)
            lOutList.Add(1)
        ElseIf dMaxValue < 10 Then
            lOutList.Add(10)
            lOutList.Add(2)
        ElseIf dMaxValue < 50 Then
            lOutList.Add(50)
            lOutList.Add(10)
        ElseIf dMaxValue < 100 Then
            lOutList.Add(100)
            lOutList.Add(20)
        ElseIf dMaxValue < 500 Then
            lOutList.Add(500)
            lOutList.Add(100)
        ElseIf dMaxValue < 1000 Then
            lOutList.Add(1000)
            lOutList.Add(200)
        ElseIf dMaxValue < 5000 Then
            lOutList.Add(5000)
            lOutList.Add(1000)
        ElseIf dMaxValue < 10000 Then
            lOutList.Add(10000)
            lOutList.Add(2000)
        ElseIf dMaxValue < 100000 Then
            lOutList.Add(100000)
            lOutList.Add(20000)
        ElseIf dMaxValue < 1000000 Then
            lOutList.Add(1000000)
            lOutList.Add(200000)
        ElseIf dMaxValue < 10000000 Then
            lOutList.Add(10000000)
            lOutList.Add(2000000)
        ElseIf dMaxValue < 100000000 Then
            lOutList.Add(100000000)
            lOutList.Add(20000000)
        ElseIf dMaxValue < 1000000000 Then
            lOutList.Add(1000000000)
            lOutList.Add(200000000)
        Else
            ' Any maximum of one billion or more falls through to here and gets a fixed bound of
            ' 1e10, whatever its real size.
            lOutList.Add(10000000000)
            lOutList.Add(2000000000)
        End If
        Return lOutList
    End Function
    ''' <summary>
    ''' Pairs a parameter or material key with the color used to draw its curve.
    ''' </summary>
    Private Structure CurveColor
        Public sParamMaterial As String
        Public myColor As Color
        Public Sub New(ParamMaterial As String, CurveColor As Color)
            sParamMaterial = ParamMaterial
            myColor = CurveColor
        End Sub
    End Structure
    ''' <summary>
    ''' Holds the index of a data column together with the minimum and maximum values kept for it.
    ''' </summary>
    Public Structure myColMinMax
        Public Property ColData As Integer
        Public Property MinData As Double
        Public Property MaxData As Double
        Public Sub New(iColumn As Integer, dMin As Double, dMax As Double)
            ColData = iColumn
            MinData = dMin
            MaxData = dMax
        End Sub
    End Structure


    ''' <summary>
    ''' Returns the vertices for a shape inscribed in rect. With skip = 1 it gives num_points points
    ''' on an ellipse. Otherwise it gives 2 * num_points points that alternate between the ellipse
    ''' and an inner ellipse scaled by the ratio from CalculateConcaveRadius. start_theta is in
    ''' radians, so -PI / 2 puts the first vertex at the top middle of rect, because screen Y grows
    ''' downward.
    ''' </summary>
    Private Function MakeStarPoints(ByVal start_theta As Double, ByVal num_points As Integer, ByVal skip As Integer, ByVal rect As System.Drawing.Rectangle) As PointF()
        ' Make one circle if skip = 1.

        ' Find the center and radius.
        Dim cx As Single = (rect.Width / 2)
        ' cx and cy are half the width and height, and they serve as the horizontal and vertical
        ' radii. For a rect of (0, 0, 100, 50) they are 50 and 25, and the center is (50, 25).
        Dim cy As Single = (rect.Height / 2)
        Dim cx0 As Single = rect.X + cx
        Dim cy0 As Single = rect.Y + cy

        ' Make the points.
        Dim theta, dtheta As Double
        Dim pts() As PointF
        ' The circle case returns early, so CalculateConcaveRadius is only reached for stars.
        If skip = 1 Then
            ' Make a circle.
            ReDim pts(0 To num_points - 1)

            theta = start_theta
            ' A full turn is split into num_points equal angles. For example, 6 points are spaced
            ' PI / 3 apart.
            dtheta = 2 * Math.PI / num_points
            For i As Integer = 0 To num_points - 1
                pts(i) = New PointF(cx0 + (cx * Math.Cos(theta)),
                                    cy0 + (cy * Math.Sin(theta)))
                theta += dtheta
            Next i

            Return pts
        End If


        ' Make the points.
        Dim ir As Double = CalculateConcaveRadius(num_points, skip)
        ' A star needs twice as many points as tips, because each tip is followed by an inner
        ' corner.
        ReDim pts(0 To 2 * num_points - 1)
        theta = start_theta
        ' The step is half the circle spacing, so each inner corner sits exactly halfway in angle
        ' between two neighbouring tips.
        dtheta = Math.PI / num_points
        For i As Integer = 0 To num_points - 1
            pts(2 * i) = New PointF(cx0 + cx * Math.Cos(theta),
                                    cy0 + cy * Math.Sin(theta))
            theta += dtheta

            ' An inner point uses the same angle formula as an outer one, scaled toward the center
            ' by ir.
            pts(2 * i + 1) = New PointF(cx0 + (cx * Math.Cos(theta) * ir),
                                        cy0 + (cy * Math.Sin(theta) * ir))
            theta += dtheta
        Next i

        Return pts
    End Function
    ''' <summary>
    ''' Works out the inner-to-outer radius ratio of a star polygon on the unit circle, by
    ''' intersecting two of its edges. For 5 points with skip 2 this is the pentagram ratio of about
    ''' 0.382.
    ''' </summary>
    Private Function CalculateConcaveRadius(ByVal num_points As Integer, ByVal skip As Integer) As Double
        ' Below five tips there is no useful skipped-edge crossing, so a fixed ratio of 0.33 is
        ' used instead.
        If num_points < 5 Then Return 0.33F

        ' Get the outer points.
        Dim dtheta As Double = 2 * Math.PI / num_points
        ' P1 is the top tip. P2 is the tip reached by jumping skip vertices forward from P1.
        Dim theta1 As Double = -Math.PI / 2
        Dim theta2 As Double = theta1 + dtheta * skip
        Dim theta3 As Double = theta1 + dtheta
        ' P3 is the next tip after P1 and P4 is skip vertices back from P3. Edges P1-P2 and P3-P4
        ' therefore cross at the inner corner that lies between P1 and P3.
        Dim theta4 As Double = theta3 - dtheta * skip
        Dim P1 As New PointF(Math.Cos(theta1), Math.Sin(theta1))
        Dim P2 As New PointF(Math.Cos(theta2), Math.Sin(theta2))
        Dim P3 As New PointF(Math.Cos(theta3), Math.Sin(theta3))
        Dim P4 As New PointF(Math.Cos(theta4), Math.Sin(theta4))

        ' Find the intersection.
        Dim add_point1, add_point2 As Boolean
        Dim intersection, close1, close2 As PointF
        ' Only the intersection point is used here. The other outputs are required by the
        ' signature of FindIntersection.
        FindIntersection(P1, P2, P3, P4, add_point1, add_point2, intersection, close1, close2)

        ' Because the circle has radius 1 and is centered on the origin, the crossing's distance
        ' from the origin is directly the inner radius ratio. If the lines do not meet, the NaN
        ' point makes this NaN.
        Return Math.Sqrt(intersection.X * intersection.X + intersection.Y * intersection.Y)
    End Function


    ' Find the point of intersection between
    ' the lines p1 --> p2 and p3 --> p4.
    Private Sub FindIntersection(ByVal p1 As PointF, ByVal p2 As PointF,
                                 ByVal p3 As PointF, ByVal p4 As PointF,
                                 ByRef lines_intersect As Boolean,
                                 ByRef segments_intersect As Boolean,
                                 ByRef intersection As PointF,
                                 ByRef close_p1 As PointF, ByRef close_p2 As PointF)
        ' Get the segments' parameters.
        Dim dx12 As Single = p2.X - p1.X
        ' Each segment is treated parametrically as p + t * d. Here t1 runs along p1 to p2 and t2
        ' along p3 to p4, with 0 and 1 at the endpoints.
        Dim dy12 As Single = p2.Y - p1.Y
        Dim dx34 As Single = p4.X - p3.X
        Dim dy34 As Single = p4.Y - p3.Y

        ' Solve for t1 and t2
        Dim denominator As Single = (dy12 * dx34 - dx12 * dy34)

        ' The denominator is the cross product of the two direction vectors. It is zero when the
        ' lines are parallel, and a non-zero numerator divided by zero gives an infinite t1.
        Dim t1 As Single = ((p1.X - p3.X) * dy34 + (p3.Y - p1.Y) * dx34) / denominator
        ' In the parallel case every output point is set to NaN, so callers must check
        ' lines_intersect before they use the coordinates.
        If Single.IsInfinity(t1) Then
            ' The lines are parallel (or close enough to it).
            lines_intersect = False
            segments_intersect = False
            intersection = New PointF(Single.NaN, Single.NaN)
            close_p1 = New PointF(Single.NaN, Single.NaN)
            close_p2 = New PointF(Single.NaN, Single.NaN)
            Return
        End If
        lines_intersect = True

        ' Dividing by the negated denominator gives the parameter along the second line at the
        ' same crossing point.
        Dim t2 As Single = ((p3.X - p1.X) * dy12 + (p1.Y - p3.Y) * dx12) / -denominator

        ' Find the point of intersection.
        intersection = New PointF(p1.X + dx12 * t1, p1.Y + dy12 * t1)

        ' The segments intersect if t1 and t2 are between 0 and 1.
        segments_intersect =
            ((t1 >= 0) AndAlso (t1 <= 1) AndAlso
             (t2 >= 0) AndAlso (t2 <= 1))

        ' Find the closest points on each segment.
        If t1 < 0 Then
            t1 = 0
        ElseIf t1 > 1 Then
            t1 = 1
        End If

        If t2 < 0 Then
            t2 = 0
        ElseIf t2 > 1 Then
            t2 = 1
        End If

        ' t1 and t2 have just been clamped to the range 0 to 1, so these are the points on each
        ' finite segment closest to the crossing of the infinite lines. When the segments really
        ' cross, both points equal the intersection.
        close_p1 = New PointF(p1.X + dx12 * t1, p1.Y + dy12 * t1)
        close_p2 = New PointF(p3.X + dx34 * t2, p3.Y + dy34 * t2)
    End Sub

    ''' <summary>
    ''' Looks up the document links for every OID in intOIDs and adds one grid row per distinct
    ''' link, holding the file name and its intended path in the Downloads folder. It then sets up
    ''' the progress bar and starts the download into that folder.
    ''' </summary>
    Private Sub ReadDocTable()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim lResourceURIs

        '------------------------------------------------------------------------------------------------------------------------
        'reading OIDs for BH1, BH2..., monitors, objektu 
        '------------------------------------------------------------------------------------------------------------------------
        Dim sSQL As String = "In ("
        ' The OIDs are joined with commas straight into the SQL text. For example, {3, 8} becomes
        ' "In (3,8,", and the next step trims the last comma.
        For Each intOID In intOIDs
            sSQL &= intOID & ","
        Next
        ' Left drops the final character, which is the trailing comma, before the list is closed
        ' with a parenthesis.
        sSQL = Microsoft.VisualBasic.Left(sSQL, Len(sSQL) - 1) & ")"

        Dim sBHDoc As String = "SELECT Doc_link, Doc_name, OID, Short_name FROM Documents WHERE OID " & sSQL & ";"
        Dim adp2 As New MySqlDataAdapter(sBHDoc, conn)
        Dim dt As New DataTable
        dt.Clear()
        adp2.Fill(dt)

        ' ted budu cist odkazy a podle odkazu budu resit stahovani/uploadovani souboru
        If dt.Rows.Count > 0 Then
            Dim lAllDocs As New List(Of String)
            For i As Integer = 0 To dt.Rows.Count - 1
                lAllDocs.Add(dt.Rows(i)("Doc_link"))
            Next

            ' The same link can be attached to several OIDs, so duplicates are removed and each
            ' file appears only once in the grid and the download list.
            lResourceURIs = lAllDocs.Distinct.ToList

            ' pridani sloupcu urcenych pro precteni do datagridview
            SestavImgTab()

            For Each strPath As String In lResourceURIs
                ' pridani zaznamu do tabulky
                Dim iLPF As Integer = strPath.LastIndexOf("/") + 1
                ' The file name is the text after the last "/". For example, "/docs/a/b.jpg" gives
                ' "b.jpg". A link with no slash gives LastIndexOf -1, so the whole string is used.
                Dim NazevSouboru As String = strPath.Substring(iLPF, strPath.Length - iLPF)
                ' Column 0 shows the name and column 3 holds the full local path. Columns 1 and 2
                ' stay empty here, while AddDocsToDGV fills them for uploaded files.
                Dim cestaSouboru As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), NazevSouboru)
                Dim newRow As Integer = dgvImages.Rows.Add()
                Dim i1 As DataGridViewRow = dgvImages.Rows(newRow)
                i1.Cells(0).Value = NazevSouboru
                i1.Cells(3).Value = cestaSouboru
            Next
            ' progress bar
            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg35_fBHinfo")
            ProgressBar1.Minimum = 0
            ' The bar counts whole files, from 0 up to the number of distinct links.
            ProgressBar1.Maximum = lResourceURIs.Count
            ProgressBar1.Step = 1
            ProgressBar1.Value = 0
            '  download
            bAssociatedFiles = True
            DownloadAsync(lResourceURIs, KnownFolders.GetPath(KnownFolder.Downloads))

            ' set image in pbBHinfo
            Try
                ' The first grid row's local file is shown as the preview. Any exception, such as
                ' a file that is not on disk yet, is swallowed and the picture is left unchanged.
                pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)
            Catch ex As Exception
            End Try
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds a grid row for each uploaded local file: its name without extension, its last write
    ''' time, its size in bytes and its full path, which later code reads back from column 3.
    ''' </summary>
    Private Sub AddDocsToDGV()
        For Each LocalFile In sFileNamesUploaded
            Dim newRow As Integer = dgvImages.Rows.Add()
            Dim i1 As DataGridViewRow = dgvImages.Rows(newRow)
            i1.Cells(0).Value = Path.GetFileNameWithoutExtension(LocalFile)
            Dim fi As New FileInfo(LocalFile)
            i1.Cells(1).Value = fi.LastWriteTime
            i1.Cells(2).Value = fi.Length
            i1.Cells(3).Value = LocalFile
        Next
    End Sub
    ''' <summary>
    ''' Runs on the background worker thread and uploads each file in sFileNamesUploaded over FTP to
    ''' the current "Dokumenty" folder. Each file is reported on the status label, and a failed file
    ''' does not stop the ones after it.
    ''' </summary>
    Private Sub bWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bWorker.DoWork
        Dim strSubDir As String = PublicSubsFcsVars.GetActualFTPFolderName("Dokumenty")
        For Each sLocalFileName In sFileNamesUploaded
            Dim sDocFileName As String = Path.GetFileName(sLocalFileName)
            Dim sDocName As String = Path.GetFileNameWithoutExtension(sLocalFileName)

            ' The URL is the server prefix, the subfolder and the bare file name, so two local
            ' files with the same name in different folders end up at the same remote path.
            Dim ftp As String = PublicSubsFcsVars.sFTPLinq + strSubDir + "/" + sDocFileName
            Dim reqFTP As FtpWebRequest
            reqFTP = DirectCast(System.Net.WebRequest.Create(ftp), FtpWebRequest)
            reqFTP.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ' An infinite timeout means a stalled transfer blocks this worker instead of raising a
            ' timeout error.
            reqFTP.Timeout = Threading.Timeout.Infinite
            reqFTP.Credentials = New NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
            reqFTP.UsePassive = True
            reqFTP.KeepAlive = False
            ' The whole file is read into memory before sending, so memory use grows with the file
            ' size.
            Dim bFile() As Byte = System.IO.File.ReadAllBytes(sLocalFileName)

            Try
                Dim stream As Stream = reqFTP.GetRequestStream()
                Dim drResponse As FtpWebResponse

                ' Bytes are written in 1024-byte chunks so that progress can be reported between
                ' them. For example, a 3000-byte file is sent as 1024, 1024 and 952 bytes. A
                ' length that is an exact multiple of 1024 adds a final pass that writes zero
                ' bytes.
                For i As Long = 0 To bFile.Length Step 1024
                    ' show progress bar
                    bWorker.ReportProgress(i * ProgressBar1.Maximum / bFile.Length)
                    Dim len As Integer = bFile.Length - i
                    If len > 1024 Then
                        len = 1024
                    End If
                    stream.Write(bFile, i, len)
                Next

                stream.Close()
                stream.Dispose()

                drResponse = reqFTP.GetResponse
                ' ClosingData is FTP reply 226, which the server sends after a completed transfer.
                ' Any other status is shown as a failure for that file.
                If drResponse.StatusCode = FtpStatusCode.ClosingData Then
                    SetText(PublicSubsFcsVars.LocRM.GetString("sMsg11_fAddDocs") & " " & Path.GetFileName(sLocalFileName) & " " & PublicSubsFcsVars.LocRM.GetString("sMsg14_fAddDocs") & ".")
                Else
                    SetText(PublicSubsFcsVars.LocRM.GetString("sMsg15_fAddDocs") & " " & Path.GetFileName(sLocalFileName) & ".")
                End If
                drResponse.Close()
                drResponse.Dispose()
            Catch ex As Exception
                ' Catching inside the loop means one failed file shows the error dialog, and the
                ' loop then goes on to the next file.
                Dim VerHelper As New VersionHelper
                Dim sMsg As String = "Class: fBHinfo; Sub: bWorker_DoWork, Area: " & PublicSubsFcsVars.AreaName & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & VerHelper.GetCurrentVersion
                Using fm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                    fm.ShowDialog()
                End Using
            End Try
            ' Abort releases the request after each file, whether the upload succeeded or failed.
            reqFTP.Abort()
        Next
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. The value must lie between the bar's Minimum and Maximum, or setting
    ''' it throws.
    ''' </summary>
    Private Sub bWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bWorker.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after the upload loop ends. It resets the status bar, appends the
    ''' uploaded files to the grid and previews the file in the first grid row, which has to exist.
    ''' </summary>
    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ProgressBar1.Value = 0
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
        StatusStrip1.Refresh()

        AddDocsToDGV()
        pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)
    End Sub
    ''' <summary>
    ''' Can be called from any thread. A call from the worker thread re-enters itself on the UI
    ''' thread through Invoke, which waits until the label has been updated.
    ''' </summary>
    Private Sub SetText(ByVal responseText As String)
        If Me.StatusStrip1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {(responseText)})
        Else
            Me.ToolStripStatusLabel1.Text = responseText
        End If
    End Sub

    ''' <summary>
    ''' Wraps the blocking SSH.NET upload in a thread-pool task so that several files can be started
    ''' together. The True argument lets the upload overwrite an existing remote file.
    ''' </summary>
    Private Function UploadFileAsync(ByVal source As String,
                  ByVal destination As String,
                  client As SftpClient) As Task
        Return Task.Run(
            Sub()
                Using fileStream = File.OpenRead(source)
                    client.UploadFile(fileStream, destination, True)
                End Using
                Return
            End Sub)
    End Function
    ''' <summary>
    ''' Wraps the blocking download in a task. File.Create overwrites any existing local file at the
    ''' destination before the remote data is written.
    ''' </summary>
    Private Function DownloadFileAsync(ByVal source As String,
                  ByVal destination As String,
                  client As SftpClient) As Task
        Return Task.Run(
            Sub()
                Using fileStream = File.Create(destination)
                    client.DownloadFile(source, fileStream)
                End Using
                Return
            End Sub)
    End Function
    ''' <summary>
    ''' Runs an SFTP transfer described by the BGWorkerObject argument. It opens one shared
    ''' connection, starts one task per file, waits for all of them and records "ok" or "error" in
    ''' sSFTPstatus.
    ''' </summary>
    Private Sub bWorkerSFTP_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bWorkerSFTP.DoWork
        ' TryCast gives Nothing for any argument that is not a BGWorkerObject. Reading args inside
        ' the Try below then ends in the error dialog.
        Dim args = TryCast(e.Argument, BGWorkerObject)
        Dim client As SftpClient = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
        ' The status starts at "ok" and is changed only when the combined task faults, so callers
        ' should read it after the worker has finished.
        sSFTPstatus = "ok"
        Try
            Dim strSubDir As String = PublicSubsFcsVars.GetActualFTPFolderName("Dokumenty")
            client.Connect()
            '-------------------------------------------------------------------
            ' seznam uloh, kazdy soubor do vlastni Task
            '-------------------------------------------------------------------
            Dim _tasks As List(Of Task) = New List(Of Task)
            ' Only the exact string "upload" selects upload. Any other value of sDownUp runs the
            ' download branch.
            If args.sDownUp = "upload" Then
                For Each file As String In sFileNamesUploaded
                    ' The remote path is the root subfolder, the current "Dokumenty" folder and
                    ' the bare local file name.
                    Dim topFolder As String = "/" + sFTPSubDir + "/" + strSubDir + "/"
                    Dim dirLocal As String = Path.GetDirectoryName(file)
                    Dim FileName As String = Path.GetFileName(file)
                    _tasks.Add(UploadFileAsync(file, topFolder + FileName, client))
                Next
            Else    ' download
                For Each file As String In args.ResourceURIs
                    Dim filename As String = Path.GetFileName(file)
                    Dim dirServer As String = "/" + PublicSubsFcsVars.sFTPSubDir + "/" + strSubDir + "/"
                    Dim path_local As String = Path.Combine(args.DirPath, filename)
                    ' Each link is appended directly to the root subfolder, so it is expected to
                    ' begin with "/". The local copy keeps only the link's file name, placed
                    ' inside args.DirPath.
                    _tasks.Add(DownloadFileAsync("/" + sFTPSubDir + file, path_local, client))
                Next
            End If

            ' seznam uloh s progress bar
            Dim taskAll As Task = Task.WhenAll(_tasks)
            ' Wait rethrows task failures as an AggregateException, which is swallowed here.
            ' Success is judged by the task status instead.
            Try
                taskAll.Wait()
            Catch
            End Try
            ' WhenAll ends in Faulted if any one file failed, so a single error marks the whole
            ' batch as "error".
            If taskAll.Status = TaskStatus.Faulted Then
                sSFTPstatus = "error"
            End If
            ' The client is disconnected only after every task has finished, because all the tasks
            ' share this one connection.
            client.Disconnect()

        Catch ex As Exception
            Dim VerHelper As New VersionHelper
            Dim sMsg As String = "Class: fBHinfo; Sub: bWorkerSFTP_DoWork, Area: " & PublicSubsFcsVars.AreaName & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & VerHelper.GetCurrentVersion
            Using fm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                fm.ShowDialog()
            End Using
            If client.IsConnected Then client.Disconnect()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the file size in bytes, or -999 when the file does not exist. A real length is never
    ''' negative, so the two cases cannot be confused.
    ''' </summary>
    Private Function ReturnLocalFileSize(sFile As String) As Long
        If File.Exists(sFile) Then
            Dim fInfo As New FileInfo(sFile)
            Return fInfo.Length
        Else
            Return -999
        End If
    End Function
    ''' <summary>
    ''' Carries the settings for one SFTP job into bWorkerSFTP_DoWork through the worker's argument.
    ''' In this code only sDownUp, ResourceURIs and DirPath are read.
    ''' </summary>
    Private Class BGWorkerObject
        Public Property UserName As String
        Public Property Password As String
        Public Property ResourceURIs As List(Of String)
        Public Property DirPath As String

        Public Property FileLength As Long
        Public Property DownloadedBytes As Long

        Public Property BytesToDownload As Long

        Public Property sDownUp As String
    End Class
    ''' <summary>
    ''' Looks up the OIDs of objects in the current area whose short name is in strBHs and whose
    ''' type is in lMonitor. The results are appended to intOIDs, which ReadDocTable and
    ''' ReadOperating rely on.
    ''' </summary>
    Private Sub GetOIDs()
        Dim lParams As New List(Of MySqlParameter)

        ' Hlavni cast SQL
        Dim sSQL As String = "In ("
        For Each sBH In strBHs
            ' Parameter names are numbered by the running count of all parameters, so names stay
            ' unique across both lists. For example, two names and one type give @bh0, @bh1 and
            ' @mon2.
            Dim sParName As String = "@bh" & lParams.Count
            sSQL &= sParName & ", "
            lParams.Add(New MySqlParameter(sParName, sBH))
        Next
        ' Left removes the trailing ", " (two characters) before the list is closed. "In (@bh0,
        ' @bh1, " becomes "In (@bh0, @bh1)".
        sSQL = Microsoft.VisualBasic.Left(sSQL, Len(sSQL) - 2) & ")"

        ' Monitorovací objekty
        Dim sSQL_ObjTyp As String = "In ("
        For Each sMon In lMonitor
            Dim sParName As String = "@mon" & lParams.Count
            sSQL_ObjTyp &= sParName & ", "
            lParams.Add(New MySqlParameter(sParName, sMon))
        Next
        sSQL_ObjTyp = Microsoft.VisualBasic.Left(sSQL_ObjTyp, Len(sSQL_ObjTyp) - 2) & ")"

        '  Cteni OIDs z tabulky Objects_pnts
        Dim sBHpnt As String = "SELECT OID FROM Objects_pnts WHERE Short_name " & sSQL & " AND Type " & sSQL_ObjTyp & " AND Area = @area;"
        Dim adp2 As New MySqlDataAdapter(sBHpnt, conn)
        ' The IN-list parameters are added first, then @area, so every placeholder in the query
        ' text has a value before Fill runs.
        adp2.SelectCommand.Parameters.AddRange(lParams.ToArray)
        adp2.SelectCommand.Parameters.AddWithValue("@area", strArea)
        Dim dt As New DataTable
        dt.Clear()
        adp2.Fill(dt)
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                ' New OIDs are added to whatever intOIDs already holds, so calling this again
                ' without clearing the list yields duplicates.
                intOIDs.Add(dt.Rows(i)("OID"))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reads the Operating flag of the first OID in intOIDs and shows it in tsmiOperating: index 0
    ''' when it is set, index 1 when it is not.
    ''' </summary>
    Private Sub ReadOperating()
        ' Only intOIDs(0) is checked, so the list must hold at least one OID before this runs.
        Dim sSQL As String = "SELECT Operating FROM Objects_pnts WHERE OID = " & intOIDs(0) & ";"
        Dim adp2 As New MySqlDataAdapter(sSQL, conn)
        Dim dt As New DataTable
        dt.Clear()
        adp2.Fill(dt)
        ' The selection changes only when exactly one row comes back. If the OID is missing, the
        ' selection is left as it was.
        If dt.Rows.Count = 1 Then
            ' The value is compared with both True and 1, so a column that returns either a
            ' boolean or a number selects index 0.
            If dt.Rows(0)("Operating") = True OrElse dt.Rows(0)("Operating") = 1 Then
                tsmiOperating.SelectedIndex = 0
            Else
                tsmiOperating.SelectedIndex = 1
            End If
        End If
    End Sub
End Class
