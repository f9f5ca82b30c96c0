' Deletes objects from the MySQL database and logs each deletion. The cleanup covers the object's
' order, accessibility, data and limit rows, and optionally its sample/value rows and linked
' document files. DeleteObj drives the work for each OID. It resolves the object, asks the user
' about samples and documents, and runs the deletes. For documents, it uses CheckIfFtpFileExists
' and CheckIfFileIsRelatedToOtherObject to decide which files DeleteFile removes from the FTP or
' SFTP server. Every statement opens and closes the shared PublicSubsFcsVars.conn itself.
' PasteClipboardSeis separately rebuilds dtImportTableSeis from tab-separated clipboard text.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.IO
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Net
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Partial Public Class fSeismicEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An OID of 0 means the object is looked up by the combo-box name and area. Each pass ends by
    ''' recording the area and old type in sAreasEdited and reloading the object list. Earlier OIDs
    ''' in the list stay deleted if a later pass stops with Cancel or an exception.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))

        For Each iOID As Integer In iOIDs
            ' The object name and area are read from the combo boxes. When an OID is given, the
            ' name is then taken from the object's own row.
            Dim sObj = CStr(cbObject.SelectedItem)
            ' An area must be selected, because a null SelectedItem makes ToString throw before
            ' anything is deleted.
            Dim sArea = cbArea.SelectedItem.ToString

            ' For a nonzero OID this label is overwritten below once the stored name is known.
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") & ": " & sObj 'write to status strip
            StatusStrip1.Refresh()

            Dim SQLStr As String
            Dim sObjectType_OLD As String
            ' The lookup takes the first matching row. If no row matches, Rows(0) throws and
            ' nothing is deleted for this OID.
            If iOID = 0 Then
                SQLStr = "SELECT OID, Type FROM Objects_pnts WHERE Short_name = @sObj And Area = @sArea;"
                Dim Istr = New MySqlDataAdapter(SQLStr, PublicSubsFcsVars.conn)
                Istr.SelectCommand.Parameters.AddWithValue("@sObj", sObj)
                Istr.SelectCommand.Parameters.AddWithValue("@sArea", sArea)
                Dim data = New DataTable
                data.Clear()
                Istr.Fill(data)
                iOID = data.Rows(0).Item(0)
                sObjectType_OLD = data.Rows(0).Item(1)
            Else
                SQLStr = "SELECT Type, Short_name FROM Objects_pnts WHERE OID = " & iOID & ";"
                Dim Istr = New MySqlDataAdapter(SQLStr, PublicSubsFcsVars.conn)
                Dim data = New DataTable
                data.Clear()
                Istr.Fill(data)
                sObjectType_OLD = data.Rows(0).Item(0)
                sObj = data.Rows(0).Item(1).ToString
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") & ": " & sObj
                StatusStrip1.Refresh()
            End If

            ' The SIDs are read from the per-user view vSampleValue_<UserName> and kept in data2.
            ' The sample delete further down can then still find them after the object row is
            ' gone.
            SQLStr = "SELECT SID FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " & iOID & ";"
            Dim Istr2 = New MySqlDataAdapter(SQLStr, PublicSubsFcsVars.conn)
            Dim data2 = New DataTable
            data2.Clear()
            Istr2.Fill(data2)
            Dim bDeleteValueTab As Boolean = False

            ' The question is only asked when the object has samples. Otherwise bDeleteValueTab
            ' stays False.
            If data2.Rows.Count > 0 Then
                'ask if delete also values ?
                Select Case MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSeismicEdit"))
                    Case MsgBoxResult.Yes
                        bDeleteValueTab = True
                    Case MsgBoxResult.No
                        bDeleteValueTab = False
                    ' Cancel leaves the whole sub before any delete for this OID, so later OIDs in
                    ' the list are not processed either.
                    Case MsgBoxResult.Cancel
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSeismicEdit")) 'cancel command
                        Exit Sub
                End Select
            End If

            Dim command As MySqlCommand
            ' Each delete runs on its own open/close cycle of the shared connection, and the
            ' deletes are not grouped in a transaction. A failure part way leaves the earlier
            ' deletes in place.
            Try
            'delete object
            SQLStr = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()

            'management data object loading
            SQLStr = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()

            'management accessibility object
            SQLStr = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()

            ' MySQL safe-update mode rejects a DELETE whose WHERE does not use a key column. It is
            ' switched off only around the Objects_data and ParamObjectLimit deletes and switched
            ' back on right after.
            SQLStr = "SET SQL_SAFE_UPDATES = 0;"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()
            SQLStr = "DELETE FROM Objects_data WHERE OID = " & iOID & ";"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()

            SQLStr = "DELETE FROM ParamObjectLimit WHERE OID = " & iOID & ";"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()

            SQLStr = "SET SQL_SAFE_UPDATES = 1;"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()

            Catch
                ' On any failure the connection is closed and safe-update mode is restored, with
                ' Finally closing the connection even if that restore fails. The exception is then
                ' rethrown, so the sample, document and log steps are skipped for this OID.
                If PublicSubsFcsVars.conn.State = ConnectionState.Open Then
                    PublicSubsFcsVars.conn.Close()
                End If
                SQLStr = "SET SQL_SAFE_UPDATES = 1;"
                command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                Try
                    PublicSubsFcsVars.conn.Open()
                    command.ExecuteNonQuery()
                Finally
                    PublicSubsFcsVars.conn.Close()
                End Try
                Throw
            End Try

            ' Samples are only deleted when the user answered Yes, which can only happen when
            ' data2 has at least one row. The IN list below is therefore never empty.
            If bDeleteValueTab = True Then

                Try

                    'delete tables Sampletab and Valuetab (Sample values of the object)
                    Dim sListSIDs As String = "In ("
                    ' Builds the SID list. For SIDs 5 and 9 the loop yields In ('5','9', and Left
                    ' then drops the trailing comma to give In ('5','9').
                    For i As Integer = 0 To data2.Rows.Count - 1
                        sListSIDs = sListSIDs & "'" & data2.Rows(i).Item(0) & "',"
                    Next
                    sListSIDs = Microsoft.VisualBasic.Left(sListSIDs, Len(sListSIDs) - 1) & ")"

                    SQLStr = "SET SQL_SAFE_UPDATES = 0;"
                    command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                    ' ValueTab rows are removed before their SampleTab rows, both under the same
                    ' SID list.
                    SQLStr = "DELETE FROM ValueTab WHERE SID " & sListSIDs & ";"
                    command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                    SQLStr = "DELETE FROM SampleTab WHERE SID " & sListSIDs & ";"
                    command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                    SQLStr = "SET SQL_SAFE_UPDATES = 1;"
                    command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()

                Catch ex As Exception

                    ' Unlike the object deletes, a failure here is only shown in the error dialog
                    ' and not rethrown. Processing continues with the documents and the log entry.
                    Dim xVersion As New VersionHelper
                    Dim sSource As String = "Class: fSeismicEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & SQLStr & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & xVersion.GetCurrentVersion()
                    Using fEM As New fErrorMessage(ex.Message, ex.ToString, sSource)
                        fEM.ShowDialog()
                    End Using
                    If PublicSubsFcsVars.conn.State = ConnectionState.Open Then
                        PublicSubsFcsVars.conn.Close()
                    End If

                    ' This restore is outside any Try, so if it fails the exception leaves
                    ' DeleteObj.
                    SQLStr = "SET SQL_SAFE_UPDATES = 1;"
                    command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()

                End Try

            End If

            ' Collects the document files to remove from the server. They are deleted only after
            ' the database rows are gone.
            Dim lFiles2Del As New List(Of String)
            Try
                'management document
                SQLStr = "SELECT Doc_link FROM Documents WHERE OID = " & iOID & ";"
                Dim Istr10 = New MySqlDataAdapter(SQLStr, PublicSubsFcsVars.conn)
                Dim data10 = New DataTable
                data10.Clear()
                Istr10.Fill(data10)
                ' Whatever the answer, the Documents rows of the object are deleted below. No only
                ' keeps the files on the server.
                If data10.Rows.Count > 0 Then

                    Select Case MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fDocuLorralinEdit"), MsgBoxStyle.YesNo, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSeismicEdit"))
                        Case MsgBoxResult.Yes
                            ' A file is queued only if it exists on the server and no other
                            ' reference to it is found.
                            For i As Integer = 0 To data10.Rows.Count - 1 'check if files are ftp and if yes, delete files on ftp.
                                If CheckIfFtpFileExists(data10.Rows(i).Item("Doc_link")) Then
                                    ' This check runs before this object's own Documents row is
                                    ' deleted. That row is one of those counted, which is why that
                                    ' function tests for more than one row.
                                    If CheckIfFileIsRelatedToOtherObject(data10.Rows(i).Item("Doc_link")) Then
                                    Else
                                        lFiles2Del.Add(data10.Rows(i).Item("Doc_link"))
                                    End If
                                End If
                            Next
                        Case MsgBoxResult.No

                    End Select

                End If

                ' Safe-update mode is switched off around the Documents delete and restored
                ' directly after it.
                SQLStr = "SET SQL_SAFE_UPDATES = 0;"
                command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
                SQLStr = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
                SQLStr = "SET SQL_SAFE_UPDATES = 1;"
                command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()

                ' The files go only after their Documents rows are gone.
                For Each sFile As String In lFiles2Del
                    ' The returned "ok" or "error" is ignored. DeleteFile shows its own error
                    ' dialog, and the loop goes on with the next file.
                    DeleteFile(sFile)
                Next

            Catch ex As Exception

                ' An exception here, including one from the SFTP existence check, skips the
                ' remaining Documents delete and file removals. It is shown and not rethrown, so
                ' the log row is still written.
                Dim xVersion As New VersionHelper
                Dim sSource As String = "Class: fSeismicEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & SQLStr & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & xVersion.GetCurrentVersion
                Using fEM As New fErrorMessage(ex.Message, ex.ToString, sSource)
                    fEM.ShowDialog()
                End Using
                If PublicSubsFcsVars.conn.State = ConnectionState.Open Then
                    PublicSubsFcsVars.conn.Close()
                End If
                SQLStr = "SET SQL_SAFE_UPDATES = 1;"
                command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
            End Try

            'write into table Deleted_data
            SQLStr = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, '" & "Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents" & "', '" & "<all>" & "', @Record, @myDate );"
            command = New MySqlCommand(SQLStr, PublicSubsFcsVars.conn)
            command.Parameters.AddWithValue("@myUser", PublicSubsFcsVars.UserName)
            command.Parameters.AddWithValue("@Area", sArea)
            command.Parameters.AddWithValue("@Record", sObj)
            command.Parameters.AddWithValue("@myDate", Microsoft.VisualBasic.Format(Now, "yyyy-MM-dd HH:mm:ss"))
            PublicSubsFcsVars.conn.Open()
            command.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()

            ' The pair holds the area and the object type read before the delete, in that order.
            Dim sListAreas As New List(Of String)
            sListAreas.Add(sArea)
            sListAreas.Add(sObjectType_OLD)
            sAreasEdited.Add(sListAreas)
            ' The object list is reloaded from the current combo selections after every deleted
            ' OID, not once at the end.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem) 'Read again objects

            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg14_fHGEdit")  'write to status strip
            StatusStrip1.Refresh()

        Next

    End Sub

    ''' <summary>
    ''' Returns "ok" or "error" instead of throwing, and shows any failure in the error dialog. For
    ''' FTP, fileuri must be a full URI, and WebRequest.Create sits outside the Try, so an invalid
    ''' URI still throws to the caller. For SFTP, fileuri is appended directly to "/" and
    ''' sFTPSubDir. For example, subdir docs/ and link a/b.pdf give /docs/a/b.pdf.
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String

        'connection to ftp server
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then
            Dim request = DirectCast(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                request.UsePassive = True

                ' The response is only needed to complete the delete command. It is closed and the
                ' request aborted so no FTP connection stays open.
                Dim response = DirectCast(request.GetResponse(), FtpWebResponse) 'Response Name
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim xVersion As New VersionHelper
                Dim sSource As String = "Class: fSeismicEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & xVersion.GetCurrentVersion()

                Using fEM As New fErrorMessage(ex.Message, ex.ToString, sSource)
                    fEM.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try
        Else 'SFTP
            Try
                ' Using disposes the client even when Connect or DeleteFile throws and the catch
                ' returns "error".
                Using sftp = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                    sftp.Connect()
                    sftp.DeleteFile("/" & PublicSubsFcsVars.sFTPSubDir & fileuri)
                    sftp.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim xVersion As New VersionHelper
                Dim sSource As String = "Class: fSeismicEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & xVersion.GetCurrentVersion()

                Using fEM As New fErrorMessage(ex.Message, ex.ToString, sSource)
                    fEM.ShowDialog()
                End Using
                Return "error"
            End Try
        End If

    End Function

    ''' <summary>
    ''' Over FTP, a file size request decides existence. Only the status
    ''' ActionNotTakenFileUnavailable counts as missing. Success, other status codes and errors
    ''' without a response all return True, while exceptions other than WebException propagate. Over
    ''' SFTP, the file's directory is listed and its names are compared, with no Try, so connection
    ''' errors reach the caller.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean 'return true if no exception on ftp server
        'connection to ftp server
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then

            Dim request = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True
            Try
                Dim response = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response = DirectCast(ex.Response, FtpWebResponse)
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
                If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                    response.Close()
                    response.Dispose()
                    request.Abort()
                    Return False
                End If
                response.Close()
                response.Dispose()
                request.Abort()
            End Try
            'file exists
            Return True
        Else

            Using sftp = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                'check if file is in ftp server
                sftp.Connect()
                ' Path.GetDirectoryName may return backslashes, which are turned back into
                ' slashes. For example, proj/docs/a.pdf becomes directory proj/docs, then "/" plus
                ' sFTPSubDir plus proj/docs. A missing directory returns False, and Using still
                ' disposes the client.
                If Not sftp.Exists("/" & PublicSubsFcsVars.sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim fileList2 As IEnumerable(Of ISftpFile) = sftp.ListDirectory("/" & PublicSubsFcsVars.sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/"), Nothing)
                Dim files2 As List(Of SftpFile) = fileList2.Cast(Of SftpFile).ToList()
                Dim sFiles = New List(Of String)
                For Each file As SftpFile In files2
                    sFiles.Add(file.Name)
                Next
                sftp.Disconnect()

                sFiles = sFiles.Distinct().ToList

                ' The match is an exact comparison of the bare file name against the listed names.
                If sFiles.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If
            End Using

        End If

    End Function

    ''' <summary>
    ''' Returns True when the link is shared, after showing a warning each time. A link is shared
    ''' when it is in more than one Documents row, counting the deleting object's own still-present
    ''' row. It is also shared when it appears as a Value in the per-user view
    ''' vSampleGeolDok_&lt;UserName&gt;. For example, a link stored for objects 7 and 12 gives two
    ''' rows, so True, and the file is kept.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(sDoc_link As String) As Boolean
        Dim SQLstr As String = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @Doc_link;"
        Dim dataAdapter As New MySqlDataAdapter(SQLstr, PublicSubsFcsVars.conn)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
        Dim data As New DataTable
        data.Clear()
        dataAdapter.Fill(data)
        If data.Rows.Count > 1 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSeismicEdit"))
            Return True
        Else
            ' This is reached only with at most one Documents row, which is normally the deleting
            ' object's own row.
            SQLstr = "SELECT SID, Value FROM vSampleGeolDok_" & PublicSubsFcsVars.UserName & " WHERE Value = @Doc_link;"
            dataAdapter = New MySqlDataAdapter(SQLstr, PublicSubsFcsVars.conn)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
            data = New DataTable
            data.Clear()
            dataAdapter.Fill(data)
            If data.Rows.Count > 0 Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSeismicEdit"))
                Return True
            Else
                Return False
            End If
        End If
    End Function


    ''' <summary>
    ''' Replaces dtImportTableSeis on every call, so an empty clipboard leaves a new table with no
    ''' columns and returns False after a beep. All columns are strings named with the localized
    ''' "Column" text plus the zero-based index. Returns True once every line is added.
    ''' </summary>
    Private Function PasteClipboardSeis() As Boolean

        Try

            Dim countColumn As Boolean = True
            dtImportTableSeis = New DataTable() 'datatable for file structure of the import files
            Dim sRows As String = Clipboard.GetText()
            If sRows.Length = 0 Then
                Beep()
                Return False
            End If

            ' Splitting on CR only leaves every line after the first beginning with LF, which
            ' TrimStart removes below.
            Dim line_delimiters As Char() = New Char() {ControlChars.Cr}
            ' For example, "1\t2\r\n3\t4\r\n" splits into "1\t2", "\n3\t4" and a lone "\n".
            ' RemoveEmptyEntries does not drop that last piece because it still holds the LF.
            Dim sLines As String() = sRows.Split(line_delimiters, StringSplitOptions.RemoveEmptyEntries)  'get lines of textes

            For Each stringRow As String In sLines

                ' Removing the leading LF before splitting on tabs keeps the first field of each
                ' later line free of the line break.
                Dim stringRowSplitted As String() = stringRow.TrimStart(ControlChars.Lf).Split(ControlChars.Tab)
                ' The first line's field count fixes the number of columns. A
                ' later line with more fields makes the indexing below throw, and only
                ' FormatException is caught.
                If countColumn = True Then
                    'create for each column one row in textable
                    For i As Integer = 0 To stringRowSplitted.GetLength(0) - 1
                        ' Column names and types are set before the first row is added, so every
                        ' field is stored as text without conversion.
                        Dim column As New DataColumn()
                        column.ColumnName = PublicSubsFcsVars.LocRM.GetString("Column") & CStr(i)
                        column.DataType = Type.GetType("System.String")
                        dtImportTableSeis.Columns.Add(column)
                    Next
                    countColumn = False
                End If

                ' A raw line of one character is skipped. This drops the lone LF left by a
                ' trailing CRLF, but also any genuine one-character line.
                If stringRow.Length > 1 Then
                    Dim rowImportTable_Every As DataRow = dtImportTableSeis.NewRow()
                    ' A line with fewer fields than the first one leaves its remaining columns as
                    ' DBNull.
                    For i As Integer = 0 To stringRowSplitted.GetLength(0) - 1
                        rowImportTable_Every(i) = stringRowSplitted(i)
                    Next
                    dtImportTableSeis.Rows.Add(rowImportTable_Every)

                End If

            Next

        Catch formatEx As FormatException
            ' Only FormatException is turned into this message and False. Any other exception
            ' propagates to the caller.
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fSeismicEdit"))
            Return False
        End Try
        Return True

    End Function

End Class
