' Supports the form's charts, remote document storage and image table. Two functions choose pH and
' TDS axis ranges, and a third finds where two lines cross. Downloads, deletes and existence
' checks go to either an FTP or an SFTP server, chosen by sFTPType, and share one set of
' connection fields. Downloads and deletes report problems in dialogs and return "ok" or "error"
' instead of throwing. The database check tells whether a document link is shared before it is
' removed. The remaining handlers, driven by a chart's context menu, let the user recolour curves
' and retitle the chart.
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

#Region "Functions and Subs"
    ''' <summary>
    ''' Returns {axis minimum, axis maximum, step} for a pH axis, choosing a fixed-width band from
    ''' the spread pHmax minus pHmin and anchoring it at pHmin rounded down.
    ''' </summary>
    Private Function pHMinMaxInt(ByVal pHmin As Double, ByVal pHmax As Double) As Double()
        Dim dblStep As Double
        Dim dblpHvar As Double = pHmax - pHmin
        Dim dblMaxpH As Double
        Dim dblMinpH As Double

        ' Select Case True takes the first case that holds, so order matters: a spread between 1.9
        ' and 4.9 also meets the 1.9 to 9.9 test, and reaches it only when the five-unit band is
        ' too short.
        Select Case True
            Case dblpHvar = 0
                ' Equal values get a half-unit window starting 0.2 below; for 7.04 the floor gives
                ' 7.0, so the range is 6.8 to 7.3 in steps of 0.1, with rounding removing
                ' floating-point noise.
                dblMinpH = Math.Round((Math.Floor(pHmin * 10.0) / 10.0) - 0.2, 1)
                dblMaxpH = Math.Round(dblMinpH + 0.5, 1)
                dblStep = 0.1
            Case dblpHvar < 0.09 And dblpHvar > 0
                ' For a small spread such as 7.23 to 7.28, the minimum floors to hundredths (7.23)
                ' and the range is 7.23 to 7.33 in steps of 0.02.
                dblMinpH = Math.Floor(pHmin * 100.0) / 100.0
                dblMaxpH = dblMinpH + 0.1
                dblStep = 0.02
            Case dblpHvar >= 0.09 And dblpHvar < 0.4
                dblMinpH = Math.Floor(pHmin * 10.0) / 10.0
                dblMaxpH = dblMinpH + 0.5
                dblStep = 0.1
            Case dblpHvar >= 0.4 And dblpHvar < 0.9
                dblMinpH = Math.Floor(pHmin * 10.0) / 10.0
                dblMaxpH = dblMinpH + 1
                dblStep = 0.2
            Case dblpHvar >= 0.9 And dblpHvar < 1.9
                dblMinpH = Math.Floor(pHmin * 10.0) / 10.0
                dblMaxpH = dblMinpH + 2
                dblStep = 0.4
            ' For example, 6.3 to 9.1 is a spread of 2.8, giving 6 to 11 in steps of 1.
            ' A spread whose floored minimum plus 5 stays below the maximum, e.g. 6.8 to 11.5,
            ' takes the next band, 6 to 16 in steps of 2.
            Case dblpHvar >= 1.9 And dblpHvar < 4.9 And Math.Floor(pHmin) + 5 >= pHmax
                dblMinpH = Math.Floor(pHmin)
                dblMaxpH = dblMinpH + 5
                dblStep = 1
            Case dblpHvar >= 1.9 And dblpHvar < 9.9
                dblMinpH = Math.Floor(pHmin)
                dblMaxpH = dblMinpH + 10
                dblStep = 2
            Case Else
                ' Reached for spreads of 9.9 or more, for a negative spread (pHmax below pHmin)
                ' and for NaN, all of which fall back to the full 0 to 14 scale.
                dblMinpH = 0
                dblMaxpH = 14
                dblStep = 5
        End Select
        Return {dblMinpH, dblMaxpH, dblStep}
    End Function

    ''' <summary>
    ''' Returns {axis minimum, axis maximum, step} for a TDS axis by rounding each bound to its
    ''' leading digit at its own power of ten; both inputs must be positive for the logarithms to be
    ''' finite.
    ''' </summary>
    Private Function TDSMinMaxInt(ByVal TDSmin As Double, ByVal TDSmax As Double) As Double()
        Dim iTDSmaxlg As Integer = CType(Math.Floor(Math.Log10(TDSmax)), Integer)
        Dim iTDSminlg As Integer = CType(Math.Floor(Math.Log10(TDSmin)), Integer)

        ' For 230 and 870 both exponents are 2, so the maximum rounds up to ceil(8.7)*100 = 900
        ' and the minimum down to floor(2.3)*100 = 200.
        Dim iTDSmaxOrder As Double = Math.Ceiling(TDSmax / Math.Pow(10, iTDSmaxlg)) * Math.Pow(10, iTDSmaxlg)
        Dim iTDSminOrder As Double = Math.Floor(TDSmin / Math.Pow(10, iTDSminlg)) * Math.Pow(10, iTDSminlg)
        Dim TDSstep As Double

        ' With the same magnitude the span is split into ten steps (900 - 200 gives 70). Bounds
        ' that round to the same value, such as 500 and 500, give a step of 0.
        If (iTDSmaxlg = iTDSminlg) Then
            TDSstep = (iTDSmaxOrder - iTDSminOrder) / 10
        Else
            ' Different magnitudes start the axis at zero: for 45 and 1200 the maximum becomes
            ' 2000 and the step 200.
            iTDSminOrder = 0
            TDSstep = iTDSmaxOrder / 10
        End If

        Return {iTDSminOrder, iTDSmaxOrder, TDSstep}
    End Function

    ''' <summary>
    ''' Returns the crossing point of the infinite lines through A-B and C-D, not of the segments,
    ''' so the point may lie outside both segments.
    ''' </summary>
    Function GetIntersection(ByVal A As PointF,
                                ByVal B As PointF,
                                ByVal C As PointF,
                                ByVal D As PointF) As PointF
        ' Line AB
        Dim a1 As Double = B.Y - A.Y
        ' a1 and b1 are the rise and run of AB; a2 and b2 are the same for CD.
        Dim b1 As Double = B.X - A.X

        ' Line CD
        Dim a2 As Double = D.Y - C.Y
        Dim b2 As Double = D.X - C.X
        Dim rsl As New PointF

        rsl = Nothing

        ' Equal cross products mean the lines are parallel or identical. The function then leaves
        ' through Exit Function, returning its own unassigned return value, the default PointF at
        ' (0,0).
        If a1 * b2 = a2 * b1 Then
            MessageBox.Show("no point")
            Exit Function
        End If

        ' Time to solve equations
        ' (use X coordinate to solve)
        Dim x As Double = ((C.Y - A.Y) * b1 * b2 +
                            a1 * b2 * A.X -
                            a2 * b1 * C.X) / (a1 * b2 - a2 * b1)
        ' y is taken from AB unless AB is vertical (b1 = 0), in which case CD is used; CD cannot
        ' also be vertical here because parallel lines were rejected above. Example: A(0,0),
        ' B(2,2), C(0,2), D(2,0) give denominator 8, x = 1 and y = 1.
        Dim y As Double = If(b1 = 0, C.Y + a2 / b2 * (x - C.X), A.Y + a1 / b1 * (x - A.X))
        rsl = New PointF(x, y)
        Return rsl
    End Function

    ''' <summary>
    ''' Copies the loaded image into a new Bitmap so the original can be disposed at once;
    ''' Image.FromFile keeps its file locked for as long as that image lives.
    ''' </summary>
    Private Function myGetImage(ByVal path As String) As Image
        Dim img As Image
        Using bmpTemp = Image.FromFile(path)
            img = New Bitmap(bmpTemp)
        End Using
        Return img
    End Function

    ''' <summary>
    ''' Downloads fileuri to a local file and returns "ok" or "error". For FTP, fileuri is a full
    ''' URI; for SFTP, it is a path appended to "/" &amp; sFTPSubDir on the configured host.
    ''' </summary>
    Private Function DownloadFile(ByVal fileuri As String, ByVal filepath As String) As String
        Dim iCopy = 1
        Dim NewFilePath As String = filepath
        ' Clears the target name first. If the existing file cannot be deleted, for example
        ' because it is open, the loop moves on to "name (1).ext", then "name (2).ext", and so on,
        ' deleting any it can, until it finds a name with no file.
        Do While (File.Exists(NewFilePath))
            Try
                File.Delete(NewFilePath)
            Catch ex As Exception
                Dim directory = Path.GetDirectoryName(filepath)
                Dim fileName = Path.GetFileNameWithoutExtension(filepath)
                Dim ext = Path.GetExtension(filepath)
                ' Each new name is built from the original filepath, so suffixes do not stack into
                ' "name (1) (2)".
                NewFilePath = Path.Combine(directory, fileName & " (" & iCopy & ")" & ext)
                iCopy += 1
            End Try
        Loop

        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.Method = WebRequestMethods.Ftp.DownloadFile
                request.UsePassive = True

                ' Disables the request timeout so that large files are not cut off mid-transfer.
                request.Timeout = Threading.Timeout.Infinite
                Using stream As Stream = request.GetResponse().GetResponseStream()
                    Using fileStream As Stream = File.Create(NewFilePath)
                        'download file to file stream
                        stream.CopyTo(fileStream)
                    End Using
                End Using
                ' Aborting after a completed copy releases the FTP connection held by the request.
                request.Abort()
                Return "ok"
            Catch ex As Exception
                ' A sharing or lock violation on the local file gets a short message to the user;
                ' any other failure opens the detailed error dialog with area, user, machine and
                ' version context.
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(NewFilePath) & " " & LocRM.GetString("sMsg1_fSelectFile"), vbExclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                Else
                    Dim v As VersionHelper = New VersionHelper()
                    Dim sError As String = "Class: fBHInfo; Sub: DownloadFile, Area: " & strArea & ", User: " & UserName & getMacAddressHostName() & ", Version: " & v.GetCurrentVersion
                    Using fError As New fErrorMessage(ex.Message, ex.ToString, sError)
                        fError.ShowDialog()
                    End Using

                End If
                request.Abort()
                Return "error"
            End Try
        Else
            Try
                Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    Using stream As Stream = File.Create(NewFilePath)
                        ' Streams the remote file straight into the local file; the Using block
                        ' closes the local file before the client disconnects.
                        sftp.DownloadFile("/" & sFTPSubDir & fileuri, stream)
                    End Using
                    sftp.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(NewFilePath) & " " & LocRM.GetString("sMsg1_fSelectFile"), vbExclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                Else
                    Dim v As VersionHelper = New VersionHelper()
                    Dim sError As String = "Class: fBHInfo; Sub: DownloadFile, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & v.GetCurrentVersion
                    Using fError As New fErrorMessage(ex.Message, ex.ToString, sError)
                        fError.ShowDialog()
                    End Using
                End If

                Return "error"
            End Try
        End If

    End Function

    ''' <summary>
    ''' Returns True, after telling the user, when the document link is still used elsewhere and so
    ''' must not be removed; it returns False only when both queries find no other use.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean
        Dim sSQL_objects, sSQL_samples As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable

        sSQL_objects = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @Doc_link;"
        da = New MySqlDataAdapter(sSQL_objects, conn)
        da.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        ' Soubor je přiřazen i k dalším objektům, mazat nelze
        If dt.Rows.Count > 1 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            Return True
        End If

        ' The per-user view name is built from UserName, while the link value itself is passed as
        ' a parameter; any matching sample row blocks removal.
        sSQL_samples = "SELECT SID, Value FROM vSampleGeolDok_" & UserName & " WHERE Value = @Doc_link;"
        da = New MySqlDataAdapter(sSQL_samples, conn)
        da.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        ' Soubor je přiřazen i k dalším objektům, mazat nelze
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), vbExclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Reports whether a remote file exists. Unlike the download and delete helpers, some failures
    ''' propagate as exceptions instead of giving a result.
    ''' </summary>
    Public Function CheckIfFtpFileExists(fileUri As String) As Boolean

        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            ' Asking for the file size is a cheap probe: a reply means the file is there.
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True

            Try
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                ' A WebException without an FTP response, such as a connection failure, is
                ' rethrown because it says nothing about the file.
                If response Is Nothing Then
                    request.Abort()
                    Throw
                End If
                ' Only the "file unavailable" status counts as missing; any other FTP error status
                ' falls through to the final Return True.
                If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                    response.Close()
                    response.Dispose()
                    request.Abort()
                    Return False
                Else
                    response.Close()
                    response.Dispose()
                    request.Abort()
                End If
            End Try
            Return True
        Else
            Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                sftp.Connect()
                ' Path.GetDirectoryName turns forward slashes into backslashes on Windows, so they
                ' are turned back for the remote path. "docs/a/b.pdf" becomes "/" & sFTPSubDir &
                ' "docs/a". A missing directory means a missing file.
                If Not sftp.Exists("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim files = sftp.ListDirectory("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/"))
                Dim list As List(Of SftpFile) = files.Cast(Of SftpFile).ToList()
                Dim lNames As List(Of String) = New List(Of String)
                For Each oFile As SftpFile In list
                    lNames.Add(oFile.Name)
                Next

                sftp.Disconnect()
                lNames = lNames.Distinct.ToList()
                ' The file name is matched with ordinary, case-sensitive string equality against
                ' the directory listing; returning from inside the Using block still disposes the
                ' client.
                If lNames.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If

            End Using
        End If
    End Function

    ''' <summary>
    ''' Removes a remote file and returns "ok" or "error". fileuri has the same FTP-versus-SFTP
    ''' meaning as in DownloadFile, and failures are shown in the error dialog instead of being
    ''' thrown.
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim v As VersionHelper = New VersionHelper()
                Dim sError As String = "Class: fDocuments; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & v.GetCurrentVersion
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sError)
                    fError.ShowDialog()
                End Using

                request.Abort()
                Return "error"
            End Try
        Else
            Try
                Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    sftp.DeleteFile("/" & sFTPSubDir & fileuri)
                    sftp.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim v As VersionHelper = New VersionHelper()
                Dim sError As String = "Class: fDocuments; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & v.GetCurrentVersion
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sError)
                    fError.ShowDialog()
                End Using
                Return "error"
            End Try
        End If

    End Function

    ''' <summary>
    ''' Takes the low 16 bits of the exception's HRESULT, which hold the Win32 error code, and tests
    ''' for the sharing (32) and lock (33) violations.
    ''' </summary>
    Private Shared Function IsFileLocked(exception As Exception) As Boolean
        Dim errorCode As Integer = Marshal.GetHRForException(exception) And ((1 << 16) - 1)
        Return errorCode = 32 OrElse errorCode = 33
    End Function

    Private Function PBUpdate(ByVal i As Single, threadName As String) As Boolean
        '------------------------------------------------------
        ' Update Progressbar: Used to give visual feedback to user
        '------------------------------------------------------
        ' this class is being accessed by a thread that is not the 
        ' thread it was created on (the main thread) 
        ' private fields of this class can not be directly accessed 
        ' by the worker thread but through the main threads dispatcher
        If InvokeRequired() Then

            ' BeginInvoke queues the call on the UI thread and returns at once, so True comes back
            ' before the bar has moved.
            Me.BeginInvoke(New Action(Of Single, String)(AddressOf PBUpdate), i, threadName)
            Return True
        End If

        Try
            ' CInt rounds to the nearest whole number, with halves going to the even one (2.5
            ' becomes 2); any failure while incrementing is ignored.
            ProgressBar1.Increment(CInt(i))
        Catch ex As Exception
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Rebuilds dgvImages as an empty, unbound grid with four columns, file name, date, size and a
    ''' link to the file path, in that index order, which the width and sort settings below rely on.
    ''' </summary>
    Private Sub SestavImgTab()
        ' The data source is detached first because a bound grid does not allow its rows to be
        ' cleared in code.
        dgvImages.DataSource = Nothing
        dgvImages.Rows.Clear()
        dgvImages.Columns.Clear()

        dgvImages.EditMode = DataGridViewEditMode.EditOnEnter

        Dim colFileName As New DataGridViewTextBoxColumn
        colFileName.Name = "File"
        colFileName.HeaderText = LocRM.GetString("sLbl53_fGTMGeolDok")
        dgvImages.Columns.Add(colFileName)

        Dim colDateTimeStamp As New DataGridViewTextBoxColumn
        colDateTimeStamp.Name = "DateTime"
        colDateTimeStamp.HeaderText = LocRM.GetString("myDate")
        dgvImages.Columns.Add(colDateTimeStamp)

        Dim colFileSize As New DataGridViewTextBoxColumn
        colFileSize.Name = "FileSize"
        colFileSize.HeaderText = LocRM.GetString("mySize")
        dgvImages.Columns.Add(colFileSize)

        Dim colFilePath As New DataGridViewLinkColumn
        colFilePath.Name = "FilePath"
        colFilePath.HeaderText = LocRM.GetString("sLbl54_fGTMGeolDok")

        dgvImages.Columns.Add(colFilePath)

        dgvImages.DefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgvImages.RowHeadersWidth = 30
        ' Columns 0 to 2 get automatic sorting, width 120 and read-only cells; the size column is
        ' then narrowed to 60.
        For index = 0 To 2
            dgvImages.Columns(index).SortMode = DataGridViewColumnSortMode.Automatic
            dgvImages.Columns(index).Width = 120
            dgvImages.Columns(index).ReadOnly = True
        Next
        dgvImages.Columns(2).Width = 60
        dgvImages.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        dgvImages.Columns(3).Width = 100
        dgvImages.Columns(3).ReadOnly = True

        dgvImages.AllowDrop = True

    End Sub
