' Deletes object points from the MySQL database, together with their dependent rows, and can also
' delete the documents linked to them from an FTP or SFTP server. DeleteObj works through each OID
' in turn. For each one it resolves the point's identity, asks whether sample values should go
' too, and deletes rows from Objects_pnts, OrderObjects and ObjectsRL, then optionally from
' ValueTab and SampleTab, and then from Objects_data, ParamObjectLimit and Documents. A linked
' file is removed only after CheckIfFtpFileExists and CheckIfFileIsRelatedToOtherObject allow it.
' Every statement shares PublicSubsFcsVars.conn, which is opened just before each command and
' closed right after it.
Imports System.Net
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data.SqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp

Partial Public Class fDocuLorralinEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes each listed object and writes one Deleted_data row per object. An OID of 0 means the
    ''' object is looked up by the combo selection instead. After each object it adds an area/type
    ''' pair to sAreasEdited and reloads the view through ReadObject. Objects earlier in the list
    ''' stay deleted if a later one fails or is cancelled.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))
        ' The outer Try has no Catch, so any exception not handled inside goes to the caller. The
        ' Finally still makes sure the shared connection is left closed.
        Try
        For Each iOID In iOIDs
            ' The name and area come from the combo selection, and from the point itself when an
            ' OID is given. Status text, error details and the Deleted_data record all use them.
            Dim sObject As String = If(cbObject.SelectedItem Is Nothing, String.Empty, cbObject.SelectedItem.ToString)
            Dim sArea As String = If(cbArea.SelectedItem Is Nothing, String.Empty, cbArea.SelectedItem.ToString)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") & ": " & sObject
            Me.Refresh()
            Dim sSQL As String
            Dim sType As String
            ' With OID 0 the point is found by short name and area. If no row matches, Rows(0)
            ' throws; if several match, the first row is used.
            If iOID = 0 Then
                sSQL = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@Short_name And Area=@Area;"
                Dim adapter As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
                adapter.SelectCommand.Parameters.AddWithValue("@Short_name", sObject)
                adapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
                Dim data As New DataTable
                data.Clear()
                adapter.Fill(data)
                iOID = CInt(data.Rows(0).Item(0))
                sType = CStr(data.Rows(0).Item(1))
            Else
                ' When an OID is given, the stored name and area replace the combo values. The log
                ' entry and sAreasEdited therefore describe the actual point, not the current
                ' selection.
                sSQL = "SELECT Type, Short_name, Area FROM Objects_pnts WHERE OID=" & iOID & ";"
                Dim adapter_a As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
                Dim data_a As New DataTable
                data_a.Clear()
                adapter_a.Fill(data_a)
                sType = CStr(data_a.Rows(0).Item(0))
                sObject = data_a.Rows(0).Item(1).ToString
                sArea = data_a.Rows(0).Item(2).ToString
            End If
            ' The view name is built from the user name, so each user reads their own
            ' vSampleValue_ view. The SIDs found here are used later to delete samples and values.
            sSQL = "SELECT SID FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " & iOID & ";"
            Dim adapter1 As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
            Dim data1 As New DataTable
            data1.Clear()
            adapter1.Fill(data1)
            ' The value stays False when the object has no samples, so the ValueTab/SampleTab
            ' block is skipped without asking the user.
            Dim bDeleteValues As Boolean = False
            If data1.Rows.Count > 0 Then
                ' Yes deletes the samples too, and No keeps them. Cancel shows a notice and leaves
                ' the whole sub, so this object and every later OID are not touched.
                Select Case MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                    Case MsgBoxResult.Yes
                        bDeleteValues = True
                    Case MsgBoxResult.No
                        bDeleteValues = False
                    Case MsgBoxResult.Cancel
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                        Exit Sub
                End Select
            End If
            ' These three deletes run one after another, each opening and closing the shared
            ' connection. If one fails, the inner Finally closes the connection, and the exception
            ' skips every remaining step for this object and for any later OIDs.
            sSQL = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            Dim command1 As MySqlCommand = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            Try
            PublicSubsFcsVars.conn.Open()
            command1.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()
            sSQL = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command1.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()
            sSQL = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            PublicSubsFcsVars.conn.Open()
            command1.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()
            Finally
                If PublicSubsFcsVars.conn.State = ConnectionState.Open Then
                    PublicSubsFcsVars.conn.Close()
                End If
            End Try
            ' The IN list is built as quoted text. For SIDs 5 and 9, the loop gives "In ('5','9',"
            ' and Left removes the last comma, giving "In ('5','9')".
            Dim sIn As String = "In ("
            If bDeleteValues = True Then
                Try
                    sIn = "In ("
                    For k = 0 To data1.Rows.Count - 1 Step 1
                        sIn = sIn & "'" & data1.Rows(k).Item(0) & "',"
                    Next
                    sIn = Strings.Left(sIn, Len(sIn) - 1) & ")"
                    ' MySQL's SQL_SAFE_UPDATES is turned off before the two deletes on ValueTab
                    ' and SampleTab, and turned back on afterwards.
                    sSQL = "SET SQL_SAFE_UPDATES = 0;"
                    command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command1.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                    ' ValueTab rows are deleted before SampleTab rows for the same SIDs.
                    sSQL = "DELETE FROM ValueTab WHERE SID " & sIn & ";"
                    command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command1.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                    sSQL = "DELETE FROM SampleTab WHERE SID " & sIn & ";"
                    command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command1.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command1.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                Catch ex As Exception
                    Dim vh As New VersionHelper
                    Dim details = "Class: fDocuLorralinEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                    Using fError As New fErrorMessage(ex.Message, ex.ToString(), details)
                        fError.ShowDialog()
                    End Using
                    If PublicSubsFcsVars.conn.State = ConnectionState.Open Then
                        PublicSubsFcsVars.conn.Close()
                    End If
                    ' The setting is restored even after a failure. If reopening the connection
                    ' fails here, that exception leaves the sub.
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                    PublicSubsFcsVars.conn.Open()
                    command1.ExecuteNonQuery()
                    PublicSubsFcsVars.conn.Close()
                End Try
            End If
            ' Objects_data rows are first collected by OID and then deleted by their ODID list.
            sSQL = "SELECT ODID FROM Objects_data WHERE OID = " & iOID & ";"
            Dim adapter2 As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
            Dim data2 As New DataTable
            data2.Clear()
            adapter2.Fill(data2)
            ' The row count check is needed because with no rows the trimmed list would become "In
            ' )", which is not valid SQL.
            If data2.Rows.Count > 0 Then
                sIn = "In ("
                For k = 0 To data2.Rows.Count - 1 Step 1
                    sIn = sIn & "'" & data2.Rows(k).Item(0) & "',"
                Next
                sIn = Strings.Left(sIn, Len(sIn) - 1) & ")"
                sSQL = "DELETE FROM Objects_data WHERE ODID " & sIn & ";"
                command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command1.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
            End If

            ' LIDs are joined without quotes. For LIDs 3 and 7 this gives "In (3,7)".
            sSQL = "SELECT LID FROM ParamObjectLimit WHERE OID = " & iOID & ";"
            Dim adapter3 As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
            Dim data3 As New DataTable
            data3.Clear()
            adapter3.Fill(data3)
            If data3.Rows.Count > 0 Then
                sIn = "In ("
                For k = 0 To data3.Rows.Count - 1 Step 1
                    sIn = sIn & data3.Rows(k).Item(0) & ","
                Next
                sIn = Strings.Left(sIn, Len(sIn) - 1) & ")"
                sSQL = "DELETE FROM ParamObjectLimit WHERE LID " & sIn & ";"
                command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command1.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
            End If

            ' Document handling has its own Try, so a failure here is shown to the user and the
            ' object is still logged in Deleted_data.
            Try
                sSQL = "SELECT Doc_link FROM Documents WHERE OID = " & iOID & ";"
                Dim adapter4 As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
                Dim data4 As New DataTable
                data4.Clear()
                adapter4.Fill(data4)
                If data4.Rows.Count > 0 Then  'kdyz existuje nejaky zaznam s linkem na dokument, zeptej se, zda chce uzivatel smazat i dokument
                    ' DefaultButton2 makes No the default answer, so pressing Enter keeps the
                    ' files.
                    If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fDocuLorralinEdit"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDocuLorralinEdit")) = MsgBoxResult.Yes Then
                        For k = 0 To data4.Rows.Count - 1 Step 1
                            ' A file is deleted only if it exists on the server and no other
                            ' Documents row or sample value points to it. The "ok" or "error"
                            ' returned by DeleteFile is ignored.
                            If CheckIfFtpFileExists(data4.Rows(k).Item("Doc_link")) = True Then
                                If CheckIfFileIsRelatedToOtherObject(data4.Rows(k).Item("Doc_link")) = False Then
                                    DeleteFile(data4.Rows(k).Item("Doc_link"))
                                End If
                            End If
                        Next
                    End If
                End If

                ' The Documents rows for the object are deleted whether or not any files were
                ' removed, including when the user answered No.
                sSQL = "SET SQL_SAFE_UPDATES = 0;"
                command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command1.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
                sSQL = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command1.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command1.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim details = "Class: fDocuLorralinEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                Using fError As New fErrorMessage(ex.Message, ex.ToString(), details)
                    fError.ShowDialog()
                End Using
                If PublicSubsFcsVars.conn.State = ConnectionState.Open Then
                    PublicSubsFcsVars.conn.Close()
                End If
                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
                PublicSubsFcsVars.conn.Open()
                command1.ExecuteNonQuery()
                PublicSubsFcsVars.conn.Close()
            End Try
            ' The table list is fixed text and is written even when samples and values were kept.
            ' Record holds the point's short name, and myDate holds local time as text.
            sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', '<all>', @Record, @myDate );"
            command1 = New MySqlCommand(sSQL, PublicSubsFcsVars.conn)
            command1.Parameters.AddWithValue("@myUser", PublicSubsFcsVars.UserName)
            command1.Parameters.AddWithValue("@Area", sArea)
            command1.Parameters.AddWithValue("@Record", sObject)
            command1.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            PublicSubsFcsVars.conn.Open()
            command1.ExecuteNonQuery()
            PublicSubsFcsVars.conn.Close()
            ' Each deleted object adds one [area, type] pair, so deleting two objects of the same
            ' area and type adds the same pair twice.
            Dim sValuePairs As New List(Of String)
            sValuePairs.Add(sArea)
            sValuePairs.Add(sType)
            sAreasEdited.Add(sValuePairs)

            ' The list is reloaded once per deleted OID, using the current area and monitoring
            ' selections.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg14_fHGEdit")
            Me.Refresh()
        Next
        Finally
            If PublicSubsFcsVars.conn.State = ConnectionState.Open Then PublicSubsFcsVars.conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the protocol from sFTPType: "ftp" in any letter case uses FtpWebRequest, and any
    ''' other value uses SFTP. Failures are shown in a dialog and reported as "error" instead of
    ''' being thrown; success returns "ok".
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then
            ' For FTP, fileuri must already be a full FTP URI that WebRequest.Create can handle.
            Dim request As FtpWebRequest = CType(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                ' DELE is the FTP command that deletes a file.
                request.Method = "DELE"
                request.Credentials = New NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                request.UsePassive = True
                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim details = "Class: fDocuLorralinEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                Using fError As New fErrorMessage(ex.Message, ex.ToString(), details)
                    fError.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try

        Else
            Try
                ' For SFTP, fileuri is a relative path. With sFTPSubDir "docs/" and fileuri
                ' "Area\Obj\a.doc", the remote path becomes "/docs/Area/Obj/a.doc".
                Using client As New Renci.SshNet.SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                    client.Connect()
                    client.DeleteFile("/" & PublicSubsFcsVars.sFTPSubDir & fileuri.Replace("\", "/"))
                    client.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim details = "Class: fDocuLorralinEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                Using fError As New fErrorMessage(ex.Message, ex.ToString(), details)
                    fError.ShowDialog()
                End Using
                Return "error"
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns whether the file is on the server, using the same sFTPType switch and path forms as
    ''' DeleteFile. Over FTP it sends a SIZE request, which succeeds only for an existing file.
    ''' </summary>
    Public Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean  'overuje, zda existuje soubor na FTP serveru
        '.../Area/Object/test.doc
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then
            Dim myWebRequest As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
            myWebRequest.Credentials = New NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
            myWebRequest.Method = "SIZE"
            myWebRequest.UsePassive = True
            Try
                Dim response As FtpWebResponse = CType(myWebRequest.GetResponse(), FtpWebResponse)

                response.Close()
                response.Dispose()
                myWebRequest.Abort()
            Catch WebExcept As WebException
                Dim myFtpWebResponse As FtpWebResponse = CType(WebExcept.Response, FtpWebResponse)
                ' A WebException with no response, such as a connection failure, is treated as
                ' "exists". The caller then goes on to DeleteFile, which reports its own error.
                If myFtpWebResponse Is Nothing Then
                    myWebRequest.Abort()
                    Return True
                End If
                ' Only status 550 (ActionNotTakenFileUnavailable) counts as a missing file. Any
                ' other FTP error status falls through and returns True.
                If FtpStatusCode.ActionNotTakenFileUnavailable = myFtpWebResponse.StatusCode Then
                    myFtpWebResponse.Close()
                    myFtpWebResponse.Dispose()
                    myWebRequest.Abort()
                    Return False
                End If
                myFtpWebResponse.Close()
                myFtpWebResponse.Dispose()
                myWebRequest.Abort()
            End Try
            Return True
        Else
            ' SFTP connection errors are not caught here. In DeleteObj they end up in the
            ' Documents Try block.
            Using client = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                client.Connect()
                ' The directory is checked first, because a missing directory means the file
                ' cannot exist. For "Area\Obj\test.doc" the listed directory is "/" & sFTPSubDir &
                ' "Area/Obj".
                If Not client.Exists("/" & PublicSubsFcsVars.sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")) Then Return False
                Dim aFiles = client.ListDirectory("/" & PublicSubsFcsVars.sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/"))
                Dim dataList As List(Of SftpFile) = aFiles.Cast(Of SftpFile).ToList
                Dim List As List(Of String) = New List(Of String)
                For Each oFile In dataList
                    List.Add(oFile.Name)
                Next
                client.Disconnect()
                List = List.Distinct.ToList
                ' The file name must match exactly, including letter case, because List.Contains
                ' compares strings ordinally.
                If List.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If
    End Function

    ''' <summary>
    ''' Returns True and shows a warning when the document is still in use elsewhere, so DeleteObj
    ''' keeps the file. Returns False when the file can be deleted.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean
        'vrat true, kdyz neco nasel a zobraz hlasku, ze jeste jiny objekt je napojen na tento dokument
        'existuje dokument nekde v databazi u jineho objektu?
        Dim sSQL As String = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @Doc_link;"
        Dim adapter As New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
        adapter.SelectCommand.Parameters.AddWithValue("@Doc_link", sDoc_link)
        Dim data As New DataTable
        data.Clear()
        adapter.Fill(data)
        ' The threshold is more than one row because, at this point, DeleteObj has not yet deleted
        ' the current object's own Documents row. For example, a link shared by two objects gives
        ' 2 rows and returns True.
        If data.Rows.Count > 1 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Return True
        End If
        'existuji vazba od SampleTab na Documents pro tento dokument? (dokument je namapovan jako UID v Dynamo) 
        sSQL = "SELECT SID, Value FROM vSampleGeolDok_" & PublicSubsFcsVars.UserName & " WHERE Value = @Value;"
        ' The second check looks for any sample value in the user's vSampleGeolDok_ view that
        ' equals the link. A single match is enough to keep the file.
        adapter = New MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
        adapter.SelectCommand.Parameters.AddWithValue("@Value", sDoc_link)
        data = New DataTable
        data.Clear()
        adapter.Fill(data)
        If data.Rows.Count > 0 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sets every cell's background to white and clears its tooltip, going column by column through
    ''' all rows. It then redraws the grid.
    ''' </summary>
    Private Sub VycistitDGV(ByVal dgv As DataGridView)
        For i As Integer = 0 To dgv.Columns.Count - 1 Step 1
            For j = 0 To dgv.Rows.Count - 1 Step 1
                dgv.Rows(j).Cells(i).Style.BackColor = Color.White
                dgv.Rows(j).Cells(i).ToolTipText = ""
            Next
        Next
        dgv.Refresh()
    End Sub

End Class
