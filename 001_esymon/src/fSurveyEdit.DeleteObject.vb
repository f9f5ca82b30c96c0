' Deletes survey objects from the MySQL database together with their dependent rows and, if the
' user agrees, their document files on an FTP or SFTP server. DeleteObj handles each object ID in
' turn: it resolves the object, asks the user about sample values and documents, and deletes rows
' from several tables. It then removes the document files whose links pass CheckIfFtpFileExists
' and CheckIfFileIsRelatedToOtherObject, using DeleteFile, writes a Deleted_data log row and
' reloads the points. All database work shares PublicSubsFcsVars.conn, which is opened just before
' each command and closed right after it. PublicSubsFcsVars.sFTPType selects the transfer path:
' "ftp" (any case) uses FtpWebRequest with the stored link as a full URI, and any other value uses
' an SSH.NET SftpClient with a path built from sFTPSubDir.
Imports System.Data.Common
Imports System.IO
Imports MapWinGIS
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form
    ' main class for editing of survey data

#Region "variables"

#End Region

#Region "other sub"

    ''' <summary>
    ''' Processes the IDs one after another, and each object is fully handled before the next one
    ''' starts. An ID of 0 means the object is taken from the short name in cbObject and the area in
    ''' cbArea. Cancel in the sample-value question leaves the whole method, so IDs after the
    ''' current one are not processed, while objects already handled stay deleted.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))

        For Each iOID In iOIDs
            ' The combo selections are read for every OID. When an OID is given, the status text and
            ' the log record take the object's own name.
            Dim sCurrentObject As String = CStr(cbObject.SelectedItem)
            ' Needs an area to be selected, because ToString on a missing selection throws before
            ' any database work starts. The area read here is also written to the log and to
            ' sAreasEdited.
            Dim sCurrentArea As String = cbArea.SelectedItem.ToString
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") & ": " & sCurrentObject
            Me.Refresh()

            Dim sSQL As String
            Dim dad As MySqlDataAdapter
            Dim tb As DataTable
            Dim sType As String

            ' For ID 0 the object is found by short name and area. If nothing matches, Rows(0)
            ' throws. If several rows match, the first one is used. The OID found replaces the
            ' loop variable, so every later statement works on the real ID.
            If iOID = 0 Then
                ' read object parameters
                sSQL = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@ShortName And Area=@Area;"
                dad = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
                dad.SelectCommand.Parameters.AddWithValue("@ShortName", sCurrentObject)
                dad.SelectCommand.Parameters.AddWithValue("@Area", sCurrentArea)
                tb = New DataTable
                tb.Clear()
                dad.Fill(tb)
                iOID = CInt(tb.Rows(0)(0))
                sType = CStr(tb.Rows(0)(1))
            Else
                ' read object parameters
                sSQL = "SELECT Type, Short_name FROM Objects_pnts WHERE OID=" & iOID & ";"
                ' For a given ID, the type and short name are read so that the status text, the
                ' log record and sAreasEdited use the object's own name. An ID with no row throws
                ' at Rows(0).
                dad = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
                tb = New DataTable
                tb.Clear()
                dad.Fill(tb)
                sType = CStr(tb.Rows(0)(0))
                sCurrentObject = tb.Rows(0)(1).ToString
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") & ": " & sCurrentObject
                Me.Refresh()
            End If


            ' Check if object contains geology samples with value. If yes, user is informed and can decide what will be done with these values
            sSQL = "SELECT SID FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " & iOID & ";"
            ' The view name carries the current user name, so each user queries their own sample
            ' view. tb must keep these SID rows until the IN list is built below, because no other
            ' query refills it before then.
            dad = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
            tb = New DataTable
            tb.Clear()
            dad.Fill(tb)
            Dim bDeleteValues As Boolean = False
            If tb.Rows.Count > 0 Then
                ' Yes marks the samples and their values for deletion, and No keeps them. Either
                ' way the object rows below are still deleted. Cancel stops before any row of the
                ' current object is touched.
                Select Case MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSurveyEdit"))
                    Case MsgBoxResult.Yes
                        ' delete values related to sample
                        bDeleteValues = True
                    Case MsgBoxResult.No
                        ' do not delete anything
                        bDeleteValues = False
                    Case MsgBoxResult.Cancel
                        ' interrupt procedure
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSurveyEdit"))
                        Exit Sub
                End Select
            End If

            ' delete values from table Objects_pnts
            sSQL = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            ' Each delete opens and closes the shared connection on its own, with no transaction.
            ' Finally closes the connection even when the command throws, and the exception then
            ' leaves DeleteObj, so tables later in the sequence are not cleaned.
            Dim comm As New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            Try
                comm.ExecuteNonQuery()
            Finally
                PublicSubsFcsVars.conn.Close()
            End Try

            ' delete object from table OrderObjects
            sSQL = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            Try
                comm.ExecuteNonQuery()
            Finally
                PublicSubsFcsVars.conn.Close()
            End Try

            ' delete object from table ObjectsRL
            sSQL = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            Try
                comm.ExecuteNonQuery()
            Finally
                PublicSubsFcsVars.conn.Close()
            End Try

            ' bDeleteValues can only be True when the sample query returned rows, so the IN list
            ' built here is never empty.
            If bDeleteValues = True Then
                ' delete values related to sample - if exist
                Try
                    ' The list is built by quoting each SID and adding a trailing comma, which
                    ' Left then strips. For SIDs 5 and 9 the text goes "In ('5','9'," and becomes
                    ' "In ('5','9')".
                    Dim s As String = "In ("
                    For i As Integer = 0 To tb.Rows.Count - 1
                        s = s & "'" & tb.Rows(i)(0) & "',"
                    Next i
                    s = Microsoft.VisualBasic.Left(s, Len(s) - 1) & ")"

                    ' disable Workbrench Safe Updates in order to remove related values
                    sSQL = "SET SQL_SAFE_UPDATES = 0;"
                    ' MySQL's SQL_SAFE_UPDATES session setting is switched off for the two IN-list
                    ' deletes and switched back on afterwards. Values are removed from ValueTab
                    ' before the samples they belong to are removed from SampleTab.
                    comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    comm.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()

                    ' remove values of sample from ValueTab
                    sSQL = "DELETE FROM ValueTab WHERE SID " & s & ";"
                    comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    comm.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()

                    ' remove samples from SampleTab
                    sSQL = "DELETE FROM SampleTab WHERE SID " & s & ";"
                    comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    comm.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()

                    ' enable Workbench Safe Updates again
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    comm.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()

                Catch ex As Exception
                    ' On any failure the error dialog shows the SQL that was running, the
                    ' connection is closed if a command left it open, and safe updates are
                    ' switched on again. The exception is not rethrown, so the deletion goes on
                    ' with documents and logging. Only the re-enable command in this handler is
                    ' left unguarded.
                    Dim versionHelper As New VersionHelper()
                    Dim sUserInfo As String = "Class: fSurveyEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName & ", Version: " & versionHelper.GetCurrentVersion()
                    Using fError As New fErrorMessage(ex.Message, ex.ToString, sUserInfo)
                        fError.ShowDialog()
                    End Using
                    If PublicSubsFcsVars.conn.State = ConnectionState.Open Then PublicSubsFcsVars.conn.Close()

                    ' enable Workbench Safe Updates again
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    comm.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                End Try

            End If

            ' manage related documents
            ' delete e-mail objects
            ' get list of all e-mail objects for given object
            sSQL = "SELECT ODID FROM Objects_data WHERE OID = " & iOID & ";"
            ' Entries in Objects_data are deleted through a list of their ODIDs. The row-count
            ' check matters: with no rows, Left would strip the opening parenthesis and produce
            ' "In )".
            dad = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
            tb = New DataTable
            tb.Clear()
            dad.Fill(tb)
            If tb.Rows.Count > 0 Then
                Dim s As String = "In ("
                For i As Integer = 0 To tb.Rows.Count - 1
                    s = s & "'" & tb.Rows(i)(0) & "',"
                Next i
                s = Microsoft.VisualBasic.Left(s, Len(s) - 1) & ")"
                sSQL = "DELETE FROM Objects_data WHERE ODID " & s & ";"
                comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                Try
                    comm.ExecuteNonQuery()
                Finally
                    PublicSubsFcsVars.conn.Close()
                End Try
            End If

            ' delete value limits of point
            ' get list of all value limits for given object
            sSQL = "SELECT LID FROM ParamObjectLimit WHERE OID = " & iOID & ";"
            ' Value limits in ParamObjectLimit follow the same collect-then-delete pattern by LID,
            ' with the same empty-list guard.
            dad = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
            tb = New DataTable
            tb.Clear()
            dad.Fill(tb)
            If tb.Rows.Count > 0 Then
                Dim s As String = "In ("
                For i As Integer = 0 To tb.Rows.Count - 1
                    s = s & "'" & tb.Rows(i)(0) & "',"
                Next i
                s = Microsoft.VisualBasic.Left(s, Len(s) - 1) & ")"
                sSQL = "DELETE FROM ParamObjectLimit WHERE LID " & s & ";"
                comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                Try
                    comm.ExecuteNonQuery()
                Finally
                    PublicSubsFcsVars.conn.Close()
                End Try
            End If

            ' delete documents - if user wants to do it
            Dim lFiles2Del As New List(Of String)
            Try
                ' delete related documents and files - if user wants to do it
                sSQL = "SELECT Doc_link FROM Documents WHERE OID = " & iOID & ";"
                dad = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
                tb = New DataTable
                tb.Clear()
                dad.Fill(tb)

                If tb.Rows.Count > 0 Then
                    ' Asked only when the object has documents. With No, no file is queued, but
                    ' the Documents rows are still deleted below, so the files stay on the server
                    ' without a link.
                    If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fDocuLorralinEdit"), MsgBoxStyle.YesNo, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then
                        ' delete files
                        For i As Integer = 0 To tb.Rows.Count - 1
                            ' check if file exist
                            If CheckIfFtpFileExists(CStr(tb.Rows(i)("Doc_link"))) Then
                                ' check if file is related to only one object - and that is this object and
                                If Not CheckIfFileIsRelatedToOtherObject(CStr(tb.Rows(i)("Doc_link"))) Then

                                    ' delete file from FTP server once its Documents rows are gone
                                    lFiles2Del.Add(CStr(tb.Rows(i)("Doc_link")))
                                End If
                            End If
                        Next i
                    End If
                End If

                ' disable Workbrench Safe Updates in order to remove related values
                sSQL = "SET SQL_SAFE_UPDATES = 0;"
                comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                comm.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()

                ' delete documents from table Documents
                sSQL = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                comm.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()

                ' delete files from FTP server
                For Each sFile As String In lFiles2Del
                    ' The "ok" or "error" result is ignored here. DeleteFile shows its own error
                    ' dialog, and the loop goes on with the next file.
                    DeleteFile(sFile)
                Next

                ' enable Workbench Safe Updates again
                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                comm.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
            Catch ex As Exception
                ' Handles a failed document step the same way as the sample step: it shows a
                ' dialog, closes the connection if it is open and switches safe updates back on.
                ' Files not yet deleted when the failure happens stay on the server.
                Dim versionHelper As New VersionHelper()
                Dim sUserInfo As String = "Class: fSurveyEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName & ", Version: " & versionHelper.GetCurrentVersion()
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sUserInfo)
                    fError.ShowDialog()
                End Using
                If PublicSubsFcsVars.conn.State = ConnectionState.Open Then PublicSubsFcsVars.conn.Close()

                ' enable Workbench Safe Updates again
                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                comm.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
            End Try

            ' add records to table Deleted_data
            sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) " &
                "VALUES ( @myUser, @Area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents" &
                "', '<all>', @Record, @myDate );"
            ' One log row is written per object. The list of tables and the '<all>' column are
            ' fixed text and are written whether or not samples or documents were actually
            ' deleted. The date is local time formatted as text.
            comm = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            comm.Parameters.AddWithValue("@myUser", PublicSubsFcsVars.UserName)
            comm.Parameters.AddWithValue("@Area", sCurrentArea)
            comm.Parameters.AddWithValue("@Record", sCurrentObject)
            comm.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            PublicSubsFcsVars.conn.Open()
            Try
                comm.ExecuteNonQuery()
            Finally
                PublicSubsFcsVars.conn.Close()
            End Try

            ' Adds a pair of area and object type to sAreasEdited for every deleted object, so the
            ' same pair can appear more than once. ReadObject then reloads the points for the
            ' selected area and the cbMonit selection.
            Dim sListOfArea As New List(Of String)
            sListOfArea.Add(sCurrentArea)
            sListOfArea.Add(sType)
            sAreasEdited.Add(sListOfArea)

            ' reload points
            ReadObject(CStr(cbArea.SelectedItem), CStr(cbMonit.SelectedItem))

            ' Shown after the current object is finished and before the next ID in the list is
            ' processed.
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg14_fHGEdit")
            Me.Refresh()

        Next

    End Sub
    ''' <summary>
    ''' Returns "ok" or "error" instead of throwing, and errors are shown in a dialog here. With
    ''' "ftp", fileuri is used as a complete URI. Otherwise it is appended to "/" and sFTPSubDir, so
    ''' a link "docs/a.pdf" with sFTPSubDir "data/" becomes "/data/docs/a.pdf".
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String
        ' FTP
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then
            ' FTP
            Dim request As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(fileuri), System.Net.FtpWebRequest)
            Try
                request.Method = Net.WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New System.Net.NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                request.UsePassive = True
                ' The delete happens inside GetResponse, which throws on a failed FTP reply, so
                ' reaching the Return means the server accepted the delete.
                Dim response As System.Net.FtpWebResponse = DirectCast(request.GetResponse(), System.Net.FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim versionHelper As New VersionHelper()
                ' Builds the context for the error dialog. It needs an area selection, because
                ' ToString on a missing one throws from inside the handler.
                Dim sUserInfo As String = "Class: fSurveyEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName & ", Version: " & versionHelper.GetCurrentVersion()
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sUserInfo)
                    fError.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try

        Else
            ' SFTP
            Try
                ' Opens a new SSH connection for every file, and Using disposes of the client even
                ' when Connect or DeleteFile throws.
                Using sftp = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                    sftp.Connect()
                    sftp.DeleteFile("/" & PublicSubsFcsVars.sFTPSubDir & fileuri)
                    sftp.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim versionHelper As New VersionHelper()
                Dim sUserInfo As String = "Class: fSurveyEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName & ", Version: " & versionHelper.GetCurrentVersion()
                Using fError As New fErrorMessage(ex.Message, ex.ToString, sUserInfo)
                    fError.ShowDialog()
                End Using
                Return "error"
            End Try
        End If ' FTP or SFTP

    End Function
    ''' <summary>
    ''' Answers whether the file behind a document link is present on the server. FTP asks for the
    ''' file size and returns False only for the "file unavailable" reply. No reply at all, or any
    ''' other FTP status, counts as present. Exceptions other than WebException are not caught and
    ''' reach the caller.
    ''' </summary>
    Public Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean

        Dim request As System.Net.FtpWebRequest
        ' check if file exists
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then
            ' FTP
            request = DirectCast(System.Net.WebRequest.Create(fileUri), System.Net.FtpWebRequest)
            request.Credentials = New System.Net.NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
            request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True
            Try
                Dim response As System.Net.FtpWebResponse = DirectCast(request.GetResponse(), System.Net.FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()

            Catch ftpEx As System.Net.WebException
                ' A WebException without an FTP response, for example a connection failure, is
                ' treated as "file exists".
                Dim response As System.Net.FtpWebResponse = DirectCast(ftpEx.Response, System.Net.FtpWebResponse)
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
                If (System.Net.FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode) Then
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
            ' SFTP
            Using sftpFTP = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                sftpFTP.Connect()
                ' On SFTP the directory part of the link is checked first, with backslashes turned
                ' back into slashes because Path.GetDirectoryName on Windows returns them. For
                ' "docs/a.pdf" the directory "/" & sFTPSubDir & "docs" must exist, or the result
                ' is False.
                If Not sftpFTP.Exists("/" & PublicSubsFcsVars.sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim sftpListing = sftpFTP.ListDirectory("/" & PublicSubsFcsVars.sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/"), Nothing)
                Dim files As List(Of SftpFile) = sftpListing.Cast(Of SftpFile)().ToList()
                Dim fileNames = New List(Of String)
                For Each fil As SftpFile In files
                    fileNames.Add(fil.Name)
                Next fil

                sftpFTP.Disconnect()

                ' The file name must appear in the directory listing with an exact, case-sensitive
                ' match.
                Dim myListOfFiles As List(Of String) = fileNames.Distinct().ToList
                If myListOfFiles.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If

            End Using
        End If
    End Function
    ''' <summary>
    ''' Returns True, with a warning box, when the link is also used elsewhere. More than one
    ''' Documents row with the same link means another object shares it, because this object's own
    ''' row is still counted. Any row in the user's sample document view with that value also
    ''' counts. False means only this object's document refers to the file.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean
        ' delete related document - if more than one object has access to file, then only link to file will be removed and file remains on FTP server
        Dim sSQL As String = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @DocLink;"
        Dim dad As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
        dad.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
        Dim tb As New DataTable
        tb.Clear()
        dad.Fill(tb)
        If tb.Rows.Count > 1 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSurveyEdit"))
            Return True
        End If

        ' The sample check uses the per-user view, with the user name in the view name, so only
        ' links visible in that user's view are found.
        sSQL = "SELECT SID, Value FROM vSampleGeolDok_" & PublicSubsFcsVars.UserName & " WHERE Value = @DocLink;"
        dad = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
        dad.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
        tb = New DataTable
        tb.Clear()
        dad.Fill(tb)
        If tb.Rows.Count > 0 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSurveyEdit"))
            Return True
        End If

        Return False

    End Function

#End Region

End Class
