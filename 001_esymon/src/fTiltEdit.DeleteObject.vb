' Deletes monitoring objects from MySQL along with their linked rows, and optionally their sample
' data and stored document files on an FTP or SFTP server. DeleteObj handles each object ID in
' turn. It asks the user whether to remove samples and document files, then writes an audit row to
' Deleted_data and reloads the form's object data. CheckIfFtpFileExists and
' CheckIfFileIsRelatedToOtherObject decide which document files are queued, and DeleteFile removes
' them after the Documents rows are gone. Every ExecuteNonQuery is wrapped in its own conn.Open
' and conn.Close on the form's shared connection.
Imports MySql.Data.MySqlClient
Imports System.Net

Partial Public Class fTiltEdit
    Inherits Form

    ''' <summary>
    ''' Processes each ID in iOIDs. An ID of 0 means the object is resolved from the cbObject and
    ''' cbArea selections instead. Deletion order is Objects_pnts, OrderObjects, ObjectsRL,
    ''' optionally samples, Objects_data, ParamObjectLimit, then Documents, followed by the audit
    ''' insert and a reload.
    ''' </summary>
    Private Sub DeleteObj(iOIDs As List(Of Integer))

        For Each OID In iOIDs
            ' The area comes from the current combo selection. When an OID is passed in, the audit
            ' record takes the object's own name.
            Dim sObject As String = CStr(cbObject.SelectedItem)
            Dim sArea As String = cbArea.SelectedItem.ToString

            myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") & ": " & sObject
            ' Refresh repaints the form so the status text shows while the blocking database calls
            ' run.
            Refresh()

            Dim sSel As String
            Dim iOID As Integer
            Dim sObjectType As String

            ' With no ID given, the object is looked up by short name within the selected area,
            ' and the query must return a row.
            If OID = 0 Then
                sSel = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@sObject And Area=@sArea;"
                Dim da As New MySqlDataAdapter(sSel, conn)
                da.SelectCommand.Parameters.AddWithValue("@sObject", sObject)
                da.SelectCommand.Parameters.AddWithValue("@sArea", sArea)
                Dim dt As New DataTable
                dt.Clear()
                da.Fill(dt)

                ' Only the first matching row is used; an empty result throws here before anything
                ' is deleted.
                iOID = dt.Rows(0)(0)
                sObjectType = dt.Rows(0)(1)

            Else
                iOID = OID
                ' With a known ID, only the type and name are fetched, and the name replaces the
                ' combo text in the status label and the audit record.
                sSel = "SELECT Type, Short_name FROM Objects_pnts WHERE OID=" & iOID & ";"
                Dim da As New MySqlDataAdapter(sSel, conn)
                Dim dt As New DataTable
                dt.Clear()
                da.Fill(dt)
                sObjectType = dt.Rows(0)(0)
                sObject = dt.Rows(0)(1).ToString
                myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") & ": " & sObject
                Refresh()

            End If

            'check for samples
            sSel = "SELECT SID FROM vSampleValue_" & UserName & " WHERE OID = " & iOID & ";"
            ' The SIDs found here are kept in dtS and reused later to build the SampleTab and
            ' ValueTab delete list.
            Dim daS As New MySqlDataAdapter(sSel, conn)
            Dim dtS As New DataTable
            dtS.Clear()
            daS.Fill(dtS)

            Dim bDeleteSamples As Boolean = False
            ' The prompt appears only when the object has samples. Otherwise bDeleteSamples stays
            ' False and no sample rows are touched.
            If dtS.Rows.Count > 0 Then
                Select Case MsgBox(LocRM.GetString("sMsg4_fInklinoEdit"), vbYesNoCancel, LocRM.GetString("sLbl1_fTiltEdit"))
                    Case vbYes
                        bDeleteSamples = True
                    Case vbNo
                        bDeleteSamples = False
                    Case vbCancel
                        MsgBox(LocRM.GetString("sMsg37_fAdd_Object"), vbInformation, LocRM.GetString("sLbl1_fTiltEdit"))
                        ' Exit Sub leaves the whole loop, so nothing is deleted for this object
                        ' and later IDs in iOIDs are not processed. Objects deleted in earlier
                        ' passes stay deleted.
                        Exit Sub
                End Select

            End If

            Dim source As String
            Dim command As MySqlCommand
            ' This Try has only a Finally. Any failing delete skips the remaining ones, closes
            ' conn and propagates out of DeleteObj, so no audit row is written. Deletes that
            ' already ran are kept, since each command commits on its own.
            Try
            'Objects_pnts
            source = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            command = New MySqlCommand(source, conn)
            conn.Open()
            command.ExecuteNonQuery()
            conn.Close()

            'OrderObjects
            source = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            command = New MySqlCommand(source, conn)
            conn.Open()
            command.ExecuteNonQuery()
            conn.Close()

            'ObjectsRL
            source = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            command = New MySqlCommand(source, conn)
            conn.Open()
            command.ExecuteNonQuery()
            conn.Close()

            'delete Samples and Values if
            Dim sSID As String
            If bDeleteSamples Then
                Try
                    sSID = "In ("
                    For i = 0 To dtS.Rows.Count - 1
                        sSID = sSID & "'" & dtS.Rows(i)(0) & "',"
                    Next
                    ' For SIDs 5 and 9 the loop builds "In ('5','9'," and trimming the last
                    ' character gives "In ('5','9')". The list is non-empty because this branch
                    ' needs dtS to have rows.
                    sSID = Strings.Left(sSID, Len(sSID) - 1) & ")"

                    ' Safe updates is switched off before the SID-list deletes and set back to 1
                    ' afterwards. The catch path below also restores it.
                    source = "SET SQL_SAFE_UPDATES = 0;"
                    command = New MySqlCommand(source, conn)
                    conn.Open()
                    command.ExecuteNonQuery()
                    conn.Close()

                    'ValueTab
                    source = "DELETE FROM ValueTab WHERE SID " & sSID & ";"
                    command = New MySqlCommand(source, conn)
                    conn.Open()
                    command.ExecuteNonQuery()
                    conn.Close()

                    'SampleTab
                    source = "DELETE FROM SampleTab WHERE SID " & sSID & ";"
                    command = New MySqlCommand(source, conn)
                    conn.Open()
                    command.ExecuteNonQuery()
                    conn.Close()

                    source = "SET SQL_SAFE_UPDATES = 1;"
                    command = New MySqlCommand(source, conn)
                    conn.Open()
                    command.ExecuteNonQuery()
                    conn.Close()

                Catch ex As Exception
                    Dim aErr As New VersionHelper
                    Using err As New fErrorMessage(ex.Message, ex.ToString, "Class: fTiltEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & source & ", User: " & UserName & getMacAddressHostName() & ", Version: " & aErr.GetCurrentVersion())
                        err.ShowDialog()
                    End Using

                    ' The failed command may have left conn open, so it is closed before reopening
                    ' for the reset. An error during the reset propagates to the outer Finally.
                    If conn.State = ConnectionState.Open Then conn.Close()

                    source = "SET SQL_SAFE_UPDATES = 1;"
                    command = New MySqlCommand(source, conn)
                    conn.Open()
                    command.ExecuteNonQuery()
                    conn.Close()
                End Try

            End If

            'Objects_data
            sSel = "SELECT ODID FROM Objects_data WHERE OID = " & iOID & ";"
            ' Objects_data ids are collected first and deleted in one statement. When there are no
            ' rows, no delete is issued.
            Dim daOD As New MySqlDataAdapter(sSel, conn)
            Dim dtOD As New DataTable
            dtOD.Clear()
            daOD.Fill(dtOD)

            Dim sODID As String
            If dtOD.Rows.Count > 0 Then
                sODID = "In ("
                For i = 0 To dtOD.Rows.Count - 1
                    sODID = sODID & "'" & dtOD.Rows(i)(0) & "',"
                Next
                ' For ODIDs 12 and 15 the result is "In ('12','15')", built the same way as the
                ' SID list.
                sODID = Strings.Left(sODID, Len(sODID) - 1) & ")"

                source = "DELETE FROM Objects_data WHERE ODID " & sODID & ";"
                command = New MySqlCommand(source, conn)
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()

            End If

            ' ParamObjectLimit
            sSel = "SELECT LID FROM ParamObjectLimit WHERE OID = " & iOID & ";"
            Dim daLim As New MySqlDataAdapter(sSel, conn)
            Dim dtLim As New DataTable
            dtLim.Clear()
            daLim.Fill(dtLim)

            Dim sLID As String
            If dtLim.Rows.Count > 0 Then
                sLID = "In ("
                For i = 0 To dtLim.Rows.Count - 1
                    ' Here the ids are appended without quotes, so LIDs 3 and 4 give "In (3,4)"
                    ' after the trailing comma is trimmed.
                    sLID = sLID & dtLim.Rows(i)(0) & ","
                Next
                sLID = Strings.Left(sLID, Len(sLID) - 1) & ")"

                source = "DELETE FROM ParamObjectLimit WHERE LID " & sLID & ";"
                command = New MySqlCommand(source, conn)
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()

            End If
            Finally
                ' The connection is closed whether the deletes succeed or throw.
                If conn.State = ConnectionState.Open Then conn.Close()
            End Try


            'Documents
            Dim lFiles2Del As New List(Of String)
            ' This block has its own catch, so a failure here is reported in a dialog and
            ' processing continues to the audit insert.
            Try
                sSel = "SELECT Doc_link FROM Documents WHERE OID = " & iOID & ";"
                Dim daD As New MySqlDataAdapter(sSel, conn)
                Dim dtD As New DataTable
                dtD.Clear()
                daD.Fill(dtD)

                If dtD.Rows.Count > 0 Then
                    ' Answering Yes only queues files. The Documents rows for this object are
                    ' deleted further down whatever the answer.
                    Select Case MsgBox(LocRM.GetString("sMsg2_fDocuLorralinEdit"), vbYesNo, LocRM.GetString("sLbl1_fTiltEdit"))
                        Case vbYes

                            For i = 0 To dtD.Rows.Count - 1
                                ' Files missing on the server are skipped. Existing ones are then
                                ' checked for use by other records.
                                If CheckIfFtpFileExists(dtD.Rows(i).Item("Doc_link")) Then
                                    ' The empty Then branch keeps files still referenced
                                    ' elsewhere, so only unshared files reach lFiles2Del.
                                    If CheckIfFileIsRelatedToOtherObject(dtD.Rows(i).Item("Doc_link")) = True Then
                                    Else
                                        ' The "ok"/"error" result is not checked. The file is
                                        ' deleted only after the document rows are gone.
                                        lFiles2Del.Add(dtD.Rows(i).Item("Doc_link"))
                                    End If
                                End If
                            Next i

                    End Select
                End If

                source = "SET SQL_SAFE_UPDATES = 0;"
                command = New MySqlCommand(source, conn)
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()

                source = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                command = New MySqlCommand(source, conn)
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()

                ' DeleteFile catches its own errors and shows its own dialog, so a failed file
                ' delete never reaches the catch below.
                For Each sFile As String In lFiles2Del
                    DeleteFile(sFile)
                Next

                source = "SET SQL_SAFE_UPDATES = 1;"
                command = New MySqlCommand(source, conn)
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()

            Catch ex As Exception
                Dim aErr As New VersionHelper
                Using err As New fErrorMessage(ex.Message, ex.ToString, "Class: fTiltEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & source & ", User: " & UserName & getMacAddressHostName() & ", Version: " & aErr.GetCurrentVersion())
                    err.ShowDialog()
                End Using

                If conn.State = ConnectionState.Open Then conn.Close()

                source = "SET SQL_SAFE_UPDATES = 1;"
                command = New MySqlCommand(source, conn)
                conn.Open()
                command.ExecuteNonQuery()
                conn.Close()
            End Try

            'add to Deleted_data
            source = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', '<all>', @Record, @myDate );"
            ' One audit row is written per object, with the object name as Record and the fixed
            ' list of affected tables in myTable.
            command = New MySqlCommand(source, conn)
            command.Parameters.AddWithValue("@myUser", UserName)
            command.Parameters.AddWithValue("@Area", sArea)
            command.Parameters.AddWithValue("@Record", sObject)
            ' The timestamp is local time as text, for example 2:05:09 PM becomes "14:05:09" in
            ' the time part.
            command.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            conn.Open()
            command.ExecuteNonQuery()
            conn.Close()

            Dim listSDobj As New List(Of String)
            listSDobj.Add(sArea)
            listSDobj.Add(sObjectType)
            ' Each deleted object adds an [area, type] pair, so the same pair can appear several
            ' times in sAreasEdited.
            sAreasEdited.Add(listSDobj)

            ' ReadObject is called once per deleted ID, with the current cbArea and cbMonit
            ' selections.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

            myStatusLabel.Text = LocRM.GetString("sMsg14_fHGEdit")
            Refresh()
        Next

    End Sub


    ''' <summary>
    ''' Deletes one stored file and returns "ok" or "error". For sFTPType "ftp" the argument is used
    ''' as the full request URI. For SFTP it is appended to "/" &amp; sFTPSubDir on the configured
    ''' host and port. Errors are shown in a dialog rather than thrown.
    ''' </summary>
    Private Function DeleteFile(fileuri As String) As String

        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = CType(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                ' Passive mode makes the client open the data connection to the server.
                request.UsePassive = True

                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                ' Abort releases the request once the response has been read.
                request.Abort()

                Return "ok"
            Catch ex As Exception
                Dim aboutErr As New VersionHelper
                Using err As New fErrorMessage(ex.Message, ex.ToString, "Class: fTiltEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & aboutErr.GetCurrentVersion())
                    err.ShowDialog()
                End Using

                request.Abort()
                Return "error"
            End Try


        Else
            'SFTP
            Try
                ' The Using block disposes the client even when Connect or DeleteFile throws, and
                ' the catch then reports the error.
                Using client As New Renci.SshNet.SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    client.Connect()
                    client.DeleteFile("/" & sFTPSubDir & fileuri)
                    client.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim aboutErr As New VersionHelper
                Using err As New fErrorMessage(ex.Message, ex.ToString, "Class: fTiltEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & aboutErr.GetCurrentVersion())
                    err.ShowDialog()
                End Using

                Return "error"
            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns whether a document file exists on the server, using the same FTP-or-SFTP switch as
    ''' DeleteFile. For FTP it asks for the file size, and only a "file unavailable" reply counts as
    ''' missing.
    ''' </summary>
    Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True

            Try
                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                ' With no server response, as on a network failure, the file is treated as
                ' existing, so it can still be queued for deletion.
                Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
                ' ActionNotTakenFileUnavailable is FTP reply 550, the only status taken to mean
                ' the file is absent.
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

            ' This is reached after a successful size request or any other error status, both
            ' counted as the file existing.
            Return True

        Else
            'SFTP
            Using client As New Renci.SshNet.SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                client.Connect()

                ' For link "x/y/a.pdf", GetDirectoryName gives "x\y" on Windows and Replace turns
                ' it into "x/y". If that folder is missing the result is False; otherwise "a.pdf"
                ' is looked up in its listing.
                If Not client.Exists("/" & sFTPSubDir & System.IO.Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim listDirAll As List(Of Renci.SshNet.Sftp.SftpFile) = client.ListDirectory("/" & sFTPSubDir & System.IO.Path.GetDirectoryName(fileUri).Replace("\", "/")).Cast(Of Renci.SshNet.Sftp.SftpFile).ToList()
                Dim listDir As New List(Of String)
                For Each sn In listDirAll
                    listDir.Add(sn.Name)
                Next
                client.Disconnect()

                listDir = listDir.Distinct().ToList()

                If listDir.Contains(System.IO.Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If

            End Using
        End If

    End Function

    ''' <summary>
    ''' Returns True and warns the user when the document link is shared, meaning it is used by
    ''' another Documents row or appears as a value in the user's vSampleGeolDok view. The caller
    ''' then keeps the file.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean
        'check if this file is bounded to other object

        'Vgrajeno zaradi linkov, ki so vezani na številko in naziv točk
        Dim source As String = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @Doc_link;"

        Dim da As New MySqlDataAdapter(source, conn)
        da.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        ' The object's own Documents row still exists when this runs, so a count above 1 means at
        ' least one other row uses the same link.
        If dt.Rows.Count > 1 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Return True
        Else


            ' The link can also be stored as a sample value. Any match there keeps the file as
            ' well.
            source = "SELECT SID, Value FROM vSampleGeolDok_" & UserName & " WHERE Value = @Doc_link;"

            da = New MySqlDataAdapter(source, conn)
            da.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return True

            Else
                Return False

            End If
        End If

    End Function

End Class
