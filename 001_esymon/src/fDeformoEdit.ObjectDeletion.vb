' Deletes monitoring objects from the MySQL database, along with their dependent rows and attached
' files. DeleteObj handles one OID at a time: it finds the object's type, name and area, asks
' whether measurements should go too, and clears Objects_pnts, OrderObjects, ObjectsRL, optionally
' SampleTab and ValueTab, then Objects_data, ParamObjectLimit and Documents. It then writes a
' Deleted_data record and reloads the view. A document file is removed only when
' CheckIfFtpFileExists finds it and CheckIfFileIsRelatedToOtherObject finds no other reference.
' DeleteFile then removes it over FTP or SFTP, depending on sFTPType. Every statement opens and
' closes the shared conn itself, so nothing runs inside a transaction.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net
Imports Renci.SshNet
Imports Renci.SshNet.Sftp

Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A 0 in iOIDs stands for the object selected in cbObject and cbArea; any other value is used
    ''' as an OID directly. Each object is finished completely, including its log entry and the
    ''' ReadObject reload, before the next one starts. Each DELETE commits on its own, so a failure
    ''' partway leaves the earlier tables already cleared.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))
        Dim i As Integer
        Try
        For Each i In iOIDs  'izbrise vse podatke enega objekta

            ' The name and area are first read from the combo boxes. For a non-zero OID they are
            ' replaced below with that OID's own name and area.
            Dim sObjname As String = cbObject.SelectedItem.ToString
            Dim sArea As String = cbArea.SelectedItem.ToString
            ' Refresh repaints the status label at once, because the deletion runs on the UI
            ' thread.
            myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") + ": " + sObjname
            Refresh()

            Dim mySQL As String
            Dim da As MySqlDataAdapter
            Dim dt As DataTable

            Dim iOID As Integer
            Dim sType As String
            ' The lookup by name and area is parameterised. An empty result makes Rows(0) throw,
            ' and the exception leaves DeleteObj through the Finally.
            If i = 0 Then
                mySQL = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@name And Area=@area;"
                da = New MySqlDataAdapter(mySQL, conn)
                da.SelectCommand.Parameters.AddWithValue("@name", sObjname)
                da.SelectCommand.Parameters.AddWithValue("@area", sArea)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                ' When several objects share a name and area, only the first row returned is
                ' deleted.
                iOID = dt.Rows(0).Item(0)
                sType = dt.Rows(0).Item(1)
            Else
                iOID = i
                ' The name and area are overwritten from the row, so the Deleted_data record and
                ' sAreasEdited carry this object's own values rather than the combo box selection.
                mySQL = "SELECT Type, Short_name, Area FROM Objects_pnts WHERE OID=" + iOID.ToString + ";"
                da = New MySqlDataAdapter(mySQL, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                sType = dt.Rows(0).Item(0)
                sObjname = dt.Rows(0).Item(1).ToString
                sArea = dt.Rows(0).Item(2).ToString
                myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") + ": " + sObjname
                Refresh()
            End If

            'vprasa ce zelis izbrisati z meritvami
            mySQL = "SELECT SID FROM vSampleValue_" + UserName + " WHERE OID = " + iOID.ToString + ";"
            ' The view name is built from UserName. The SIDs read into dt here must survive
            ' untouched until the measurement block, which builds its IN list from this same
            ' table; nothing in between may reassign dt.
            da = New MySqlDataAdapter(mySQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            Dim bDeleteMeasurements As Boolean = False
            ' The prompt appears only when measurements exist; otherwise bDeleteMeasurements stays
            ' False and SampleTab and ValueTab are left alone.
            If dt.Rows.Count > 0 Then
                Select Case MsgBox(LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDeformoEdit"))
                    Case MsgBoxResult.Yes
                        bDeleteMeasurements = True
                    Case MsgBoxResult.No
                        bDeleteMeasurements = False
                    Case MsgBoxResult.Cancel
                        MsgBox(LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fDeformoEdit"))
                        ' Cancel stops the whole loop before anything is deleted for this object,
                        ' and the remaining OIDs are skipped. Objects handled earlier in the list
                        ' stay deleted.
                        Exit Sub
                End Select
            End If
            ' Every later step filters on iOID alone, so it still works after the Objects_pnts row
            ' is gone.
            mySQL = "DELETE FROM Objects_pnts WHERE OID = " + iOID.ToString + ";"
            Dim cmd As New MySqlCommand(mySQL, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            'briše tabelo OrderObjects
            mySQL = "DELETE FROM OrderObjects WHERE OID = " + iOID.ToString + ";"
            cmd = New MySqlCommand(mySQL, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            'briše tabelo ObjectsRL
            mySQL = "DELETE FROM ObjectsRL WHERE OID = " + iOID.ToString + ";"
            cmd = New MySqlCommand(mySQL, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            'briše tabelo iz tabele meritev!!!
            If bDeleteMeasurements = True Then
                Try
                    Dim sIN As String = "In ("
                    Dim i_meritve As Integer
                    ' With SIDs 5 and 9 the loop produces "In ('5','9'," and the trim below turns
                    ' it into "In ('5','9')". The trim needs at least one row, which holds because
                    ' this block runs only when the SID query returned rows.
                    For i_meritve = 0 To dt.Rows.Count - 1  'združi polje SIDjev v niz
                        sIN = sIN + "'" & dt.Rows(i_meritve).Item(0) & "',"
                    Next
                    sIN = Strings.Left(sIN, Len(sIN) - 1) + ")"

                    ' Safe updates are switched off only around the two deletes and switched back
                    ' on afterwards. The Catch restores them as well.
                    mySQL = "SET SQL_SAFE_UPDATES = 0;"
                    cmd = New MySqlCommand(mySQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                    mySQL = "DELETE FROM ValueTab WHERE SID " + sIN + ";"
                    cmd = New MySqlCommand(mySQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                    mySQL = "DELETE FROM SampleTab WHERE SID " + sIN + ";"
                    cmd = New MySqlCommand(mySQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                    mySQL = "SET SQL_SAFE_UPDATES = 1;"
                    cmd = New MySqlCommand(mySQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                Catch ex As Exception
                    ' The report includes the statement that failed. After the dialog, deletion
                    ' carries on with epochs, limits and documents; a failure here does not stop
                    ' the object's removal.
                    Dim vh As New VersionHelper
                    Dim sMsg As String = "Class: fDeformoEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & mySQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                    Using fEM As New fErrorMessage(ex.Message, ex.ToString(), sMsg)
                        fEM.ShowDialog()
                    End Using
                    If conn.State = ConnectionState.Open Then
                        conn.Close()
                    End If
                    mySQL = "SET SQL_SAFE_UPDATES = 1;"
                    cmd = New MySqlCommand(mySQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()
                End Try
            End If

            ' Epoch ODIDs are gathered into a quoted IN list in the same way as the SIDs. The
            ' block is skipped when the object has no epochs.
            mySQL = "SELECT ODID FROM Objects_data WHERE OID = " + iOID.ToString + ";"
            da = New MySqlDataAdapter(mySQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            If dt.Rows.Count > 0 Then 'obstajajo epohe...
                Dim sIN As String = "In ("
                Dim i_epohe As Integer
                For i_epohe = 0 To dt.Rows.Count - 1  'združi polje ODIDjev v niz
                    sIN = sIN + "'" & dt.Rows(i_epohe).Item(0) & "',"
                Next
                sIN = Strings.Left(sIN, Len(sIN) - 1) + ")"

                mySQL = "DELETE FROM Objects_data WHERE ODID " + sIN + ";"
                cmd = New MySqlCommand(mySQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

            End If

            mySQL = "SELECT LID FROM ParamObjectLimit WHERE OID = " + iOID.ToString + ";"
            da = New MySqlDataAdapter(mySQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            If dt.Rows.Count > 0 Then 'obstajajo mejne vrednosti...
                Dim sIN As String = "In ("
                Dim i_limit As Integer
                For i_limit = 0 To dt.Rows.Count - 1  'združi polje LIDjev v niz
                    ' Unlike the SID and ODID lists, the LIDs are left unquoted, so LIDs 3 and 7
                    ' give "In (3,7)".
                    sIN = sIN & dt.Rows(i_limit).Item(0) & ","
                Next
                sIN = Strings.Left(sIN, Len(sIN) - 1) + ")"

                mySQL = "DELETE FROM ParamObjectLimit WHERE LID " + sIN + ";"
                cmd = New MySqlCommand(mySQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

            End If

            'izbriše datoteke in povezave v Documents (če obstajajo)
            Dim lFiles2Del As New List(Of String)
            ' Files are queued only if the user answers Yes, the file is found on the server and
            ' nothing else references it. The Documents rows for this OID are deleted whatever the
            ' answer.
            Try
                mySQL = "SELECT Doc_link FROM Documents WHERE OID = " + iOID.ToString + ";"
                da = New MySqlDataAdapter(mySQL, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                If dt.Rows.Count > 0 Then  'obstajajo dokumenti
                    Select Case MsgBox(LocRM.GetString("sMsg2_fDocuLorralinEdit"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fDeformoEdit"))
                        Case MsgBoxResult.Yes
                            'preveri, če je datoteka v Documents pripeta še drugim objektom. 
                            '       če je, izbriše le zapis v Documents, fizične datoteke pa ne.
                            For k As Integer = 0 To dt.Rows.Count - 1
                                ' Doc_link is passed unchanged: as a full URI on FTP, or as a path
                                ' relative to sFTPSubDir on SFTP.
                                If CheckIfFtpFileExists(dt.Rows(k).Item("Doc_link")) = True Then
                                    If CheckIfFileIsRelatedToOtherObject(dt.Rows(k).Item("Doc_link")) = False Then
                                        lFiles2Del.Add(dt.Rows(k).Item("Doc_link"))
                                    End If
                                End If
                            Next
                    End Select
                End If

                mySQL = "SET SQL_SAFE_UPDATES = 0;"
                cmd = New MySqlCommand(mySQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

                mySQL = "DELETE FROM Documents WHERE OID = " + iOID.ToString + ";"
                cmd = New MySqlCommand(mySQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

                mySQL = "SET SQL_SAFE_UPDATES = 1;"
                cmd = New MySqlCommand(mySQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

                ' The files go only after their Documents rows are gone.
                For Each sFile As String In lFiles2Del
                    ' The "ok" or "error" result is ignored. DeleteFile shows its own dialog on
                    ' failure and the loop moves on to the next file.
                    DeleteFile(sFile)
                Next

            Catch ex As Exception
                ' An exception anywhere in this block, including one thrown by an existence check,
                ' skips the remaining file deletions. The object's log entry and reload still
                ' follow.
                Dim vh As New VersionHelper
                Dim sMsg As String = "Class: fDeformoEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & mySQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                Using fEM As New fErrorMessage(ex.Message, ex.ToString(), sMsg)
                    fEM.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                mySQL = "SET SQL_SAFE_UPDATES = 1;"
                cmd = New MySqlCommand(mySQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End Try

            'zapis v Deleted_data
            mySQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @user, @area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', '<all>', @record, '" + Format(Now, "yyyy-MM-dd HH:mm:ss") + "' );"
            ' One record per object. The table list is fixed text, so it names SampleTab and
            ' ValueTab even when measurements were kept. The timestamp comes from the local clock;
            ' the user, area and name are bound as parameters.
            cmd = New MySqlCommand(mySQL, conn)
            cmd.Parameters.AddWithValue("@user", UserName)
            cmd.Parameters.AddWithValue("@area", sArea)
            cmd.Parameters.AddWithValue("@record", sObjname)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            'dopolnimo vektor "spremenjenih projektov
            Dim sDataAE As New List(Of String)
            ' Each deleted object adds an [area, type] pair, so duplicates appear when several
            ' objects share an area and type.
            sDataAE.Add(sArea)
            sDataAE.Add(sType)
            sAreasEdited.Add(sDataAE)

            ' The reload uses the combo box selections, not sArea, and runs after every object in
            ' the list.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
            myStatusLabel.Text = LocRM.GetString("sMsg14_fHGEdit")
            Refresh()

        Next
        Finally
            ' This only covers an exception that escaped while conn was open; a Cancel exit also
            ' passes through here.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub

    'funkcija, ki izbriše datoteko v $FTP/OXXXXX
    Private Function DeleteFile(fileuri As String) As String
        ' Returns "ok" or "error", and shows the error dialog itself so callers need not handle
        ' exceptions.
        Dim sReturn As String
        ' The comparison ignores case, and any value other than "ftp" selects SFTP.
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                ' The request is aborted after the response closes, releasing its connection
                ' whether or not the server keeps it open.
                request.Abort()
                sReturn = "ok"

            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim sMsg As String = "Class: fDeformoEdit; Sub: DeleteFile, FileUri: " + fileuri + ", Area: " + cbArea.SelectedItem.ToString + ", User: " + UserName + getMacAddressHostName() + ", Version: " + vh.GetCurrentVersion()
                Using fEM As New fErrorMessage(ex.Message, ex.ToString(), sMsg)
                    fEM.ShowDialog()
                End Using
                request.Abort()
                sReturn = "error"
            End Try

        Else ' SftpClient
            Try
                Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    ' The remote path is plain concatenation with no separator added: sFTPSubDir
                    ' "docs/" with fileuri "O1/a.pdf" gives "/docs/O1/a.pdf".
                    sftp.DeleteFile("/" + sFTPSubDir + fileuri)
                    sftp.Disconnect()
                End Using
                sReturn = "ok"
            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim sMsg As String = "Class: fDeformoEdit; Sub: DeleteFile, FileUri: " + fileuri + ", Area: " + cbArea.SelectedItem.ToString + ", User: " + UserName + getMacAddressHostName() + ", Version: " + vh.GetCurrentVersion()
                Using fEM As New fErrorMessage(ex.Message, ex.ToString(), sMsg)
                    fEM.ShowDialog()
                End Using
                sReturn = "error"
            End Try
        End If

        Return sReturn
    End Function

    ''' <summary>
    ''' On FTP the check asks for the file size. Only a 550 "file unavailable" reply counts as
    ''' missing. A success, any other status, or a WebException without a response all return True.
    ''' Other exception types, and every SFTP failure, propagate to the caller.
    ''' </summary>
    Function CheckIfFtpFileExists(fileUri As String) As Boolean
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True

            Try
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                ' A missing response means the server never answered, for example when the
                ' connection fails. That case is treated as the file being present.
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

            Return True
        Else
            Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                sftp.Connect()
                ' Backslashes are turned into forward slashes for the SFTP path. A missing
                ' directory returns False before listing; the Using block still disposes the
                ' client.
                If Not sftp.Exists("/" + sFTPSubDir + Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                ' For fileUri "O12/plan.pdf" this lists "/" + sFTPSubDir + "O12" and later
                ' searches for "plan.pdf".
                Dim files As List(Of SftpFile) = sftp.ListDirectory("/" + sFTPSubDir + Path.GetDirectoryName(fileUri).Replace("\", "/"), Nothing).Cast(Of SftpFile)().ToList()
                Dim fileNames As New List(Of String)
                For Each file As SftpFile In files
                    fileNames.Add(file.Name)
                Next
                sftp.Disconnect()

                fileNames = fileNames.Distinct().ToList() 'v listi so včasih podvojeni zapisi
                ' The name must match exactly, including case.
                If fileNames.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If
    End Function

    'preveri ali datoteka ni povezana še na kakšen drug objekt.
    Private Function CheckIfFileIsRelatedToOtherObject(sDoc_link As String) As Boolean

        ' Returns True when the file is referenced by another document row or appears in
        ' measurements. In either case a warning is shown and DeleteObj keeps the file.
        Dim mySQL As String
        mySQL = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @link;"
        Dim da As New MySqlDataAdapter(mySQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@link", sDoc_link)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        ' The current object's own Documents row still exists when this runs, because DeleteObj
        ' removes it later. That is why one row means the file is unshared and two or more mean
        ' another object uses it.
        If dt.Rows.Count > 1 Then  'datoteka je pripeta na več kot en objekt!
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return True
        End If

        ' The second check searches the per-user view for the link as a measurement value. Any
        ' match at all keeps the file.
        mySQL = "SELECT SID, Value FROM vSampleGeolDok_" + UserName + " WHERE Value = @link;"
        da = New MySqlDataAdapter(mySQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@link", sDoc_link)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        If dt.Rows.Count > 0 Then  'povezava na dokument je vnesena v meritvah
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return True
        Else
            Return False
        End If

    End Function
End Class
