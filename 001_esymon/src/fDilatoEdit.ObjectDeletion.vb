' Deletes monitoring points and the records tied to them from the MySQL database, and optionally
' removes their document files from an FTP or SFTP server. It also fills the alert-recipient list
' and parses FTP directory listings. DeleteObj drives the deletion and calls CheckIfFtpFileExists,
' CheckIfFileIsRelatedToOtherObject and DeleteFile for each document link. All database work
' shares the form's single connection `conn`, which each statement opens and closes itself. The
' server helpers share the sFTP settings, and sFTPType chooses between plain FTP through
' FtpWebRequest and SFTP through SshNet.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Runtime.CompilerServices
Imports System.Drawing.Printing
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Office2010.Word
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Color = DocumentFormat.OpenXml.Spreadsheet.Color
Imports Font = DocumentFormat.OpenXml.Spreadsheet.Font
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.Net.NetworkInformation
Imports Renci.SshNet
Imports Renci.SshNet.Sftp

Partial Public Class fDilatoEdit
    Inherits System.Windows.Forms.Form

#Region "delete"
    ''' <summary>
    ''' Handles one OID at a time, and an entry of 0 means the point is found from the combo
    ''' selection. There is no Catch at this level, so a failure outside the inner Try blocks
    ''' reaches the caller. The Finally still closes the connection in that case and after a Cancel.
    ''' </summary>
    Private Sub DeleteObj(iOIDs As List(Of Integer))
        Try
        For Each iOID In iOIDs
            ' Name and area come from the combo boxes, and from the point itself when an OID is
            ' given. The list refresh uses the current selection.
            Dim sObj As String = If(cbObject.SelectedItem Is Nothing, String.Empty, cbObject.SelectedItem.ToString)
            Dim sArea As String = If(cbArea.SelectedItem Is Nothing, String.Empty, cbArea.SelectedItem.ToString)

            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") & ": " & sObj
            StatusStrip1.Refresh()

            Dim sSql As String
            Dim da As MySqlDataAdapter
            Dim dt As DataTable
            Dim sTyp As String
            ' The name and area lookup must match at least one row, because Rows(0) is read
            ' directly; if several rows match, only the first is deleted.
            If iOID = 0 Then
                sSql = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@sObj And Area=@sArea;"
                da = New MySqlDataAdapter(sSql, conn)
                da.SelectCommand.Parameters.AddWithValue("@sObj", sObj)
                da.SelectCommand.Parameters.AddWithValue("@sArea", sArea)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)

                iOID = dt.Rows(0).Item(0)
                sTyp = dt.Rows(0).Item(1)
            Else
                ' The name and area are read back from the point itself, so the audit row and
                ' sAreasEdited describe the deleted point rather than whatever the combos show.
                sSql = "SELECT Type, Short_name, Area FROM Objects_pnts WHERE OID = " & iOID & ";"
                da = New MySqlDataAdapter(sSql, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)

                sTyp = dt.Rows(0).Item(0)
                sObj = dt.Rows(0).Item(1).ToString
                sArea = dt.Rows(0).Item(2).ToString
            End If

            ' The sample IDs come from a per-user view whose name ends with UserName. This dt must
            ' survive until the sample deletion below, which builds its IN list from it, so
            ' nothing in between may refill dt.
            sSql = "SELECT SID FROM vSampleValue_" & UserName & " WHERE OID = " & iOID & ";"
            da = New MySqlDataAdapter(sSql, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            Dim bDelSample As Boolean = False
            If dt.Rows.Count > 0 Then
                ' Yes deletes the samples and values as well, and No keeps them. Cancel leaves
                ' this OID and every later OID in the list untouched, while earlier OIDs stay
                ' deleted; the Finally then closes the connection.
                Select Case MsgBox(LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDilatoEdit"))
                    Case MsgBoxResult.Yes
                        bDelSample = True
                    Case MsgBoxResult.No
                        bDelSample = False
                    Case MsgBoxResult.Cancel
                        MsgBox(LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fDilatoEdit"))
                        Exit Sub
                End Select
            End If

            ' Each statement opens conn and closes it again, so conn must be closed when this
            ' method starts.
            sSql = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            Dim com As New MySqlCommand(sSql, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            sSql = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            com = New MySqlCommand(sSql, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            sSql = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            com = New MySqlCommand(sSql, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            ' Safe-updates mode is turned off only around the Objects_data delete and turned back
            ' on straight after. The same pair wraps the sample and document deletes below.
            sSql = "SET SQL_SAFE_UPDATES = 0;"
            com = New MySqlCommand(sSql, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            sSql = "DELETE FROM Objects_data WHERE OID = " & iOID & ";"
            com = New MySqlCommand(sSql, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            sSql = "SET SQL_SAFE_UPDATES = 1;"
            com = New MySqlCommand(sSql, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            If bDelSample Then
                Try
                    ' bDelSample can only be True when dt has rows, so the list is never empty.
                    ' For SIDs 5 and 9 the loop builds "In ('5','9',", and Left drops the last
                    ' comma before ")" to give "In ('5','9')".
                    Dim sWhereClause As String = "In ("
                    For i As Integer = 0 To dt.Rows.Count - 1
                        sWhereClause = sWhereClause & "'" & dt.Rows(i)(0) & "',"
                    Next
                    sWhereClause = Strings.Left(sWhereClause, Len(sWhereClause) - 1) & ")"

                    ' ValueTab rows go before SampleTab rows for the same SIDs.
                    sSql = "SET SQL_SAFE_UPDATES = 0;"
                    com = New MySqlCommand(sSql, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()

                    sSql = "DELETE FROM ValueTab WHERE SID " & sWhereClause & ";"
                    com = New MySqlCommand(sSql, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()

                    sSql = "DELETE FROM SampleTab WHERE SID " & sWhereClause & ";"
                    com = New MySqlCommand(sSql, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()

                    sSql = "SET SQL_SAFE_UPDATES = 1;"
                    com = New MySqlCommand(sSql, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()
                Catch ex As Exception
                    ' The failing SQL is shown in the dialog, and then safe updates are switched
                    ' back on over a freshly opened connection. By this point the point rows are
                    ' already deleted, and processing carries on with the limits.
                    Dim vh As New VersionHelper
                    Dim sAdditionalInfo As String = "Class: fDilatoEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & sSql & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
                    Using fError As New fErrorMessage(ex.Message, ex.ToString, sAdditionalInfo)
                        fError.ShowDialog()
                    End Using

                    If conn.State = ConnectionState.Open Then
                        conn.Close()
                    End If
                    sSql = "SET SQL_SAFE_UPDATES = 1;"
                    com = New MySqlCommand(sSql, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()

                End Try
            End If

            ' LIDs are listed unquoted. For example, limits 3 and 7 give "In (3,7)", and the
            ' delete is skipped when the point has no limits.
            sSql = "SELECT LID FROM ParamObjectLimit WHERE OID = " & iOID & ";"
            da = New MySqlDataAdapter(sSql, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                Dim sWhereClause As String = "In ("
                For i As Integer = 0 To dt.Rows.Count - 1
                    sWhereClause = sWhereClause & dt.Rows(i)(0) & ","
                Next
                sWhereClause = Strings.Left(sWhereClause, Len(sWhereClause) - 1) & ")"

                sSql = "DELETE FROM ParamObjectLimit WHERE LID " & sWhereClause & ";"
                com = New MySqlCommand(sSql, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()
            End If

            ' A link is collected only if the user answers Yes, the server reports the file, and
            ' nothing else still refers to it.
            Dim lFiles2Del As New List(Of String)
            Try
                ' delete from documents get file path
                sSql = "SELECT Doc_link FROM Documents WHERE OID = " & iOID & ";"
                da = New MySqlDataAdapter(sSql, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)

                If dt.Rows.Count > 0 Then
                    Select Case MsgBox(LocRM.GetString("sMsg2_fDocuLorralinEdit"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fDilatoEdit"))
                        Case MsgBoxResult.Yes
                            For i As Integer = 0 To dt.Rows.Count - 1
                                ' The Doc_link is passed exactly as stored. FTP mode treats it as
                                ' a full request URI, while SFTP mode places its directory and
                                ' file-name parts under sFTPSubDir.
                                If CheckIfFtpFileExists(dt.Rows(i).Item("Doc_link")) Then
                                    If CheckIfFileIsRelatedToOtherObject(dt.Rows(i).Item("Doc_link")) = False Then
                                        lFiles2Del.Add(dt.Rows(i).Item("Doc_link"))
                                    End If
                                End If
                            Next
                    End Select
                End If

                ' The Documents rows are deleted whatever the answer was; only the removal of the
                ' files depends on it.
                sSql = "SET SQL_SAFE_UPDATES = 0;"
                com = New MySqlCommand(sSql, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()

                sSql = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                com = New MySqlCommand(sSql, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()

                sSql = "SET SQL_SAFE_UPDATES = 1;"
                com = New MySqlCommand(sSql, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()

                ' The files go only after their Documents rows are gone.
                For Each sFile As String In lFiles2Del
                    ' DeleteFile shows its own error dialog and returns "error" instead of
                    ' throwing. The result is ignored here, so the remaining files are still
                    ' tried.
                    DeleteFile(sFile)
                Next

            Catch ex As Exception
                ' Any failure in the document step is shown, including a failure in the file
                ' checks or file deletes. Safe updates are then restored, and the audit insert
                ' below still runs.
                Dim vh As New VersionHelper
                Dim sAdditionalInfo As String = "Class: fDilatoEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & sSql & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sAdditionalInfo)
                    fError.ShowDialog()
                End Using

                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                sSql = "SET SQL_SAFE_UPDATES = 1;"
                com = New MySqlCommand(sSql, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()

            End Try

            ' Writes one audit row per point, with every affected table named in a single string,
            ' '<all>' as the column, the point name as the record, and local time formatted as
            ' text.
            sSql = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @sArea, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', '<all>', @sObj, @myDate );"

            com = New MySqlCommand(sSql, conn)
            com.Parameters.AddWithValue("@myUser", UserName)
            com.Parameters.AddWithValue("@sArea", sArea)
            com.Parameters.AddWithValue("@sObj", sObj)
            com.Parameters.AddWithValue("@myDate", Microsoft.VisualBasic.Format(Now, "yyyy-MM-dd HH:mm:ss"))
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            ' Adds one [area, type] pair for each deleted point, so deleting several points of one
            ' area adds repeated pairs.
            Dim s As New List(Of String)
            s.Add(sArea)
            s.Add(sTyp)
            sAreasEdited.Add(s)

            'aktualizacia listview
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

            ' Set once for each point, so after the loop it shows the completion message for the
            ' last one.
            myStatusLabel.Text = LocRM.GetString("sMsg14_fHGEdit")
            StatusStrip1.Refresh()
        Next
        Finally
            ' Closes the connection if it is still open after a Cancel or an exception.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Any sFTPType other than "ftp", compared without regard to case, goes to the SFTP branch.
    ''' </summary>
    Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        If sFTPType.ToLower = "ftp" Then

            Dim request As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            ' SIZE only succeeds for a file that exists, so a normal response means the file is
            ' there.
            request.Method = "SIZE"
            request.UsePassive = True

            Try
                Dim response As FtpWebResponse = CType(request.GetResponse, FtpWebResponse)
                response.Close()
                response.Dispose()

                request.Abort()

            Catch ex As WebException
                Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
                ' A failure with no server response, such as a connection error, still counts as
                ' existing.
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
                ' Only status 550 gives False, and every other failure gives True. DeleteObj
                ' therefore skips only files the server positively reports as missing.
                If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                    'Does not exist
                    response.Close()
                    response.Dispose()
                    request.Abort()
                    Return False
                End If
                response.Close()
                response.Dispose()

                request.Abort()

            End Try

            Return True
        Else

            ' The directory is "/" plus sFTPSubDir plus the directory part of fileUri with
            ' backslashes turned into slashes. For example, sFTPSubDir "data" and fileUri
            ' "\p1\a.pdf" give "/data/p1" and the name "a.pdf".
            Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                sftp.Connect()

                ' A missing directory returns False without listing it, and the Using still
                ' disposes the client.
                If Not sftp.Exists("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim list = sftp.ListDirectory("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")).Cast(Of SftpFile).ToList()
                Dim newList As List(Of String) = New List(Of String)

                For Each ff In list
                    newList.Add(ff.Name)
                Next

                sftp.Disconnect()

                newList = newList.Distinct().ToList()

                ' The check is an exact, case-sensitive match between the listed names and the
                ' file-name part of fileUri.
                If newList.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If

            End Using
        End If
    End Function

    ''' <summary>
    ''' Returns "ok" or "error", and any failure is shown in a dialog instead of being thrown.
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String

        If sFTPType.ToLower = "ftp" Then

            Dim request As FtpWebRequest = CType(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                ' DELE runs on fileuri as given, so in FTP mode the link must be a complete ftp
                ' URI.
                request.Method = "DELE"
                request.Credentials = New Net.NetworkCredential(sFTPUserName, sFTPPassword)

                request.UsePassive = True

                Dim resp As FtpWebResponse = CType(request.GetResponse, FtpWebResponse)
                resp.Close()
                resp.Dispose()


                request.Abort()

            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim sAdditionalInfo As String = "Class: fDilatoEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sAdditionalInfo)
                    fError.ShowDialog()
                End Using

                request.Abort()
                Return "error"

            End Try
            Return "ok"
        Else

            Try
                Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    ' Unlike the existence check, the whole fileuri is appended under "/" &
                    ' sFTPSubDir, with backslashes turned into slashes.
                    sftp.DeleteFile("/" & sFTPSubDir & fileuri.Replace("\", "/"))
                    sftp.Disconnect()
                End Using
                Return "ok"

            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim sAdditionalInfo As String = "Class: fDilatoEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sAdditionalInfo)
                    fError.ShowDialog()
                End Using

                Return "error"
            End Try
        End If
    End Function


    ''' <summary>
    ''' Returns True and shows a warning when the link is still used elsewhere. That means more than
    ''' one Documents row, because DeleteObj calls this before deleting the point's own row, which
    ''' counts as one, or any row in the per-user geology-sample view. For example, two Documents
    ''' rows give True, while one row and no sample give False.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean

        Dim sSql = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @sDoc_link;"
        Dim da As New MySqlDataAdapter(sSql, conn)
        da.SelectCommand.Parameters.AddWithValue("@sDoc_link", sDoc_link)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        If dt.Rows.Count > 1 Then
            'File je prilozeny k inemu objektu ako dokument
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            Return True
        Else
            ' This is reached only when Documents holds at most one row with the link, and then
            ' any sample value equal to the link keeps the file.
            sSql = "SELECT SID, Value FROM vSampleGeolDok_" & UserName & " WHERE Value = @sDoc_link;"
            da = New MySqlDataAdapter(sSql, conn)
            da.SelectCommand.Parameters.AddWithValue("@sDoc_link", sDoc_link)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                'File je prilozeny k inemu objektu ako dokument
                MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                Return True
            Else
                Return False
            End If

        End If

    End Function


#Region "Abonenti"
    ''' <summary>
    ''' Rebuilds lvRecipients from scratch, because Clear removes its columns as well as its items.
    ''' The three columns are added again, and recipients are filtered by both area and TypMon.
    ''' </summary>
    Private Sub ReadRecipients(sArea As String, sType As String)
        Dim sSql = "SELECT AlertRecipients.Name, AlertRecipients.Email,  AlertRecipients.Area FROM AlertRecipients " &
                        "WHERE AlertRecipients.Area = @sArea AND AlertRecipients.TypMon = @sType;"

        Dim da As New MySqlDataAdapter(sSql, conn)
        da.SelectCommand.Parameters.AddWithValue("@sArea", sArea)
        da.SelectCommand.Parameters.AddWithValue("@sType", sType)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        Dim ilSmall As New ImageList
        Dim ilLarge As New ImageList

        lvRecipients.Clear()
        lvRecipients.View = View.Details
        lvRecipients.LabelEdit = False
        lvRecipients.AllowColumnReorder = True
        lvRecipients.CheckBoxes = False
        lvRecipients.FullRowSelect = True
        lvRecipients.GridLines = True
        lvRecipients.SmallImageList = ilSmall
        lvRecipients.LargeImageList = ilLarge
        lvRecipients.MultiSelect = True
        lvRecipients.Columns.Add(PublicSubsFcsVars.LocRM.GetString("myNamePerson"))
        lvRecipients.Columns.Add("Email")
        lvRecipients.Columns.Add(PublicSubsFcsVars.LocRM.GetString("Area"))

        ' The list is left empty with only its headers when no recipient matches.
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim lvItem As New ListViewItem(dt.Rows(i).Item("Name").ToString)
                lvItem.SubItems.Add(dt.Rows(i).Item("Email"))
                lvItem.SubItems.Add(dt.Rows(i).Item("Area"))
                lvRecipients.Items.Add(lvItem)
            Next
        End If
        lvRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub
#End Region

    ''' <summary>
    ''' Lists sFTP &amp; sFtpFolder with LIST details and returns one myFileList for each entry not
    ''' marked as a directory. On any failure it writes the message to rtbProgress, sends an error
    ''' report and returns Nothing.
    ''' </summary>
    Private Function GetTableFtpFileDetails(sFTP As String, sFtpFolder As String) As List(Of myFileList)
        Dim request As FtpWebRequest = CType(WebRequest.Create(sFTP & sFtpFolder), FtpWebRequest)

        Try
            request.Method = WebRequestMethods.Ftp.ListDirectoryDetails
            request.UsePassive = True
            request.Credentials = New Net.NetworkCredential(sFTPUserName, sFTPPassword)

            request.UsePassive = True
            request.UseBinary = True
            request.EnableSsl = False

            Dim responseTable As FtpWebResponse = request.GetResponse
            Dim sTableLines As New List(Of String)
            Using reader As New StreamReader(responseTable.GetResponseStream())
                ' The listing is split on Environment.NewLine, and empty lines are dropped.
                sTableLines = reader.ReadToEnd.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries).ToList()
            End Using
            responseTable.Close()
            responseTable.Dispose()
            request.Abort()

            Dim sLine As New myFileList
            Dim lFileList As New List(Of myFileList)

            For Each line In sTableLines

                ' The code expects Unix ls fields: permissions, then size at index 4, three date
                ' fields at 5 to 7, and the name from index 8 on. Runs of spaces collapse, so a
                ' name with double spaces comes back with single spaces.
                Dim splitLine = line.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                ' The "total" header line is skipped, and entries whose permissions start with "d"
                ' are not added.
                If splitLine(0) = "total" Then Continue For
                Dim bFile As Boolean = If(splitLine(0).Substring(0, 1) = "d", False, True)
                Dim bDir As Boolean = If(splitLine(0).Substring(0, 1) = "d", True, False)

                If bFile Then
                    ' The size in bytes is divided by 1024 and passed to RoundValid with 3 places,
                    ' so for example 1536 bytes gives 1.5.
                    sLine.dSize = RoundValid(Convert.ToDouble((Decimal.Parse(splitLine(4)) / 1024)), 3) 'konverzia na kB

                    sLine.sDate = String.Join(" ", splitLine(5), splitLine(6), splitLine(7))

                    Dim sName As String = String.Empty
                    ' Each part is joined with a leading space, so "my" and "file.txt" become " my
                    ' file.txt", and Trim removes the leading space.
                    For i As Integer = 8 To splitLine.Length - 1
                        sName = String.Join(" ", sName, splitLine(i))
                    Next
                    sLine.sName = sName.Trim
                    ' The link repeats the request base, the folder, a slash and the trimmed name.
                    sLine.sLink = sFTP & sFtpFolder & "/" & sName.Trim
                    lFileList.Add(sLine)
                End If
            Next

            Return lFileList

        Catch ex As Exception
            rtbProgress.AppendText(vbNewLine & ex.Message)
            rtbProgress.ScrollToCaret()
            SendErrorMessage(ex.Message, ex.ToString, "GetTableFtpFileDetails")
            request.Abort()

            Return Nothing
        End Try
    End Function

End Class
