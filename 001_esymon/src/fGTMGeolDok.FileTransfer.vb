' Moves geological document files between the local disk and a remote server over plain FTP or
' SFTP, choosing the protocol by sFTPType in the existence, delete and download routines, and
' builds two fixed rating tables for the grids dgvR1 and dgvR2. UploadFile asks
' CheckIfFtpFileExists whether the remote name is taken, then looks in the per-user view
' vSampleGeolDok_ for records naming the file before calling DeleteFile, writes the bytes, and
' returns the remote URI or "error". DownloadFile first frees a local target path and uses
' IsFileLocked to tell a locked file from other failures. All these routines read the shared
' connection fields sFTPLinq, iFTPPort, sFTPSubDir, sFTPUserName and sFTPPassword. Upload, delete
' and download report failures in dialogs and return "error" rather than throwing, and small
' helpers strip characters and parse numbers in the current culture.
Imports System.IO
Imports System.Net
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the remote URI on success and "error" on any refusal, cancel or failure. If the
    ''' local path is missing, the user may pick a replacement in a dialog filtered to the same
    ''' extension; declining either prompt ends with "error".
    ''' </summary>
    Private Function UploadFile(filename As String, iOID As Integer) As String

        Dim sFTPFileUri As String
        ' Taken from the path as passed, before any dialog, so the remote name stays the first
        ' name even when the user picks a file with another name.
        Dim sFileName As String = Path.GetFileName(filename)
        Dim bUploadNotFinished As Boolean
        ' check filename
        If Not File.Exists(filename) Then
            If MsgBox(LocRM.GetString("sMsg100_fGTMGeolDok") & " " & sFileName.ToUpper & " " &
                      LocRM.GetString("sMsg101_fGTMGeolDok"),
                  MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fGTMGeolDok")) = MsgBoxResult.Yes Then
                OpenFileDialog1.FileName = filename
                Dim sExt As String = Path.GetExtension(filename)
                OpenFileDialog1.Filter = sExt.ToUpper & " file (*" & sExt & ")|*" & sExt
                OpenFileDialog1.Multiselect = False
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    filename = OpenFileDialog1.FileName
                Else
                    Return "error"
                End If
            Else
                Return "error"
            End If
        End If

        Dim sFileNameWOExt As String = Path.GetFileNameWithoutExtension(filename)
        ' The URI is sFTPLinq, then the folder from GetActualFTPFolderName("Geol_dok"), then "/"
        ' and the file name. The same string is used for the existence check, the delete and the
        ' upload.
        sFTPFileUri = sFTPLinq & GetActualFTPFolderName("Geol_dok") & "/" & sFileName
        bUploadNotFinished = True
        Dim request As FtpWebRequest

        ' The loop repeats only when the user answers Yes to the retry prompt in the Catch.
        ' Success and a No answer both return from inside the loop.
        Do While bUploadNotFinished
            ' A new request is made on each pass because an FtpWebRequest can carry only one
            ' operation.
            request = WebRequest.Create(sFTPFileUri)
            Try
                ' An existing remote file is replaced only when no record names it, or when
                ' exactly one record names it and that record's OID equals iOID. Any other case
                ' warns, aborts the request and returns "error".
                If CheckIfFtpFileExists(sFTPFileUri) Then
                    Dim sSQL As String = "SELECT * FROM vSampleGeolDok_" & UserName & " WHERE Value = @fileName OR Value like @filePath;"
                    Dim sdaT As New MySqlDataAdapter(sSQL, conn)
                    ' A stored Value matches when it equals the file name or ends with "/" and the
                    ' file name, so values that hold a full URI or path still match.
                    sdaT.SelectCommand.Parameters.AddWithValue("@fileName", sFileName)
                    ' Backslash is escaped first so the escapes added for "%" and "_" are not
                    ' doubled. Example: "a_b.pdf" becomes "%/a\_b.pdf", which matches "x/a_b.pdf"
                    ' but not "x/aXb.pdf".
                    sdaT.SelectCommand.Parameters.AddWithValue("@filePath", "%/" & sFileName.Replace("\", "\\").Replace("%", "\%").Replace("_", "\_"))
                    Dim dtT As New DataTable
                    dtT.Clear()
                    sdaT.Fill(dtT)
                    If dtT.Rows.Count = 0 Then
                        DeleteFile(sFTPFileUri)
                    Else
                        ' Example: with iOID 12 and one row whose OID is 12, the file is deleted
                        ' and uploaded again. With two rows it is refused even if one of them has
                        ' OID 12.
                        If dtT.Rows.Count = 1 And iOID = dtT.Rows(0)("OID") Then
                            DeleteFile(sFTPFileUri)
                        Else
                            MsgBox(LocRM.GetString("sLbl53_fGTMGeolDok") & " '" & sFileName & "' " & LocRM.GetString("sMsg4_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            request.Abort()
                            Return "error"
                        End If
                    End If
                End If
                request.Method = WebRequestMethods.Ftp.UploadFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True

                ' The whole file is read into memory, and ContentLength is set to its byte count
                ' before the request stream is opened.
                Dim fileContents As Byte() = File.ReadAllBytes(filename)
                request.ContentLength = fileContents.Length

                Dim requestStream As IO.Stream = request.GetRequestStream()
                requestStream.Write(fileContents, 0, fileContents.Length)
                requestStream.Close()
                requestStream.Dispose()

                ' GetResponse finishes the transfer and gives the server status, which is only
                ' written to the console.
                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                Console.WriteLine("Upload File Complete, status {0}", response.StatusDescription)
                response.Close()
                response.Dispose()
                request.Abort()
                bUploadNotFinished = False
                Return sFTPFileUri
            Catch ex As Exception
                request.Abort()
                ' No ends the loop and shows the exception with area, user, host and version. Yes
                ' loops back and builds a new request. The context text calls
                ' cbArea.SelectedItem.ToString, so it expects an area to be selected.
                If MsgBox(LocRM.GetString("sMsg97_fGTMGeolDok"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fGTMGeolDok")) = MsgBoxResult.No Then
                    bUploadNotFinished = False
                    Dim oHelper As New VersionHelper
                    Dim sMsg As String = "Class: fGTMGeolDok; Sub: UploadFile, Area: " & cbArea.SelectedItem.ToString & ", User: " &
                                         UserName & getMacAddressHostName() & ", Version: " & oHelper.GetCurrentVersion()
                    Using Frm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                        Frm.ShowDialog()
                    End Using
                    Return "error"
                Else
                    bUploadNotFinished = True
                End If
            End Try
        Loop
        ' Every pass of the loop either returns or repeats, so this line serves only as a fallback
        ' return value.
        Return "error"
    End Function

    ''' <summary>
    ''' FTP: a GetFileSize request that succeeds means the file exists. Only a WebException with
    ''' status ActionNotTakenFileUnavailable (550) gives False. A WebException with no response, or
    ''' with any other status, still gives True, and other exception types propagate. SFTP: the
    ''' directory is listed and searched for the name.
    ''' </summary>
    Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileUri)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True
            Try
                Dim response As FtpWebResponse = request.GetResponse
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response As FtpWebResponse = ex.Response
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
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
            Using oClient As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                Dim listing As List(Of Sftp.SftpFile)
                oClient.Connect()
                ' Path.GetDirectoryName returns backslashes on Windows, so they are turned into
                ' "/" before "/" and sFTPSubDir are put in front. A missing directory gives False,
                ' and the Using block still disposes the client on this early Return.
                If Not oClient.Exists("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim oFiles = oClient.ListDirectory("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/"))
                listing = oFiles.Cast(Of Sftp.SftpFile).ToList()
                Dim oFileList As New List(Of String)
                For Each file As Sftp.SftpFile In listing
                    oFileList.Add(file.Name)
                Next
                oClient.Disconnect()
                ' Distinct only removes repeated names and does not change whether the name is
                ' found.
                oFileList = oFileList.Distinct.ToList()
                ' List.Contains compares strings ordinally and case-sensitively, so "Report.PDF"
                ' does not match a listed "report.pdf".
                If oFileList.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If
    End Function

    ''' <summary>
    ''' Returns "ok" or "error" and shows the error dialog itself on failure. FTP deletes the full
    ''' URI. SFTP puts "/" and sFTPSubDir in front of fileuri, so there fileuri must be a path below
    ''' that subdirectory.
    ''' </summary>
    Private Function DeleteFile(fileuri As String) As String
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileuri)

            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True

                Dim response As FtpWebResponse = request.GetResponse()
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim oHelper As New VersionHelper
                Dim sMsg As String = "Class: fGTMGeolDok; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " &
                                         UserName & getMacAddressHostName() & ", Version: " & oHelper.GetCurrentVersion()
                Using Frm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                    Frm.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try
        Else
            Try
                Using oClient As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    oClient.Connect()
                    oClient.DeleteFile("/" & sFTPSubDir & fileuri)
                    oClient.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim oHelper As New VersionHelper
                Dim sMsg As String = "Class: fGTMGeolDok; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " &
                                         UserName & getMacAddressHostName() & ", Version: " & oHelper.GetCurrentVersion()
                Using Frm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                    Frm.ShowDialog()
                End Using
                Return "error"
            End Try
        End If
    End Function

    ''' <summary>
    ''' Before fetching, an existing target is deleted. If that fails, the next candidate "name
    ''' (i).ext" is built from the original filepath, with i counting up from 1, until a name is
    ''' free or can be deleted. Example: locked "C:\t\log.pdf" and no "log (1).pdf" gives "C:\t\log
    ''' (1).pdf". Only "ok" or "error" is returned, not the path that was used.
    ''' </summary>
    Private Function DownloadFile(fileuri As String, filepath As String) As String
        Dim i As Integer = 1
        Dim sTarget As String = filepath
        Do While File.Exists(sTarget)
            Try
                File.Delete(sTarget)
            Catch ex As Exception
                Dim dirPath As String = Path.GetDirectoryName(filepath)
                Dim fileNameWithoutExtension As String = Path.GetFileNameWithoutExtension(filepath)
                Dim fileExtension As String = Path.GetExtension(filepath)
                sTarget = Path.Combine(dirPath, fileNameWithoutExtension & " (" & i & ")" & fileExtension)
                i += 1
            End Try
        Loop

        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileuri)
            Try

                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.Method = WebRequestMethods.Ftp.DownloadFile
                request.UsePassive = True

                ' Both streams are disposed even when the copy throws. If GetResponse throws, the
                ' local file is never created.
                Using ftpStream As Stream = request.GetResponse().GetResponseStream(), fileStream As Stream = File.Create(sTarget)
                    ftpStream.CopyTo(fileStream)
                End Using
                request.Abort()
                Return "ok"
            Catch ex As Exception
                ' A locked IOException gets a short warning naming the file, and any other failure
                ' gets the full error dialog. Both end with "error".
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(sTarget) & " " & LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                Else
                    Dim oHelper As New VersionHelper
                    Dim sMsg As String = "Class: fGTMGeolDok; Sub: DownloadFile, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & oHelper.GetCurrentVersion()
                    Using Frm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                        Frm.ShowDialog()
                    End Using
                End If
                request.Abort()
                Return "error"
            End Try
        Else
            Try
                Using oClient As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    oClient.Connect()
                    ' File.Create runs before the transfer, so the local file already exists,
                    ' empty or partly written, if DownloadFile then throws.
                    Using fs As Stream = File.Create(sTarget)
                        oClient.DownloadFile("/" & sFTPSubDir & fileuri, fs)
                    End Using
                    oClient.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(sTarget) & " " & LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                Else
                    Dim oHelper As New VersionHelper
                    Dim sMsg As String = "Class: fGTMGeolDok; Sub: DownloadFile, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & oHelper.GetCurrentVersion()
                    Using Frm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                        Frm.ShowDialog()
                    End Using
                End If
                Return "error"
            End Try
        End If
    End Function

    ''' <summary>
    ''' The low 16 bits of the HRESULT hold the Win32 error code. Example: 0x80070020 And 0xFFFF =
    ''' 0x20 = 32, a sharing violation. 33 is a lock violation.
    ''' </summary>
    Private Shared Function IsFileLocked(exception As Exception) As Boolean
        Dim errorCode As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(exception) And ((1 << 16) - 1)
        Return errorCode = 32 OrElse errorCode = 33
    End Function

    ''' <summary>
    ''' Keeps only ASCII digits, ASCII letters and commas. Example: "Ab-1, ž" becomes "Ab1,". Other
    ''' letters and spaces are dropped, and a Nothing argument throws when the loop starts.
    ''' </summary>
    Public Shared Function RemoveSpecialCharacters(ByVal str As String) As String
        Dim sb As New System.Text.StringBuilder()

        For Each c As Char In str
            If (c >= "0"c AndAlso c <= "9"c) OrElse (c >= "A"c AndAlso c <= "Z"c) OrElse
               (c >= "a"c AndAlso c <= "z"c) OrElse c = ","c Then
                sb.Append(c)
            End If
        Next

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Keeps digits and the first character of the current culture's decimal separator. Example:
    ''' under a comma culture, "-1.234,5 m" becomes "1234,5". Under a point culture, "1.234,5"
    ''' becomes "1.2345". A minus sign is always dropped. Any exception shows the dialog and yields
    ''' String.Empty.
    ''' </summary>
    Public Shared Function RemoveSpecialCharactersFromNumber(ByVal str As String) As String
        Try
            Dim sb As New System.Text.StringBuilder()
            Dim ci = New CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.Name)
            Dim decimalSeparator As String = ci.NumberFormat.NumberDecimalSeparator
            For Each c As Char In str
                If (c >= "0"c AndAlso c <= "9"c) OrElse c = CChar(decimalSeparator) Then
                    sb.Append(c)
                End If
            Next

            Return sb.ToString()
        Catch ex As Exception
            Dim oHelper As New VersionHelper
            Dim sMsg As String = "Class: fGTMGeolDok; Sub: RemoveSpecialCharactersFromNumber, Removing special characters from string representing number, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & oHelper.GetCurrentVersion()
            Using Frm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                Frm.ShowDialog()
            End Using
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns -999 after showing a message when conversion fails, so callers must treat -999 as no
    ''' value. When the text is not numeric or lacks the current decimal separator, and that
    ''' separator is not ".", every "." is changed to ",". Example: "2.5" under a comma culture
    ''' becomes "2,5" and then 2.5.
    ''' </summary>
    Private Function GetNumberFromString(ByVal sInput As String) As Double
        Try
            If Not IsNumeric(sInput) OrElse Not sInput.Contains(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) Then
                If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "." Then
                    sInput = sInput.Replace(".", ",")
                End If
                Return CDbl(sInput)
            Else
                Return CDbl(sInput)
            End If
        Catch ex As Exception
            ' A conversion failure whose message fits this pattern gets the localized hint, and
            ' any other exception shows its own message.
            If ex.Message Like "Conversion from * is not valid*" Then
                MsgBox(LocRM.GetString("sMsg93_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            End If
            Return -999
        End Try
    End Function

    Private Sub SestavR1Tab()

        ' Rebuilds dtR1 from scratch on each call, so earlier edits in dgvR1 are lost. All twelve
        ' columns are strings, and the rows below fill them by position, so the column order here
        ' fixes which cell each value lands in.
        dtR1 = New DataTable
        Dim col As DataColumn = New DataColumn

        col.ColumnName = "Range Value"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "R"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "sc (MPa)"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "is 50 PLT"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F1"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F2"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F3"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F4"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F5"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F6"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F7"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Rating"
        col.DataType = Type.GetType("System.String")
        dtR1.Columns.Add(col)

        'Add DataRow.
        Dim Row As DataRow = dtR1.NewRow()
        Row(0) = "Very High"
        Row(1) = ">59"
        Row(2) = ">250"
        Row(3) = ">10"
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = ""
        Row(11) = "15"
        dtR1.Rows.Add(Row)

        Row = dtR1.NewRow()
        Row(0) = "High"
        Row(1) = "43-58"
        Row(2) = "100-250"
        Row(3) = "4-10"
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = ""
        Row(11) = "10-15"
        dtR1.Rows.Add(Row)

        Row = dtR1.NewRow()
        Row(0) = "Medium - High"
        Row(1) = "30-42"
        Row(2) = "50-100"
        Row(3) = "2-4"
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = ""
        Row(11) = "6-10"
        dtR1.Rows.Add(Row)

        Row = dtR1.NewRow()
        Row(0) = "Medium"
        Row(1) = "16-29"
        Row(2) = "25-50"
        Row(3) = "1-2"
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = ""
        Row(11) = "3-6"
        dtR1.Rows.Add(Row)

        Row = dtR1.NewRow()
        Row(0) = "Low"
        Row(1) = "0-15"
        Row(2) = "5-25"
        Row(3) = "<1"
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = ""
        Row(11) = "2-3"
        dtR1.Rows.Add(Row)

        Row = dtR1.NewRow()
        Row(0) = "Very Low"
        Row(1) = "0"
        Row(2) = "1-5"
        Row(3) = ""
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = ""
        Row(11) = "1"
        dtR1.Rows.Add(Row)

        ' bind the table to the DataGridView 
        dgvR1.DataSource = dtR1
        dgvR1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Indexes 0 to 3 and 11 are the descriptive and rating columns. F1 to F7 (indexes 4 to 10)
        ' stay editable, and these indexes depend on the add order above.
        For i As Integer = 0 To 3
            dgvR1.Columns(i).ReadOnly = True
        Next

        dgvR1.Columns(11).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Rebuilds dtR2 like SestavR1Tab, with eleven string columns and five fixed rows from
    ''' "Excellent" to "Very Low". Row cells are again filled by position: quality, percent and
    ''' spacing ranges, F1 to F7 blank, then the rating range.
    ''' </summary>
    Private Sub SestavR2Tab()

        dtR2 = New DataTable
        Dim col As DataColumn = New DataColumn

        col.ColumnName = "Quality"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Percent"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "s (cm)"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F1"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F2"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F3"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F4"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F5"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F6"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "F7"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        col = New DataColumn
        col.ColumnName = "Rating"
        col.DataType = Type.GetType("System.String")
        dtR2.Columns.Add(col)

        'Add DataRow.
        Dim Row As DataRow = dtR2.NewRow()
        Row(0) = "Excellent"
        Row(1) = "90-100"
        Row(2) = "60-200"
        Row(3) = ""
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = "18-20"
        dtR2.Rows.Add(Row)

        Row = dtR2.NewRow()
        Row(0) = "Good"
        Row(1) = "75-90"
        Row(2) = "20-60"
        Row(3) = ""
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = "15-18"
        dtR2.Rows.Add(Row)

        Row = dtR2.NewRow()
        Row(0) = "Moderate"
        Row(1) = "50-75"
        Row(2) = "10-20"
        Row(3) = ""
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = "10-15"
        dtR2.Rows.Add(Row)

        Row = dtR2.NewRow()
        Row(0) = "Low"
        Row(1) = "25-50"
        Row(2) = "6-10"
        Row(3) = ""
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = "6-10"
        dtR2.Rows.Add(Row)

        Row = dtR2.NewRow()
        Row(0) = "Very Low"
        Row(1) = "<25"
        Row(2) = "<6"
        Row(3) = ""
        Row(4) = ""
        Row(5) = ""
        Row(6) = ""
        Row(7) = ""
        Row(8) = ""
        Row(9) = ""
        Row(10) = "3-6"
        dtR2.Rows.Add(Row)

        ' bind the table to the DataGridView 
        dgvR2.DataSource = dtR2
        dgvR2.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Quality, Percent and s (cm) (indexes 0 to 2) and Rating (index 10) are locked, leaving
        ' F1 to F7 at indexes 3 to 9 editable.
        For i As Integer = 0 To 2
            dgvR2.Columns(i).ReadOnly = True
        Next

        dgvR2.Columns(10).ReadOnly = True
    End Sub
End Class
