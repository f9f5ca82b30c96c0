' Removes monitored objects from the MySQL database, together with their order, relation, data,
' limit and document rows and, if the user agrees, their samples and values, and it can also
' delete their attached files from an FTP or SFTP server. DeleteObj drives the work for each OID.
' It finds the object's type and name, asks the user about samples and documents, and runs each
' statement on the shared conn, opening and closing it around every call. It then writes one row
' to Deleted_data. Each document file is first checked with CheckIfFtpFileExists and
' CheckIfFileIsRelatedToOtherObject, and DeleteFile removes it only after the Documents rows are
' gone. Settings in PublicSubsFcsVars choose between FTP and SFTP and supply the credentials, the
' server subdirectory and the user-specific view names.
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D
Imports System.Net

Imports System.IO
Imports Renci.SshNet.Sftp
Imports Renci.SshNet
Imports System.Text

Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

#Region "Moje rutiny"
    ''' <summary>
    ''' Deletes every object in iOIDs in turn, and each object is finished before the next one
    ''' starts. After an object is logged, its area and type are added to sAreasEdited and
    ''' ReadObject reloads the list for the selected area and monitoring. If an exception escapes
    ''' the loop, the outer Finally closes conn so it is not left open.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))
        '## procedura pro smazání objektů #################################

        'iOIDs -- OID objektů, které mají být smazány
        '--------------------------------------------------------------------------------------------
        'Kontroluje se existence minimálně jednoho měření.
        '--------------------------------------------------------------------------------------------
        'Tabulky ovlivněné procedurou:
        'Select:: Objects_pnts + vSampleValue_UserName + Objects_data + ParamObjectLimit + Documents + vSampleGeolDok_UserName
        'Delete:: Objects_pnts + OrderObjects + ObjectsRL + Objects_data + ParamObjectLimit + SampleTab + ValueTab + Documents
        'Insert:: Deleted_data
        '--------------------------------------------------------------------------------------------

        ' A statement that fails leaves no open connection behind.
        Try
        ' There is no transaction around an object or the list. Objects already handled stay
        ' deleted if a later object is cancelled or fails, because each statement commits when it
        ' runs.
        For Each iOID In iOIDs
            ' Name and area are read from the combo boxes. For a given iOID the name is then
            ' taken from the object's own row.
            Dim sObject As String = CStr(cbObject.SelectedItem) 'zjisteni zkratky profilu
            ' An area must be selected. With no selection, ToString throws, and the Finally block
            ' closes conn.
            Dim sArea As String = cbArea.SelectedItem.ToString
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") + ": " + sObject
            Me.Refresh()

            'ziskani OID profilu
            Dim sSQL As String
            Dim sType As String
            ' An iOID of 0 means the OID must be looked up by the selected short name and area. If
            ' no row matches, Rows(0) throws. If several rows match, the first row returned is
            ' used.
            If iOID = 0 Then 'jedná se i více smazání objektů a tedy iOID je přibližné a je nutno jej získat z DB přes název objektu
                sSQL = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@ShortName And Area=@Area;"
                Dim odaObject As New MySqlDataAdapter(sSQL, conn)
                odaObject.SelectCommand.Parameters.AddWithValue("@ShortName", sObject)
                odaObject.SelectCommand.Parameters.AddWithValue("@Area", sArea)
                Dim dtbObject As New DataTable
                dtbObject.Clear()
                odaObject.Fill(dtbObject)
                iOID = dtbObject.Rows(0)(0)
                '##add to catalog
                sType = dtbObject.Rows(0)(1)

            Else 'jedná se o standardní smazání jednoho objektu
                ' The OID is written straight into the SQL. Rows(0) requires the object to exist.
                ' The stored Short_name replaces the combo text, so the status label and the
                ' Deleted_data record show the object's real name.
                sSQL = "SELECT Type, Short_name FROM Objects_pnts WHERE OID=" & iOID & ";"
                Dim odaObjects As New MySqlDataAdapter(sSQL, conn)
                Dim dtbObjects As New DataTable
                dtbObjects.Clear()
                odaObjects.Fill(dtbObjects)
                '##add to catalog
                sType = dtbObjects.Rows(0)(0)
                sObject = dtbObjects.Rows(0)(1).ToString
                myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg27_fAdd_Object") + ": " + sObject
                Me.Refresh()
            End If

            'kontrola existence vazby na vzorkování
            sSQL = "SELECT SID FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " & iOID & ";"
            Dim odaSID As New MySqlDataAdapter(sSQL, conn)
            Dim dtbSID As New DataTable
            dtbSID.Clear()
            odaSID.Fill(dtbSID)
            Dim bDeleteSamplesAndvalues As Boolean = False
            If dtbSID.Rows.Count > 0 Then
                Select Case MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fInklinoEdit"), vbYesNoCancel, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInklinoEdit"))
                    Case vbYes
                        bDeleteSamplesAndvalues = True
                    Case vbNo
                        bDeleteSamplesAndvalues = False
                    Case vbCancel
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInklinoEdit"))
                        Exit Sub
                End Select
            End If

            '*** smazání objektu ***
            ' tabulka Objects_pnts
            sSQL = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            ' The object's own rows are removed in a fixed order, Objects_pnts, then OrderObjects,
            ' then ObjectsRL, before any dependent data is touched.
            Dim odcProfile As New MySqlCommand(sSQL, conn)
            conn.Open()
            odcProfile.ExecuteNonQuery()
            conn.Close()
            ' tabulka OrderObjects
            sSQL = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            odcProfile = New MySqlCommand(sSQL, conn)
            conn.Open()
            odcProfile.ExecuteNonQuery()
            conn.Close()
            ' tabulka ObjectsRL
            sSQL = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            odcProfile = New MySqlCommand(sSQL, conn)
            conn.Open()
            odcProfile.ExecuteNonQuery()
            conn.Close()
            'delete SampleTab and ValueTab - samples and values connected to the object 
            If bDeleteSamplesAndvalues = True Then
                Try
                    'get values of SID
                    Dim sSID As String = "In ("
                    ' Builds a quoted IN list. For example, SIDs 5 and 7 give "In ('5','7'," and
                    ' the Left call trims the trailing comma before ")" is added, which yields "In
                    ' ('5','7')".
                    For j As Integer = 0 To dtbSID.Rows.Count - 1 Step 1
                        sSID = sSID & "'" & dtbSID.Rows(j)(0) & "',"
                    Next
                    sSID = Strings.Left(sSID, Len(sSID) - 1) & ")"
                    'Delete ValueTab
                    sSQL = "SET SQL_SAFE_UPDATES = 0;"
                    odcProfile = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    odcProfile.ExecuteNonQuery()
                    conn.Close()

                    ' ValueTab rows are deleted before SampleTab rows, using the same SID list for
                    ' both.
                    sSQL = "DELETE FROM ValueTab WHERE SID " & sSID & ";"
                    odcProfile = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    odcProfile.ExecuteNonQuery()
                    conn.Close()
                    'Delete SampleTab
                    sSQL = "DELETE FROM SampleTab WHERE SID " & sSID & ";"
                    odcProfile = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    odcProfile.ExecuteNonQuery()
                    conn.Close()
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    odcProfile = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    odcProfile.ExecuteNonQuery()
                    conn.Close()
                Catch exError As Exception
                    Dim MyVersion As New VersionHelper
                    Dim sDescription As String = "Class: fInklinoEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & PublicSubsFcsVars.UserName & getMacAddressHostName() & ", Version: " & MyVersion.GetCurrentVersion
                    Using fForm As New fErrorMessage(exError.Message, exError.ToString, sDescription)
                        fForm.ShowDialog()
                    End Using
                    If conn.State = ConnectionState.Open Then conn.Close()
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    odcProfile = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    odcProfile.ExecuteNonQuery()
                    conn.Close()
                End Try
            End If

            'vazba na vzorkování
            sSQL = "SELECT ODID FROM Objects_data WHERE OID = " & iOID & ";"
            Dim odaData As New MySqlDataAdapter(sSQL, conn)
            Dim dtbData As New DataTable
            dtbData.Clear()
            odaData.Fill(dtbData)
            If dtbData.Rows.Count > 0 Then
                Dim sSQLWhere As String = "In ("
                For j As Integer = 0 To dtbData.Rows.Count - 1 Step 1
                    sSQLWhere = sSQLWhere & "'" & dtbData.Rows(j)(0) & "',"
                Next

                sSQLWhere = Strings.Left(sSQLWhere, Len(sSQLWhere) - 1) & ")"
                sSQL = "DELETE FROM Objects_data WHERE ODID " & sSQLWhere & ";"
                odcProfile = New MySqlCommand(sSQL, conn)
                conn.Open()
                odcProfile.ExecuteNonQuery()
                conn.Close()
            End If

            'vazba ParamObjectLimit
            sSQL = "SELECT LID FROM ParamObjectLimit WHERE OID = " & iOID & ";"
            Dim odaLimit As New MySqlDataAdapter(sSQL, conn)
            Dim dtbLimit As New DataTable
            dtbLimit.Clear()
            odaLimit.Fill(dtbLimit)
            If dtbLimit.Rows.Count > 0 Then
                ' Unlike the SID and ODID lists, the LID values are written without quotes, for
                ' example "In (3,9)".
                Dim sSQLWhere As String = "In ("
                For j As Integer = 0 To dtbLimit.Rows.Count - 1 Step 1
                    sSQLWhere = sSQLWhere & dtbLimit.Rows(j)(0) & ","

                Next

                sSQLWhere = Strings.Left(sSQLWhere, Len(sSQLWhere) - 1) & ")"
                sSQL = "DELETE FROM ParamObjectLimit WHERE LID " & sSQLWhere & ";"
                odcProfile = New MySqlCommand(sSQL, conn)
                conn.Open()
                odcProfile.ExecuteNonQuery()
                conn.Close()
            End If

            '::smazani dokumentace
            Dim lFiles2Del As New List(Of String)
            Try
                sSQL = "SELECT Doc_link FROM Documents WHERE OID = " & iOID & ";"
                Dim odaDocs As New MySqlDataAdapter(sSQL, conn)
                Dim dtbDocs As New DataTable
                dtbDocs.Clear()
                odaDocs.Fill(dtbDocs)
                If dtbDocs.Rows.Count > 0 Then
                    If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fDocuLorralinEdit"), vbYesNo, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInklinoEdit")) = vbYes Then
                        For j As Integer = 0 To dtbDocs.Rows.Count - 1 Step 1
                            ' Because of AndAlso, the relation check, and its warning box, runs
                            ' only for files that exist on the server.
                            If CheckIfFtpFileExists(dtbDocs.Rows(j).Item("Doc_link")) AndAlso CheckIfFileIsRelatedToOtherObject(dtbDocs.Rows(j).Item("Doc_link")) = False Then lFiles2Del.Add(dtbDocs.Rows(j).Item("Doc_link"))
                        Next
                    End If
                End If
                ' The Documents rows for the object are deleted whatever the user answered. The
                ' question above only decides whether the files are removed too.
                sSQL = "SET SQL_SAFE_UPDATES = 0;"
                odcProfile = New MySqlCommand(sSQL, conn)
                conn.Open()
                odcProfile.ExecuteNonQuery()
                conn.Close()
                'smaže záznam docu pně objektu
                sSQL = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                odcProfile = New MySqlCommand(sSQL, conn)
                conn.Open()
                odcProfile.ExecuteNonQuery()
                conn.Close()
                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                odcProfile = New MySqlCommand(sSQL, conn)
                conn.Open()
                odcProfile.ExecuteNonQuery()
                conn.Close()
                ' The files go only after their Documents rows are gone.
                For Each sFile As String In lFiles2Del
                    DeleteFile(sFile)
                Next
            Catch exError As Exception
                Dim MyVersion As New VersionHelper
                Dim sDescription As String = "Class: fInklinoEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & PublicSubsFcsVars.UserName & getMacAddressHostName() & ", Version: " & MyVersion.GetCurrentVersion
                Using fForm As New fErrorMessage(exError.Message, exError.ToString, sDescription)
                    fForm.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then conn.Close()
                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                odcProfile = New MySqlCommand(sSQL, conn)
                conn.Open()
                odcProfile.ExecuteNonQuery()
                conn.Close()
            End Try


            'záznam: daný objekt smazán
            sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', '<all>', @Record, @myDate );"
            odcProfile = New MySqlCommand(sSQL, conn)
            odcProfile.Parameters.AddWithValue("@myUser", PublicSubsFcsVars.UserName)
            odcProfile.Parameters.AddWithValue("@Area", sArea)
            odcProfile.Parameters.AddWithValue("@Record", sObject)
            odcProfile.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            conn.Open()
            odcProfile.ExecuteNonQuery()
            conn.Close()

            '##add to catalog deleted object
            Dim oSingleArea As List(Of String) = New List(Of String)
            ' Each deleted object adds one [area, type] pair. Deleting several objects of the same
            ' type adds the same pair more than once.
            oSingleArea.Add(sArea) : oSingleArea.Add(sType)
            sAreasEdited.Add(oSingleArea)

            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
            myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg14_fHGEdit")
            Me.Refresh()
        Next
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns "ok" or "error" and never rethrows, because errors are shown in the error dialog
    ''' instead. For FTP, fileuri is used as a complete request URI. For SFTP, it is a path appended
    ''' to "/" and sFTPSubDir on the configured host and port.
    ''' </summary>
    Private Function DeleteFile(fileuri As String) As String
        'This function will return ok or error string value
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = CType(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New Net.NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                request.UsePassive = True
                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                ' Abort releases the request after the response has been read, on success and in
                ' the Catch alike.
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim MyVersion As New VersionHelper
                Dim sDescription As String = "Class: fInklinoEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & getMacAddressHostName() & ", Version: " & MyVersion.GetCurrentVersion
                Using fForm As New fErrorMessage(ex.Message, ex.ToString, sDescription)
                    fForm.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try
        Else 'SFTP connection
            Try
                Using client = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                    client.Connect()
                    client.DeleteFile("/" & PublicSubsFcsVars.sFTPSubDir & fileuri)
                    client.Disconnect()
                End Using

                Return "ok"
            Catch ex As Exception
                Dim MyVersion As New VersionHelper
                Dim sDescription As String = "Class: fInklinoEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & PublicSubsFcsVars.UserName & getMacAddressHostName() & ", Version: " & MyVersion.GetCurrentVersion
                Using fForm As New fErrorMessage(ex.Message, ex.ToString, sDescription)
                    fForm.ShowDialog()
                End Using
                Return "error"
            End Try
        End If
    End Function

    ''' <summary>
    ''' For FTP, the method asks for the file size. It returns True on success, and False only when
    ''' the server replies with ActionNotTakenFileUnavailable. A WebException with no response, or
    ''' with any other status, still gives True. For SFTP, it lists the file's directory and looks
    ''' for an exact name match.
    ''' </summary>
    Public Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        'Check of file is on the ftp server
        If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then 'FTP connection is used
            Dim request As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New Net.NetworkCredential(PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True
            Try
                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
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
        Else 'SFTP connection
            Using client = New SftpClient(PublicSubsFcsVars.sFTPLinq, PublicSubsFcsVars.iFTPPort, PublicSubsFcsVars.sFTPUserName, PublicSubsFcsVars.sFTPPassword)
                client.Connect()
                ' Rebuilds a server path from the link. For example, subdir "data/" and link
                ' "docs\a\x.pdf" give the directory "/data/docs/a" and the file name "x.pdf".
                ' Backslashes are replaced so that a Windows-style result still works as an SFTP
                ' path.
                Dim sDir As String = "/" & PublicSubsFcsVars.sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/")
                ' A missing directory means the file cannot exist, so the method returns False
                ' without listing anything.
                If Not client.Exists(sDir) Then
                    client.Disconnect()
                    Return False
                End If
                Dim ftpFiles = client.ListDirectory(sDir, Nothing)
                Dim ftpFiles2 = ftpFiles.Cast(Of SftpFile).ToList
                Dim ftpFiles3 As New List(Of String)
                For Each foundFile As SftpFile In ftpFiles2
                    ftpFiles3.Add(foundFile.Name)
                Next
                client.Disconnect()
                ftpFiles3 = ftpFiles3.Distinct.ToList
                ' The name comparison is case-sensitive, so "X.pdf" does not match "x.pdf".
                If ftpFiles3.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If
    End Function

    ''' <summary>
    ''' Returns True and warns when the link is shared. The current object's own row counts as one,
    ''' so two or more Documents rows with the same Doc_link mean another record uses the file. Any
    ''' match in the user's geology-documentation view also counts. A True result keeps the file on
    ''' the server.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean
        'vazba na vzorkování fotek
        Dim sSQL As String = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @DocLink;"
        Dim odaData As New MySqlDataAdapter(sSQL, conn)
        odaData.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
        Dim dtbData As New DataTable
        dtbData.Clear()
        odaData.Fill(dtbData)
        'vazbě se může vyskytovat max 2x: 1x na vzorkování, 1x na geologii. Pokud se vyskytuje častěji doc je na někom napojen.
        If dtbData.Rows.Count > 1 Then 'pro foto nelze zkontrolovat vazbu na FlowSample ani na FlowInfo (ChmiVzorek tabulka), protoze se pouziva jine DoclinkName 
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInklinoEdit"))
            Return True
        Else 'kontrola vazby na geologii
            ' This query runs only when at most one Documents row holds the link. It checks the
            ' user's geology view, where the link is stored in the Value column.
            sSQL = "SELECT SID, Value FROM " & "vSampleGeolDok_" & PublicSubsFcsVars.UserName & " WHERE Value = @DocLink;"
            odaData = New MySqlDataAdapter(sSQL, conn)
            odaData.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
            dtbData = New DataTable
            dtbData.Clear()
            odaData.Fill(dtbData)
            If dtbData.Rows.Count > 0 Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInklinoEdit"))
                Return True
            End If
        End If

        Return False

    End Function

#End Region

End Class