#End Region

#Region "Set graphics"


    ''' <summary>
    ''' Context-menu handler that builds a colour dialog on the fly, with one coloured button and
    ''' label per curve of the chart the menu was opened on. On OK it copies each button's colour
    ''' back to its curve and to the axes that share that curve's Tag.
    ''' </summary>
    Protected Sub SetGraphColor(ByVal sender As Object, ByVal e As EventArgs)
        ' Get a reference to the ZedGraphControl that generated the event
        Dim zgc As ZedGraphControl = TryCast(TryCast(TryCast(sender, ToolStripMenuItem).GetCurrentParent(), ContextMenuStrip).SourceControl, ZedGraphControl)
        Dim _form As New System.Windows.Forms.Form()
        Dim cd As New ColorDialog
        Dim width As Integer = 100
        Dim top As Integer = 5
        Dim topLabel As Integer = 9
        ' Each row is 25 pixels high. With three curves the buttons sit at 5, 30 and 55, OK and
        ' Cancel at 85, and the form height is (3 + 1) * 25 + 60 = 160.
        For j = 0 To zgc.GraphPane.CurveList.Count - 1 ' Legend loop
            ' Add buttons 
            Dim btGraf As New Button
            btGraf.BackColor = zgc.GraphPane.CurveList(j).Color
            btGraf.Top = top
            btGraf.Left = 10
            btGraf.Tag = "graf"
            ' The button's Name holds the curve index as text, which is how the OK pass below
            ' pairs buttons with curves.
            btGraf.Name = j
            AddHandler btGraf.Click, AddressOf ClickHandler
            _form.Controls.Add(btGraf)

            ' Add labels
            Dim lblGraf As New System.Windows.Forms.Label
            lblGraf.Text = zgc.GraphPane.CurveList(j).Label.Text
            lblGraf.Top = topLabel
            lblGraf.Left = 100
            lblGraf.AutoSize = True
            _form.Controls.Add(lblGraf)
            Dim textSize As SizeF
            ' Compleate width
            Using g = CreateGraphics()
                textSize = g.MeasureString(lblGraf.Text, lblGraf.Font)
                ' Tracks the widest legend text so the form can be sized to fit it plus room for
                ' the buttons.
                If textSize.Width > width Then
                    width = textSize.Width
                End If
            End Using

            top = ((j + 1) * 25) + 5
            topLabel = ((j + 1) * 25) + 9
        Next
        width = width + 120
        ' OK
        Dim btOK As New Button
        btOK.DialogResult = DialogResult.OK
        btOK.Top = zgc.GraphPane.CurveList.Count * 25 + 10
        btOK.Left = 10
        btOK.Tag = "ok"
        btOK.Text = "OK"
        _form.Controls.Add(btOK)
        ' CANCEL
        Dim btCancel As New Button
        btCancel.DialogResult = DialogResult.Cancel
        btCancel.Top = zgc.GraphPane.CurveList.Count * 25 + 10
        btCancel.Left = width - 100
        btCancel.Tag = "cancel"
        btCancel.Text = "Cancel"
        _form.Controls.Add(btCancel)
        ' Form titul:
        _form.Text = "Graph Colors"
        ' add fixed dialog style			
        _form.StartPosition = FormStartPosition.CenterScreen
        _form.FormBorderStyle = FormBorderStyle.FixedToolWindow
        ' dialog size
        _form.Width = width
        _form.Height = (zgc.GraphPane.CurveList.Count + 1) * 25 + 60

        ' Colours chosen in ClickHandler live only on the buttons until OK, so Cancel leaves the
        ' chart unchanged.
        If _form.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Set color graph
            For j = 0 To zgc.GraphPane.CurveList.Count - 1
                ' Loops all form controls
                For Each _c As Control In _form.Controls
                    Dim _b As Button = TryCast(_c, Button)
                    If Not IsNothing(_b) Then
                        ' The Tag test skips the OK and Cancel buttons, whose tags are "ok" and
                        ' "cancel".
                        If _c.Tag.ToString.Contains("graf") Then
                            If _c.Name = j.ToString Then
                                ' Nastavit kreslené křivce barvu
                                zgc.GraphPane.CurveList(j).Color = _c.BackColor
                                Dim bar As BarItem
                                ' Bar curves also need their fill and border recoloured, because
                                ' setting Color alone does not change the drawn bars.
                                If zgc.GraphPane.CurveList(j).IsBar Then
                                    bar = DirectCast(zgc.GraphPane.CurveList(j), BarItem)
                                    ' Nastavit sloupcovému grafu barvu
                                    bar.Bar.Fill = New Fill(_c.BackColor)
                                    bar.Bar.Border = New Border(True, _c.BackColor, 1)
                                End If
                                Dim obj As LineItem = TryCast(zgc.GraphPane.CurveList(j), LineItem)
                                If Not IsNothing(obj) Then
                                    ' Line curves get white symbol fill, and their area fill is
                                    ' recoloured only when it is already shown.
                                    obj.Symbol.Fill = New Fill(Color.White)
                                    ' Nastavit kreslené křivce barvu
                                    If obj.Line.Fill.IsVisible Then
                                        obj.Line.Fill = New Fill(_c.BackColor)
                                    End If
                                End If

                                ' YAxis - update
                                For i As Integer = 0 To zgc.GraphPane.YAxisList.Count - 1
                                    Try
                                        ' An axis takes the curve's colour when its Tag equals the
                                        ' curve's Tag; any exception from the comparison is
                                        ' ignored so that one axis cannot stop the rest.
                                        If zgc.GraphPane.CurveList(j).Tag = zgc.GraphPane.YAxisList(i).Tag Then
                                            zgc.GraphPane.YAxisList(i).Color = _c.BackColor
                                            ' But we also need to update the axis title and scale labels,
                                            ' since by default they match the axis color
                                            zgc.GraphPane.YAxisList(i).Scale.FontSpec.FontColor = _c.BackColor
                                            zgc.GraphPane.YAxisList(i).Title.FontSpec.FontColor = _c.BackColor
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next i

                                ' Y2Axis - update
                                For i As Integer = 0 To zgc.GraphPane.Y2AxisList.Count - 1
                                    Try
                                        If zgc.GraphPane.CurveList(j).Tag = zgc.GraphPane.Y2AxisList(i).Tag Then
                                            zgc.GraphPane.Y2AxisList(i).Color = _c.BackColor
                                            ' But we also need to update the axis title and scale labels,
                                            ' since by default they match the axis color
                                            zgc.GraphPane.Y2AxisList(i).Scale.FontSpec.FontColor = _c.BackColor
                                            zgc.GraphPane.Y2AxisList(i).Title.FontSpec.FontColor = _c.BackColor
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next i

                            End If
                        End If
                    End If
                Next
            Next
            ' Refresh 
            zgc.Refresh()
        End If
        _form.Dispose()

    End Sub

    ''' <summary>
    ''' Opens a colour picker for a curve button and stores the result as the button's back colour;
    ''' buttons whose Tag does not contain "graf" are ignored.
    ''' </summary>
    Private Shared Sub ClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' Let the user pick the button color
        Dim ctrl As Control = CType(sender, Control)
        If ctrl.Tag.ToString.Contains("graf") Then
            Dim cd As New ColorDialog
            If cd.ShowDialog() = DialogResult.OK Then
                ctrl.BackColor = cd.Color
            End If
        End If
    End Sub

    ''' <summary>
    ''' Context-menu handler that replaces the chart title with user input; cancelling the input box
    ''' returns an empty string, which becomes the title.
    ''' </summary>
    Protected Sub SetHeaderText(ByVal sender As Object, ByVal e As EventArgs)
        ' Get a reference to the ZedGraphControl that generated the event
        Dim zgc As ZedGraphControl = TryCast(TryCast(TryCast(sender, ToolStripMenuItem).GetCurrentParent(), ContextMenuStrip).SourceControl, ZedGraphControl)
        ' Get the text currently displayed in the myGraph.Title field
        Dim curText As String = zgc.GraphPane.Title.Text
        ' get the new text.  The InputBox fucntion is in the Microsoft.VisualBasic
        ' component of the .NET libraries
        Dim newText As String = InputBox("Set Header Text:", "Header Text", curText)
        ' Change the text and redisplay the graph
        zgc.GraphPane.Title.Text = newText
        zgc.Refresh()
    End Sub
#End Region

End Class
