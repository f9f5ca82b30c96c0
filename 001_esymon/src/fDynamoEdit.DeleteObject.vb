' Deletes monitoring objects from the MySQL database together with their dependent rows, and
' optionally their samples and their document files on an FTP or SFTP server; it also fills an
' import grid with column-mapping combo boxes. DeleteObj drives the deletion for each OID. It
' resolves the object and asks about samples, then deletes table by table. Next it queues document
' links that CheckIfFtpFileExists finds on the server and CheckIfFileIsRelatedToOtherObject finds
' unused elsewhere. It removes the Documents rows and only then the queued files through
' DeleteFile, writes a Deleted_data entry and reloads the object list. All database work shares
' the form's conn, and sFTPType picks FtpWebRequest or SSH.NET in both file methods, while
' FillDgvImportDyna stands apart and pre-selects each column's mapping from the first data row.
Imports MySql.Data.MySqlClient
Imports System.Net
Imports System.IO
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Renci.SshNet
Imports System.Data.Common
Imports Renci.SshNet.Sftp
Imports System.Text


Partial Public Class fDynamoEdit
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Store Areas and Monit that need update in ReadMobileMeasurements

#End Region

    ''' <summary>
    ''' Deletes each OID in turn; the outer Try/Finally closes conn on every exit path, including an
    ''' exception or the Exit Sub on Cancel. An OID of 0 is resolved from the current combo-box
    ''' selections.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))
        Try
        For Each iOID As Integer In iOIDs

            ' Both values are re-read every iteration. For a non-zero OID strObj is later replaced
            ' by the row's Short_name, but strArea stays the selected area, so the log entry and
            ' sAreasEdited always record the currently selected area.
            Dim strObj As String = CStr(cbObject.SelectedItem)
            Dim strArea As String = cbArea.SelectedItem.ToString

            'Show update
            myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") & ": " & strObj
            ' Refresh repaints the label now, because the following database calls run on the UI
            ' thread and block painting until the loop ends.
            Me.Refresh()

            'Get all OID which has been chosen (if more than one object is chosen)
            Dim strSQL As String
            Dim da As MySqlDataAdapter
            Dim dt As DataTable
            Dim sType As String
            ' An OID of 0 means the object is looked up from the current area and object
            ' selections. Otherwise strObj is taken from the object's own row.
            If iOID = 0 Then
                strSQL = "SELECT OID, Type FROM Objects_pnts " &
                         "WHERE Short_name=@ShortName And Area=@Area;"
                da = New MySqlDataAdapter(strSQL, conn)
                da.SelectCommand.Parameters.AddWithValue("@ShortName", strObj)
                da.SelectCommand.Parameters.AddWithValue("@Area", strArea)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                ' Only the first matching row is used; an empty result makes Rows(0) throw, and
                ' the exception leaves the method after the Finally.
                iOID = dt.Rows(0).Item(0)
                sType = dt.Rows(0).Item(1)
            Else
                strSQL = "SELECT Type, Short_name FROM Objects_pnts WHERE OID=" & iOID & ";"
                da = New MySqlDataAdapter(strSQL, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                sType = dt.Rows(0).Item(0)
                strObj = dt.Rows(0).Item(1).ToString
                myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") & ": " & strObj
                Me.Refresh()
            End If

            'Ask for deleting of samples if an OID has Samples
            strSQL = "SELECT SID FROM vSampleValue_" & UserName & " WHERE OID = " & iOID & ";"
            ' The view name is built per user. The SID rows left in dt here are reused below to
            ' build the sample delete list, so dt must not be reassigned before that block.
            da = New MySqlDataAdapter(strSQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            Dim bDelsample As Boolean = False
            If dt.Rows.Count > 0 Then
                ' Yes marks the samples for deletion, and No deletes the object but keeps its
                ' samples. Cancel leaves the whole method before anything is deleted for this OID,
                ' though objects deleted in earlier iterations stay deleted.
                Select Case MsgBox(LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDynamoEdit"))
                    Case MsgBoxResult.Yes
                        bDelsample = True
                    Case MsgBoxResult.No
                        bDelsample = False
                    Case MsgBoxResult.Cancel
                        MsgBox(LocRM.GetString("sMsg37_fAdd_Object"),
                                                            MsgBoxStyle.Information, LocRM.GetString("sLbl1_fDynamoEdit"))
                        Exit Sub
                End Select
            End If

            'Delete data
            strSQL = "DELETE FROM Objects_pnts " &
                     "WHERE OID = " & iOID & ";"
            ' The three object tables are cleared by OID, each DELETE as its own command with its
            ' own open and close of conn.
            Dim com As New MySqlCommand(strSQL, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            strSQL = "DELETE FROM OrderObjects " &
                     "WHERE OID = " & iOID & ";"
            com = New MySqlCommand(strSQL, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            strSQL = "DELETE FROM ObjectsRL " &
                     "WHERE OID = " & iOID & ";"
            com = New MySqlCommand(strSQL, conn)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            'Delete samples
            If bDelsample Then
                Try
                    Dim sSID1 As String
                    sSID1 = "In ("
                    ' Builds an IN list from the SIDs kept in dt; SIDs 5 and 9 give "In ('5','9',"
                    ' and Left drops the trailing comma to give "In ('5','9')". dt has at least
                    ' one row here because bDelsample is only set when rows exist.
                    For i As Integer = 0 To dt.Rows.Count - 1
                        sSID1 = sSID1 & "'" & dt.Rows(i).Item(0) & "',"
                    Next i
                    sSID1 = Strings.Left(sSID1, Len(sSID1) - 1) & ")"

                    ' Safe-update mode is switched off only around the two sample deletes and
                    ' switched back on afterwards, also in the Catch.
                    strSQL = "SET SQL_SAFE_UPDATES = 0;"
                    com = New MySqlCommand(strSQL, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()

                    ' ValueTab rows go before the SampleTab rows that share the same SIDs.
                    strSQL = "DELETE FROM ValueTab " &
                             "WHERE SID " & sSID1 & ";"
                    com = New MySqlCommand(strSQL, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()

                    strSQL = "DELETE FROM SampleTab " &
                             "WHERE SID " & sSID1 & ";"
                    com = New MySqlCommand(strSQL, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()


                    strSQL = "SET SQL_SAFE_UPDATES = 1;"
                    com = New MySqlCommand(strSQL, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()
                Catch ex As Exception
                    'Handle error
                    Dim objErr As New VersionHelper
                    Dim sVersion As String = objErr.GetCurrentVersion()

                    Dim sExcMessage As String = ex.Message
                    Dim sExcText As String = ex.ToString
                    Dim sExcMethod As String = "Class: fDynamoEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & strSQL &
                        ", User: " & UserName & getMacAddressHostName() & ", Version: " & sVersion
                    Using fErrMessage As New fErrorMessage(sExcMessage, sExcText, sExcMethod)
                        fErrMessage.ShowDialog()
                    End Using
                    ' The failed command may have left conn open, and opening an already open
                    ' MySqlConnection throws, so it is closed before safe updates are restored.
                    If conn.State = ConnectionState.Open Then
                        conn.Close()
                    End If

                    strSQL = "SET SQL_SAFE_UPDATES = 1;"
                    com = New MySqlCommand(strSQL, conn)
                    conn.Open()
                    com.ExecuteNonQuery()
                    conn.Close()
                End Try
            End If

            'Delete Data in the Objects_data-table
            strSQL = "SELECT ODID FROM Objects_data " &
                     "WHERE OID = " & iOID & ";"
            ' Same pattern as the samples: the ODIDs of the object are read first and then deleted
            ' with one IN list.
            da = New MySqlDataAdapter(strSQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim sODID As String
                sODID = "In ("
                For i As Integer = 0 To dt.Rows.Count - 1
                    sODID = sODID & "'" & dt.Rows(i).Item(0) & "',"
                Next i
                sODID = Strings.Left(sODID, Len(sODID) - 1) & ")"

                strSQL = "DELETE FROM Objects_data " &
                         "WHERE ODID " & sODID & ";"
                com = New MySqlCommand(strSQL, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()
            End If

            'Delete Data in ParamObjectLimit-Table
            strSQL = "SELECT LID FROM ParamObjectLimit " &
                         "WHERE OID = " & iOID & ";"
            ' Limits are also collected by LID and deleted with one IN list; nothing runs when the
            ' object has no limits.
            da = New MySqlDataAdapter(strSQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim sLID As String
                sLID = "In ("
                For i As Integer = 0 To dt.Rows.Count - 1
                    sLID = sLID & "'" & dt.Rows(i).Item(0) & "',"
                Next i
                sLID = Strings.Left(sLID, Len(sLID) - 1) & ")"

                strSQL = "DELETE FROM ParamObjectLimit " &
                                 "WHERE LID " & sLID & ";"
                com = New MySqlCommand(strSQL, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()
            End If

            'Ask user to delete files from the server
            Dim lFiles2Del As New List(Of String)
            Try
                strSQL = "SELECT Doc_link FROM Documents " &
                         "WHERE OID = " & iOID & ";"
                da = New MySqlDataAdapter(strSQL, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)

                'Ask about deleting only if files exist
                If dt.Rows.Count > 0 Then
                    ' The question is asked only when the object has documents. A link is queued
                    ' only if the server reports the file and no other Documents row or sample
                    ' uses it, while the Documents rows are deleted whatever the answer.
                    If MsgBox(LocRM.GetString("sMsg2_fDocuLorralinEdit"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fDynamoEdit")) = MsgBoxResult.Yes Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            If CheckIfFtpFileExists(dt.Rows(i).Item("Doc_link")) = True Then
                                ' Queries run while this object's own Documents row still exists,
                                ' which is why the check counts more than one row as shared.
                                If CheckIfFileIsRelatedToOtherObject(dt.Rows(i).Item("Doc_link")) = False Then
                                    lFiles2Del.Add(dt.Rows(i).Item("Doc_link"))
                                End If
                            End If
                        Next
                    End If
                End If

                ' Safe-update mode is lowered here as well and restored both after the delete and
                ' in the Catch.
                strSQL = "SET SQL_SAFE_UPDATES = 0;"
                com = New MySqlCommand(strSQL, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()

                'Delete also entries in Documents-table
                strSQL = "DELETE FROM Documents " &
                         "WHERE OID = " & iOID & ";"
                com = New MySqlCommand(strSQL, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()


                strSQL = "SET SQL_SAFE_UPDATES = 1;"
                com = New MySqlCommand(strSQL, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()

                ' The files go only after their Documents rows are gone.
                For Each sFile As String In lFiles2Del
                    ' The "ok"/"error" result is not checked here, since DeleteFile shows its own
                    ' error dialog.
                    DeleteFile(sFile)
                Next
            Catch ex As Exception
                'Handle error
                Dim objErr As New VersionHelper
                Dim sVersion As String = objErr.GetCurrentVersion()

                Dim sExcMessage As String = ex.Message
                Dim sExcText As String = ex.ToString
                Dim sExcMethod As String = "Class: fDynamoEdit; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & strSQL &
                        ", User: " & UserName & getMacAddressHostName() & ", Version: " & sVersion
                Using fErrMessage As New fErrorMessage(sExcMessage, sExcText, sExcMethod)
                    fErrMessage.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If

                strSQL = "SET SQL_SAFE_UPDATES = 1;"
                com = New MySqlCommand(strSQL, conn)
                conn.Open()
                com.ExecuteNonQuery()
                conn.Close()
            End Try

            'Update the table Deleted_Data
            strSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) " &
                     "VALUES ( @User, @Area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', '<all>', @Record, '" & Microsoft.VisualBasic.Format(Now, "yyyy-MM-dd HH:mm:ss") & "' );"
            ' myTable always lists every table, including the sample tables when they were kept.
            ' Record is the object's short name and the date string is formatted from the client
            ' clock.
            com = New MySqlCommand(strSQL, conn)
            com.Parameters.AddWithValue("@User", UserName)
            com.Parameters.AddWithValue("@Area", strArea)
            com.Parameters.AddWithValue("@Record", strObj)
            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            ' One [area, type] pair is added per deleted object, so several objects of the same
            ' area and type add duplicate pairs.
            Dim objArr As List(Of String) = New List(Of String) From {strArea, sType}
            sAreasEdited.Add(objArr)

            ' Reloads the object list from the current area and monitoring selections after every
            ' single deletion, not once at the end.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)


            'Show update
            myStatusLabel.Text = LocRM.GetString("sMsg14_fHGEdit")
            Me.Refresh()
        Next
        Finally
            ' Runs after the loop and on any exception, so conn is never left open by this method.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns "ok" or "error" after showing the error dialog. In FTP mode fileuri must be a full
    ''' FTP URI, while in SFTP mode it is a path joined as "/" &amp; sFTPSubDir &amp; fileuri, so
    ''' "docs/" and "a/b.pdf" become "/docs/a/b.pdf".
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String
        'Deletes a file from the server, but what if it is used by erosion point?
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileuri)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                'Specify the user credentials that have permissions on the ftp server to delete files
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                ' GetResponse is what sends the DELETE command; a server refusal surfaces as a
                ' WebException handled below.
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                'Handle error
                Dim objErr As New VersionHelper
                Dim sVersion As String = objErr.GetCurrentVersion()

                Dim sExcMessage As String = ex.Message
                Dim sExcText As String = ex.ToString
                Dim sExcMethod As String = "Class: fDynamoEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & sVersion
                Using fErrMessage As New fErrorMessage(sExcMessage, sExcText, sExcMethod)
                    fErrMessage.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try
        Else 'This is not ftp, this is SFTP
            'Deletes a file from the server, but what if it is used by erosion point?

            Try

                ' The Using disposes the client also when Connect or DeleteFile throws.
                Using client = New Renci.SshNet.SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    client.Connect()

                    'Deletes a specified file
                    client.DeleteFile("/" & sFTPSubDir & fileuri)

                    client.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                'Handle error
                Dim objErr As New VersionHelper
                Dim sVersion As String = objErr.GetCurrentVersion()

                Dim sExcMessage As String = ex.Message
                Dim sExcText As String = ex.ToString
                Dim sExcMethod As String = "Class: fDynamoEdit; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & sVersion
                Using fErrMessage As New fErrorMessage(sExcMessage, sExcText, sExcMethod)
                    fErrMessage.ShowDialog()
                End Using
                Return "error"
            End Try
        End If
    End Function
    ''' <summary>
    ''' Reports whether the server holds the file. In FTP mode a GetFileSize request that succeeds,
    ''' fails without a response, or fails with any status other than 550
    ''' (ActionNotTakenFileUnavailable) returns True, and only 550 returns False. In SFTP mode it
    ''' lists the parent directory and compares file names exactly.
    ''' </summary>
    Public Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileUri)
            'Specify the user credentials that have permissions on the ftp server to delete files
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True
            Try
                Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response As FtpWebResponse = ex.Response
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
                ' Only "file unavailable" is taken as proof that the file is missing; other FTP
                ' errors are treated as the file being present.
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
        Else 'This is not FTP, but SFTP
            ' The folder part of fileUri is appended to "/" & sFTPSubDir, so "a\b.pdf" lists "a"
            ' and looks for "b.pdf". Replace turns the backslashes from Path.GetDirectoryName into
            ' SFTP slashes.
            Using client = New Renci.SshNet.SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                client.Connect()

                'Lists a directory content
                Dim dirs As IEnumerable(Of ISftpFile)
                Try
                    dirs = client.ListDirectory("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/"))
                Catch ex As Renci.SshNet.Common.SftpPathNotFoundException
                    ' A missing directory means a missing file; leaving through the Using still
                    ' disposes the connected client.
                    Return False
                End Try

                'Search whether a specified directory exists
                Dim SftpDirectory As List(Of SftpFile) = dirs.Cast(Of SftpFile)().ToList()

                Dim DirItems As New List(Of String)
                For Each directory In SftpDirectory
                    DirItems.Add(directory.Name)
                Next

                client.Disconnect()

                DirItems = DirItems.Distinct().ToList()

                ' List.Contains compares with ordinal, case-sensitive string equality, so "B.pdf"
                ' does not match "b.pdf".
                If DirItems.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If

            End Using
        End If
    End Function

    ''' <summary>
    ''' Returns True, after a warning box, when the link is used by more than one Documents row or
    ''' by any sample in the user's view. It expects to be called while the caller's own Documents
    ''' row still exists.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean

        'Check if file is related to more then one object
        Dim strSQL As String
        strSQL = "SELECT DID, Doc_link FROM Documents " &
                         "WHERE Doc_link = @DocLink;"
        Dim da As New MySqlDataAdapter(strSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        If dt.Rows.Count > 1 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return True
        End If

        'Check if file is related to a sample

        strSQL = "SELECT SID, Value FROM vSampleGeolDok_" & UserName & " " &
                         "WHERE Value = @DocLink;"
        da = New MySqlDataAdapter(strSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Builds an import grid with row 0 as the column-mapping row and the source rows below it,
    ''' read-only. Each row-0 combo is pre-selected by matching the first data row, which is
    ''' labelled as the header. dtParameters must hold an 'anchor_force' row, or myArr(0) throws.
    ''' </summary>
    Private Sub FillDgvImportDyna(ByVal dgvImport As DataGridView, ByVal dtImportTable As DataTable)

        dgvImport.DataSource = Nothing
        dgvImport.Rows.Clear()
        dgvImport.Columns.Clear()

        dgvImport.EditMode = DataGridViewEditMode.EditOnEnter

        For i As Integer = 0 To dtImportTable.Columns.Count - 1
            dgvImport.Columns.Add("Col" & i + 1, "")
            dgvImport.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Rows.Add(1) adds one empty row; its cells are then swapped for combo cells so row 0 can
        ' offer a list.
        dgvImport.Rows.Add(1)

        For i As Integer = 0 To dtImportTable.Columns.Count - 1
            Dim cellcombo As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            dgvImport.Rows(0).Cells(i) = cellcombo
        Next

        Dim oHeader = ""
        Dim oUnit = ""

        For i As Integer = 0 To dtImportTable.Columns.Count - 1
            Dim cellcombo As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            ' Reassigning to the grid's own cell makes the items go into the combo that is
            ' displayed, not into the new cell created above.
            cellcombo = dgvImport.Rows(0).Cells(i)
            cellcombo.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cellcombo.Items.Add(LocRM.GetString("myName"))
            cellcombo.Items.Add(LocRM.GetString("myDateTime"))

            ' The same lookup runs for every column with the same result. A DBNull unit gives an
            ' item such as "Name ()".
            Dim myArr() As DataRow = dtParameters.Select("Uni_name = 'anchor_force'")
            oHeader = myArr(0).Item("Param_name")
            If Not IsDBNull(myArr(0).Item("Unit_soil")) Then
                oUnit = myArr(0).Item("Unit_soil")
            Else
                oUnit = ""
            End If

            cellcombo.Items.Add(oHeader & " (" & oUnit & ")")
            cellcombo.Items.Add(LocRM.GetString("ValueType"))
            cellcombo.Items.Add(LocRM.GetString("Method"))
            cellcombo.Items.Add(LocRM.GetString("Geology"))
            cellcombo.Items.Add(LocRM.GetString("Description"))
        Next

        'Add Comboboxes to cell
        For i As Integer = 0 To dtImportTable.Rows.Count - 1
            dgvImport.Rows.Add(1)
            For j As Integer = 0 To dtImportTable.Columns.Count - 1
                ' Source row i goes to grid row i + 1 because row 0 is reserved for the mapping
                ' combos.
                dgvImport.Rows(i + 1).Cells(j).Value = dtImportTable.Rows(i).Item(j)
            Next
            dgvImport.Rows(i + 1).ReadOnly = True
        Next

        For i As Integer = 0 To dtImportTable.Columns.Count - 1
            Dim cellcombo As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            cellcombo = dgvImport.Rows(0).Cells(i)

            Dim bExist As Boolean = False
            Dim sValue = ""

            For j As Integer = 0 To cellcombo.Items.Count - 1
                ' With no data row the header is read as empty. The match ignores case and
                ' accepts containment in either direction, so a header "force" selects an item
                ' such as "Anchor force (kN)". An empty header is contained in every item and so
                ' selects item 0.
                Dim sNext As String = If(dtImportTable.Rows.Count > 0, dgvImport.Rows(1).Cells(i).Value.ToString.ToLower, "")
                If cellcombo.Items(j).ToString.ToLower.Contains(sNext) Or sNext.Contains(cellcombo.Items(j).ToString.ToLower) Or cellcombo.Items(j).ToString.ToLower = sNext Then
                    sValue = cellcombo.Items(j).ToString
                    bExist = True
                    Exit For
                End If
            Next

            If bExist = True Then
                cellcombo.Value = sValue
            Else
                ' Reached only when no item matches the header text, so the first localized label
                ' becomes the default mapping.
                cellcombo.Value = cellcombo.Items(0)
            End If
        Next

        dgvImport.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        If dtImportTable.Rows.Count > 0 Then dgvImport.Rows(1).HeaderCell.Value = LocRM.GetString("Header")

        ' The column headers have empty text, so they are kept at a fixed 12 pixels, while the row
        ' headers are widened to show the Parameter and Header labels.
        dgvImport.RowHeadersWidth = 80
        dgvImport.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvImport.ColumnHeadersHeight = 12
    End Sub

End Class
