' Deletes monitoring objects from the MySQL database together with their dependent rows, and
' optionally their samples and linked document files on an FTP or SFTP server; it also builds a
' grid for mapping import columns. DeleteObj drives the flow: for each object it resolves the OID
' and type, asks about samples, removes rows table by table, and collects the Doc_link files that
' CheckIfFtpFileExists finds on the server and CheckIfFileIsRelatedToOtherObject finds unshared.
' It then removes the Documents rows, deletes those files through DeleteFile, logs the deletion
' and reloads the list. Every query shares the form's conn, and each step opens and closes it in
' turn, while sFTPType picks FTP or SFTP in both file routines. FillDgvImportExten is independent
' of the deletion path.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Math
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DF = DocumentFormat.OpenXml.Wordprocessing
Imports System.Data.OleDb
Imports System.Net
Imports MapWinGIS
Imports System.Runtime
Imports Renci.SshNet

Partial Public Class fExtenzoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes each object in iOIDs; an id of 0 means the object is looked up by the short name in
    ''' cbObject and the area in cbArea, while any other id is read directly from Objects_pnts.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))

        ' The Finally closes conn whenever the sub ends, including an early Return on Cancel or an
        ' exception no inner Catch handles, because every step opens conn itself.
        Try
        For Each iOIDIt In iOIDs

            Dim iOID As Integer = iOIDIt
            Dim sProfName As String = CStr(cbObject.SelectedItem)
            ' The area from cbArea is used for every id in the list, both for the lookup and for
            ' the Deleted_data record.
            Dim sArea As String = cbArea.SelectedItem.ToString

            myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") & ": " & sProfName
            Refresh()

            Dim sSQL As String
            Dim da As MySqlDataAdapter
            Dim dt As DataTable
            Dim sType As String
            ' With id 0 the first row matching name and area is taken; if none matches, Rows(0)
            ' throws and, with no Catch here, the exception leaves the sub after the Finally.
            If iOID = 0 Then
                sSQL = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@ShortName And Area=@Area;"
                da = New MySqlDataAdapter(sSQL, conn)
                da.SelectCommand.Parameters.AddWithValue("@ShortName", sProfName)
                da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                iOID = CInt(dt.Rows(0).Item(0))
                sType = CStr(dt.Rows(0).Item(1))
            Else
                ' For a known id the type and short name are read from the row so the status label
                ' and the Deleted_data record show the real name rather than the combo selection.
                sSQL = "SELECT Type, Short_name FROM Objects_pnts WHERE OID=" & iOID & ";"
                da = New MySqlDataAdapter(sSQL, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                sType = CStr(dt.Rows(0).Item(0))
                sProfName = dt.Rows(0).Item(1).ToString
                myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") & ": " & sProfName
                Refresh()
            End If
            ' The SIDs are read from the per-user view before anything is deleted; dt must keep
            ' these rows until the sample deletion below, since that block rebuilds its IN list
            ' from them.
            sSQL = "SELECT SID FROM vSampleValue_" & UserName & " WHERE OID = " & iOID & ";"
            da = New MySqlDataAdapter(sSQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
            Dim bDelSamples As Boolean = False
            ' The prompt appears only when samples exist: Yes also deletes them, No keeps them,
            ' and Cancel leaves the whole sub, so later ids are skipped while earlier ones stay
            ' deleted.
            If dt.Rows.Count > 0 Then
                Select Case MsgBox(LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fExtenzoEdit"))
                    Case Windows.Forms.DialogResult.Yes
                        bDelSamples = True
                    Case Windows.Forms.DialogResult.No
                        bDelSamples = False
                    Case Windows.Forms.DialogResult.Cancel
                        MsgBox(LocRM.GetString("sMsg37_fAdd_Object"), vbInformation, LocRM.GetString("sLbl1_fExtenzoEdit"))
                        Return
                End Select
            End If

            'ZAÈETEK Brisanje objekta
            sSQL = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            ' Each statement runs on its own open and close of conn with no transaction around
            ' them, so every delete that has already run stays in effect if a later one throws.
            Dim cmd As MySqlCommand = New MySqlCommand(sSQL, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            sSQL = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            cmd = New MySqlCommand(sSQL, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            sSQL = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            cmd = New MySqlCommand(sSQL, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            If bDelSamples Then
                'izbriše še vse vrednosti parametrov
                Try
                    ' Builds the IN list from the SIDs, each quoted: SIDs 5 and 9 give "In
                    ' ('5','9'," and Left drops the trailing comma, giving "In ('5','9')". dt is
                    ' never empty here because bDelSamples is only set when rows were found.
                    Dim strSIDs As String = "In ("
                    For i As Integer = 0 To dt.Rows.Count - 1
                        strSIDs &= "'" & dt.Rows(i).Item(0) & "',"
                    Next
                    strSIDs = Strings.Left(strSIDs, Len(strSIDs) - 1) & ")"

                    ' Safe-update mode is switched off before the IN-list deletes and switched
                    ' back on afterwards; the Catch below switches it on again as well.
                    sSQL = "SET SQL_SAFE_UPDATES = 0;"
                    cmd = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                    ' Values go first, then their samples in SampleTab, both selected by the same
                    ' SID list.
                    sSQL = "DELETE FROM ValueTab WHERE SID " & strSIDs & ";"
                    cmd = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                    sSQL = "DELETE FROM SampleTab WHERE SID " & strSIDs & ";"
                    cmd = New MySqlCommand(sSQL, conn)

                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    cmd = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()

                Catch ex As Exception
                    ' On failure the error details and the failing SQL are shown, conn is closed
                    ' if a step left it open, and safe updates are restored; processing then
                    ' continues with the object's other tables.
                    Dim MyVer As New VersionHelper
                    Dim sMoreInfo = "Class: fExtenzoEdit; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, " & "Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & MyVer.GetCurrentVersion
                    Using fmsgb As New fErrorMessage(ex.Message, ex.ToString(), sMoreInfo)
                        fmsgb.ShowDialog()
                    End Using
                    If conn.State = ConnectionState.Open Then conn.Close()

                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    cmd = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()
                End Try
            End If

            'izbriši iz mape Object_data
            sSQL = "SELECT ODID FROM Objects_data WHERE OID = " & iOID & ";"
            ' Objects_data rows are collected by ODID and removed in one IN-list delete; with no
            ' rows nothing is executed.
            da = New MySqlDataAdapter(sSQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                Dim strODIDs As String = "In ("
                For i As Integer = 0 To dt.Rows.Count - 1
                    strODIDs &= "'" & dt.Rows(i).Item(0) & "',"
                Next
                strODIDs = Strings.Left(strODIDs, Len(strODIDs) - 1) & ")"

                sSQL = "DELETE FROM Objects_data WHERE ODID " & strODIDs & ";"
                cmd = New MySqlCommand(sSQL, conn)

                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End If

            'dodano pozneje za geologijo
            sSQL = "SELECT LID FROM ParamObjectLimit WHERE OID = " & iOID & ";"
            ' ParamObjectLimit rows are handled the same way, collected by LID and deleted in one
            ' statement when any exist.
            da = New MySqlDataAdapter(sSQL, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                Dim strLIDs As String = "In ("
                For i As Integer = 0 To dt.Rows.Count - 1
                    strLIDs &= "'" & dt.Rows(i).Item(0) & "',"
                Next
                strLIDs = Strings.Left(strLIDs, Len(strLIDs) - 1) & ")"

                sSQL = "DELETE FROM ParamObjectLimit WHERE LID " & strLIDs & ";"

                cmd = New MySqlCommand(sSQL, conn)

                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End If

            ' Holds the links whose files will be removed; they are chosen before the Documents
            ' rows are deleted, because the relation check counts those rows.
            Dim lFiles2Del As New List(Of String)
            Try
                sSQL = "SELECT Doc_link FROM Documents WHERE OID = " & iOID & ";"
                da = New MySqlDataAdapter(sSQL, conn)
                dt = New DataTable
                dt.Clear()
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    ' The question is asked only when the object has documents; on No the
                    ' Documents rows are still deleted below, but no file is removed.
                    If MsgBox(LocRM.GetString("sMsg2_fDocuLorralinEdit"), vbYesNo, LocRM.GetString("sLbl1_fExtenzoEdit")) = vbYes Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            ' AndAlso runs the relation check only for files found on the server;
                            ' a link qualifies when it exists and is not shared with another
                            ' document row or sample.
                            If CheckIfFtpFileExists(dt.Rows(i)("Doc_link")) AndAlso CheckIfFileIsRelatedToOtherObject(dt.Rows(i)("Doc_link")) = False Then
                                'znebi se datoteke
                                lFiles2Del.Add(dt.Rows(i)("Doc_link"))
                            End If
                        Next
                    End If
                End If

                sSQL = "SET SQL_SAFE_UPDATES = 0;"
                cmd = New MySqlCommand(sSQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

                sSQL = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                cmd = New MySqlCommand(sSQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                cmd = New MySqlCommand(sSQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()

                ' The files go only after their Documents rows are gone.
                For Each sFile As String In lFiles2Del
                    DeleteFile(sFile)
                Next
            Catch ex As Exception
                ' An error in the lookup, the deletes or the file removal is shown and safe
                ' updates are restored; files not yet deleted stay on the server.
                Dim MyVer As New VersionHelper
                Dim sMoreInfo = "Class: fExtenzoEdit; Sub: DeleteObj, DELETE FROM Documents, " & "Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & MyVer.GetCurrentVersion
                Using fmsgb As New fErrorMessage(ex.Message, ex.ToString(), sMoreInfo)
                    fmsgb.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then conn.Close()

                sSQL = "SET SQL_SAFE_UPDATES = 1;"
                cmd = New MySqlCommand(sSQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End Try

            ' The table list and the column value '<all>' are fixed text, the timestamp is
            ' formatted on the client, and Record holds the object's short name.
            sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) " _
                                & "VALUES ( @myUser, @Area, '" & "Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents" & "', '" _
                                & "<all>" & "', @Record, '" & Microsoft.VisualBasic.Format(Now, "yyyy-MM-dd HH:mm:ss") & "' );"
            cmd = New MySqlCommand(sSQL, conn)
            cmd.Parameters.AddWithValue("@myUser", UserName)
            cmd.Parameters.AddWithValue("@Area", sArea)
            cmd.Parameters.AddWithValue("@Record", sProfName)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' An area and type pair is added for every deleted object, so deleting several objects
            ' of one type in one area adds the same pair several times.
            Dim ListEdited As List(Of String) = New List(Of String)
            ListEdited.Add(sArea)
            ListEdited.Add(sType)
            sAreasEdited.Add(ListEdited)

            'Vkljuèi na spisek monitoringov
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

            ' The status text is updated once the object is fully processed, before the next id
            ' starts.
            myStatusLabel.Text = LocRM.GetString("sMsg14_fHGEdit")
            Refresh()
        Next
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes one remote file and returns "ok" or "error"; errors are shown in a dialog instead of
    ''' being thrown, and DeleteObj ignores the returned string.
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String

        If sFTPType.ToLower = "ftp" Then
            ' In the FTP branch fileuri is used as the complete request URI, whereas the SFTP
            ' branch below treats it as a path under sFTPSubDir.
            Dim _request As FtpWebRequest = WebRequest.Create(fileuri)

            Try
                With _request
                    .Method = WebRequestMethods.Ftp.DeleteFile
                    ' NETWORK CREDENTIALS
                    .Credentials = New Net.NetworkCredential(sFTPUserName, sFTPPassword)
                    .UsePassive = True
                End With

                Dim _resp As FtpWebResponse = _request.GetResponse
                _resp.Close()
                _resp.Dispose()
                ' Aborting after the response is closed ends the request and releases its
                ' connection.
                _request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim MyVer As New VersionHelper
                Dim sMoreInfo = "Class: fExtenzoEdit; Sub: DeleteFile, " & "FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & MyVer.GetCurrentVersion
                Using fmsgb As New fErrorMessage(ex.Message, ex.ToString(), sMoreInfo)
                    fmsgb.ShowDialog()
                End Using
                _request.Abort()
                Return "error"
            End Try
        Else

            Try
                ' The SFTP path is "/" followed by sFTPSubDir and fileuri joined directly, so any
                ' separator between them must already be part of one of those values.
                Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)

                    sftp.Connect()
                    sftp.DeleteFile("/" & sFTPSubDir & fileuri)

                    sftp.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim MyVer As New VersionHelper
                Dim sMoreInfo = "Class: fExtenzoEdit; Sub: DeleteFile, " & "FileUri: " & fileuri & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & MyVer.GetCurrentVersion
                Using fmsgb As New fErrorMessage(ex.Message, ex.ToString(), sMoreInfo)
                    fmsgb.ShowDialog()
                End Using
                Return "error"
            End Try
        End If

    End Function

    ''' <summary>
    ''' For FTP, the file is reported missing only when SIZE fails with 550
    ''' (ActionNotTakenFileUnavailable). Any other WebException still returns True. For SFTP,
    ''' a missing folder counts as a missing file; connection and other listing errors reach the
    ''' caller.
    ''' </summary>
    Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        ' The FTP branch asks the server for the file's size; a successful reply means the file
        ' exists.
        If sFTPType.ToLower = "ftp" Then
            Dim request = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True

            Try

                Dim response As FtpWebResponse = request.GetResponse()
                response.Close()
                response.Dispose()
                request.Abort()
            Catch ex As WebException
                Dim response = DirectCast(ex.Response, FtpWebResponse)

                If response IsNot Nothing AndAlso FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                    response.Close()
                    response.Dispose()
                    request.Abort()
                    Return False
                Else

                    If response IsNot Nothing Then
                        response.Close()
                        response.Dispose()
                    End If
                    request.Abort()
                End If


            End Try

            Return True
        Else
            ' The SFTP branch lists the parent folder and looks for the file name in it; on
            ' Windows Path.GetDirectoryName returns backslashes, so they are turned into slashes.
            ' For example, with sFTPSubDir "root/" and "docs/a/x.pdf" it lists "/root/docs/a" and
            ' looks for "x.pdf".
            Using sftp As SftpClient = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)

                sftp.Connect()
                Dim ff As IEnumerable(Of Renci.SshNet.Sftp.ISftpFile)
                Try
                    ff = sftp.ListDirectory("/" & sFTPSubDir & Path.GetDirectoryName(fileUri).Replace("\", "/"))
                Catch ex As Renci.SshNet.Common.SftpPathNotFoundException
                    ' Returning inside the Using still disposes the client.
                    Return False
                End Try
                Dim dc As List(Of Renci.SshNet.Sftp.SftpFile) = ff.Cast(Of Renci.SshNet.Sftp.SftpFile).ToList
                Dim lc As List(Of String) = New List(Of String)

                For Each dd In dc
                    lc.Add(dd.Name)

                Next

                sftp.Disconnect()

                ' Distinct does not change the result of Contains; the name comparison uses
                ' default string equality, so it is case-sensitive.
                lc = lc.Distinct.ToList()
                If lc.Contains(Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False

                End If

            End Using
        End If

    End Function

    ''' <summary>
    ''' Returns True when the link is shared, meaning more than one Documents row (the deleted
    ''' object's own row counts as one) or any sample value in the per-user geology-document view;
    ''' each True result is preceded by a warning box.
    ''' </summary>
    Private Function CheckIfFileIsRelatedToOtherObject(ByVal sDoc_link As String) As Boolean
        'Poišèi koliko ima datoteka v Documents vec.
        Dim sSQL As String = "SELECT DID, Doc_link FROM Documents WHERE Doc_link = @DocLink;"
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
        Dim dt As DataTable = New DataTable
        dt.Clear()
        da.Fill(dt)


        If dt.Rows.Count > 1 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return True
        End If

        'Poišèi koliko ima datoteka pri vzorcih vec.
        sSQL = "SELECT SID, Value FROM vSampleGeolDok_" & UserName & " WHERE Value = @DocLink;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@DocLink", sDoc_link)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)


        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("sMsg3_fDynamoEdit"), vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' Builds a grid whose row 0 holds one combo cell per import column for choosing its parameter,
    ''' followed by the imported rows as read-only data; the first data row is used to preselect
    ''' each combo.
    ''' </summary>
    Private Sub FillDgvImportExten(ByVal dgvImport As DataGridView, ByVal dtImportTable As DataTable)
        dgvImport.DataSource = Nothing
        dgvImport.Rows.Clear()
        dgvImport.Columns.Clear()

        dgvImport.EditMode = DataGridViewEditMode.EditOnEnter

        Dim foundRows() As DataRow
        Dim sParam As String
        Dim sUnit As String
        For c As Integer = 0 To dtImportTable.Columns.Count - 1
            dgvImport.Columns.Add("Col" & c + 1, "")
            dgvImport.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Row 0 is created first so the data rows below start at grid row 1, which is why data row
        ' r goes to grid row r + 1.
        dgvImport.Rows.Add(1)

        For Col As Integer = 0 To dtImportTable.Columns.Count - 1
            ' The default text cells of row 0 are replaced with combo cells, which the next loop
            ' fills with the choices.
            Dim cbCell As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            dgvImport.Rows(0).Cells(Col) = cbCell
        Next

        For Col As Integer = 0 To dtImportTable.Columns.Count - 1
            Dim cbCell As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            ' The cell placed in row 0 is read back, so the newly created instance on the line
            ' above is never used.
            cbCell = dgvImport.Rows(0).Cells(Col)
            cbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("myName"))
            cbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("myDateTime"))

            ' dtParameters must contain a 'displacement' row and a 'Zero_flag' row, otherwise
            ' foundRows(0) throws; a null Unit_soil yields an item like "Name ()".
            foundRows = dtParameters.Select("Uni_name = 'displacement'")
            sParam = foundRows(0).Item("Param_name")
            If Not IsDBNull(foundRows(0).Item("Unit_soil")) Then
                sUnit = foundRows(0).Item("Unit_soil")
            Else
                sUnit = ""
            End If

            cbCell.Items.Add(sParam & " (" & sUnit & ")")

            foundRows = dtParameters.Select("Uni_name = 'Zero_flag'")
            sParam = foundRows(0).Item("Param_name")
            cbCell.Items.Add(sParam)

            cbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("ValueType"))
            cbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Method"))
            cbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Geology"))
            cbCell.Items.Add(PublicSubsFcsVars.LocRM.GetString("Description"))

        Next

        For r As Integer = 0 To dtImportTable.Rows.Count - 1

            dgvImport.Rows.Add(1)
            For c As Integer = 0 To dtImportTable.Columns.Count - 1
                ' Each imported value is copied into the grid cell unchanged, one grid row per
                ' imported row.
                dgvImport.Rows(r + 1).Cells(c).Value = dtImportTable.Rows(r).Item(c)
            Next
            dgvImport.Rows(r + 1).ReadOnly = True
        Next

        For Col As Integer = 0 To dtImportTable.Columns.Count - 1
            Dim cbCell As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            cbCell = dgvImport.Rows(0).Cells(Col)

            Dim bFound As Boolean = False
            Dim sFoundValue As String = ""
            For i = 0 To cbCell.Items.Count - 1
                ' The first data row's value, lowercased, is compared with each choice in list
                ' order, and the first choice that contains it, is contained in it or equals it
                ' wins. For example, the header "displacement" matches "Displacement (mm)". When
                ' the import table has no rows the value is "", which every item contains, so item
                ' 0 is chosen.
                Dim sCBValue As String = If(dtImportTable.Rows.Count > 0, dgvImport.Rows(1).Cells(Col).Value.ToString.ToLower, "")
                If cbCell.Items.Item(i).ToString.ToLower.Contains(sCBValue) Or sCBValue.Contains(cbCell.Items.Item(i).ToString.ToLower) _
                Or cbCell.Items.Item(i).ToString.ToLower = sCBValue Then
                    sFoundValue = cbCell.Items.Item(i).ToString
                    bFound = True
                    Exit For
                End If
            Next
            If bFound Then cbCell.Value = sFoundValue Else cbCell.Value = cbCell.Items.Item(0) 'ali vizualiziraj iskani parameter ali prvo možnost
        Next

        ' The row headers label row 0 as the parameter row and row 1 as the header row; the second
        ' label is set only when row 1 exists.
        dgvImport.Rows(0).HeaderCell.Value = PublicSubsFcsVars.LocRM.GetString("Parameter")
        If dtImportTable.Rows.Count > 0 Then dgvImport.Rows(1).HeaderCell.Value = PublicSubsFcsVars.LocRM.GetString("Header")

        dgvImport.RowHeadersWidth = 80
        dgvImport.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Resizing is disabled so the fixed height of 12 is kept.
        dgvImport.ColumnHeadersHeight = 12

    End Sub


End Class
