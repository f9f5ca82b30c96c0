' Checks an import against what the database and file server already hold. One routine reads the
' column roles chosen in the first row of the import grid. It looks up the listed objects in
' Objects_pnts and then fetches their samples from the user's vSampleValue view. It marks every
' grid cell whose object, timestamp and parameter already exist. Another routine checks the PDF
' grid for empty second-column cells and duplicate file names, and asks CheckIfFtpFileExists
' whether each file is already on the server. It prompts the user and records the answer in the
' first column. Both routines read form state: the grids, the area/type/tube/mouth combo boxes,
' the open connection and the FTP settings.
Imports System.Net
Imports MySql.Data.MySqlClient

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns how many value cells in dgvImportData already have a matching sample in the
    ''' database, and highlights each such cell in light yellow italics. Row 0 holds the column-role
    ''' labels. Data rows run from RadekStart to Rows.Count - 2, so the grid's last row is never
    ''' read. When the header checkbox is ticked, the start moves to row 2 so a header line in the
    ''' data is skipped.
    ''' </summary>
    Private Function KontrolaObjektDatumParamVsDB() As Integer
        Dim ObjektColumnNum As Integer = 0
        Dim DatumColumnNum As Integer = 0
        Dim CasColumnNum As Integer = 0

        Dim RadekStart As Integer = 1

        Dim ocas As New System.Windows.Forms.DataGridViewComboBoxCell
        Dim pocet As Integer = 0

        If chbHeader.Checked Then
            RadekStart = 2
        End If


        ' A column is chosen when its row-0 label contains the localized object label, compared
        ' case-insensitively. The first match wins, and if no column matches, the index stays 0.
        For i = 0 To dgvImportData.Columns.Count - 1
            ocas = dgvImportData.Rows.Item(0).Cells(i)
            If Not IsNothing(ocas.Value) Then
                If ocas.Value.ToString.ToLower.Contains(LocRM.GetString("myObject").ToLower) Then
                    ObjektColumnNum = i
                    Exit For
                End If
            End If
        Next

        ' The same search is run for the date label and then the time label. A role that no column
        ' matches also falls back to column 0.
        For i = 0 To dgvImportData.Columns.Count - 1
            ocas = dgvImportData.Rows.Item(0).Cells(i)
            If Not IsNothing(ocas.Value) Then
                If ocas.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) Then
                    DatumColumnNum = i
                    Exit For
                End If
            End If
        Next

        For i = 0 To dgvImportData.Columns.Count - 1
            ocas = dgvImportData.Rows.Item(0).Cells(i)
            If Not IsNothing(ocas.Value) Then
                If ocas.Value.ToString.ToLower.Contains(LocRM.GetString("myTime").ToLower) Then
                    CasColumnNum = i
                    Exit For
                End If
            End If
        Next

        Dim ObjectList As New List(Of String)
        For i = RadekStart To dgvImportData.Rows.Count - 2
            ObjectList.Add(dgvImportData.Rows(i).Cells(ObjektColumnNum).Value)
        Next

        'Odebrání duplicit
        Dim NoDuplicateList As New List(Of String)
        ' Each distinct object name becomes one @objN parameter, so repeated rows do not lengthen
        ' the IN list.
        NoDuplicateList = ObjectList.Distinct.ToList

        Dim sselect As String = "In ("

        For i = 0 To NoDuplicateList.Count - 1
            sselect = sselect & "@obj" & i & ", "
        Next

        ' Drops the trailing comma and space: with two objects, "In (@obj0, @obj1, " becomes "In
        ' (@obj0, @obj1)".
        sselect = Strings.Left(sselect, Len(sselect) - 2) & ")"

        Dim sSQL As String = "SELECT OID, Short_name FROM Objects_pnts" &
                             " WHERE Short_name " & sselect & " AND Area = @area AND Type = @type AND Tube = @tube AND Mouth = @mouth;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        For i = 0 To NoDuplicateList.Count - 1
            ' An empty object cell is sent as an empty string rather than Nothing.
            da.SelectCommand.Parameters.AddWithValue("@obj" & i, If(NoDuplicateList(i), ""))
        Next
        da.SelectCommand.Parameters.AddWithValue("@area", Convert.ToString(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@type", Convert.ToString(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@tube", Convert.ToString(cbTunnelTube.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@mouth", Convert.ToString(cbTunnelMouth.SelectedItem))
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        Dim bPostojiObjekt As Boolean = False

        If dt.Rows.Count > 0 Then
            bPostojiObjekt = True
        End If

        ' Samples are fetched only when at least one object point matches the selected area, type,
        ' tube and mouth. Otherwise nothing is highlighted and 0 is returned.
        If bPostojiObjekt Then

            sselect = "In ("

            For i = 0 To dt.Rows.Count - 1
                sselect += "@oid" & i & ", "
            Next

            sselect = Strings.Left(sselect, Len(sselect) - 2) & ")"


            ' The view name is built from UserName, while the OIDs, area and type are passed as
            ' parameters. The OIDs are those returned by the first query.
            sSQL = "SELECT OID, Object, myDate, Parameter FROM vSampleValue_" & UserName &
                   " WHERE OID " & sselect & " AND Area = @area AND myType = @type;"

            da = New MySqlDataAdapter(sSQL, conn)
            For i = 0 To dt.Rows.Count - 1
                da.SelectCommand.Parameters.AddWithValue("@oid" & i, dt.Rows(i)("OID"))
            Next
            da.SelectCommand.Parameters.AddWithValue("@area", Convert.ToString(cbArea.SelectedItem))
            da.SelectCommand.Parameters.AddWithValue("@type", Convert.ToString(cbMonit.SelectedItem))
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                For i = RadekStart To dgvImportData.Rows.Count - 2
                    For t = 0 To dgvImportData.Columns.Count - 1

                        Dim olocvalue As New System.Windows.Forms.DataGridViewComboBoxCell
                        olocvalue = dgvImportData.Rows.Item(0).Cells(t)
                        If Not IsNothing(olocvalue.Value) Then
                            ' Columns whose label exactly equals the object, MetPoint, date, time
                            ' or comment label, or the sLbl13 option label, are skipped. Every
                            ' other column is treated as a parameter named by its label.
                            If olocvalue.Value.ToString.ToLower = LocRM.GetString("myObject").ToLower OrElse
                                olocvalue.Value.ToString.ToLower = LocRM.GetString("MetPoint").ToLower OrElse
                                olocvalue.Value.ToString.ToLower = LocRM.GetString("myDate").ToLower OrElse
                                olocvalue.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower OrElse
                                olocvalue.Value.ToString.ToLower = "comment" Then
                            ElseIf olocvalue.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                            Else
                                Dim odata() As DataRow
                                Dim sdatetime As String

                                ' The date and time cells are joined with a space, parsed by CDate
                                ' and reformatted as yyyy-MM-dd HH:mm:ss so they can be compared
                                ' with myDate in the filter below.
                                sdatetime = Format(CDate(dgvImportData.Rows(i).Cells(DatumColumnNum).Value & " " & dgvImportData.Rows(i).Cells(CasColumnNum).Value), "yyyy-MM-dd HH:mm:ss")

                                ' Single quotes are doubled so that a name such as O'B stays valid
                                ' inside the DataTable filter expression.
                                odata = dt.Select("Object = '" & Convert.ToString(dgvImportData.Rows(i).Cells(ObjektColumnNum).Value).Replace("'", "''") &
                                                  "' AND myDate = '" & sdatetime &
                                                  "' AND Parameter = '" & olocvalue.Value.ToString.Replace("'", "''") & "'")

                                If odata.Count > 0 Then
                                    dgvImportData.Rows(i).Cells(t).Style.BackColor = Color.LightYellow
                                    Dim Font As New Font(dgvImportData.Font, FontStyle.Italic)
                                    dgvImportData.Rows(i).Cells(t).Style.Font = Font
                                    pocet += 1
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        End If

        Return pocet
    End Function

    ''' <summary>
    ''' Returns False when the PDF list should not be saved as it stands. When rows exist, every row
    ''' needs a value in column 1 and the file names in column 2 must be distinct. When there are no
    ''' rows and sTyp is "kontrola", the user must confirm continuing without files. Each listed
    ''' file is then checked on the server.
    ''' </summary>
    Private Function KontrolaPDFlist(ByVal sTyp As String) As Boolean
        Dim bKontrola As Boolean = True

        If dgvImportPDFs.Rows.Count > 0 Then
            For i = 0 To dgvImportPDFs.Rows.Count - 1
                If IsNothing(dgvImportPDFs.Rows(i).Cells(1).Value) OrElse dgvImportPDFs.Rows(i).Cells(1).Value = "" Then
                    bKontrola = False
                End If

                ' The first row with an empty column 1 shows the message and ends the check at
                ' once, before duplicates or the server are examined.
                If bKontrola = False Then
                    MsgBox(LocRM.GetString("sMsg50_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
                    Return False
                End If
            Next

            Dim scolumn1 As New List(Of String)
            For i = 0 To dgvImportPDFs.Rows.Count - 1
                scolumn1.Add(dgvImportPDFs.Rows(i).Cells(2).Value)
            Next

            Dim NoDuplicateList As New List(Of String)
            NoDuplicateList = scolumn1.Distinct.ToList

            ' A duplicate name only sets the result to False; the server check below still runs
            ' and may still prompt.
            If scolumn1.Count <> NoDuplicateList.Count Then
                MsgBox(LocRM.GetString("sMsg36_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
                bKontrola = False
            End If

        Else
            If sTyp = "kontrola" Then
                If MsgBox(LocRM.GetString("sMsg35_fConvergence"), vbYesNo, LocRM.GetString("sLbl1_fConvergence")) = vbNo Then
                    bKontrola = False
                End If
            End If
        End If

        'kontrola jestli soubor je na serveru
        If dgvImportPDFs.Rows.Count > 0 Then
            Dim sActualFTPFolderName As String = PublicSubsFcsVars.GetActualFTPFolderName("Konvergence")

            For i = 0 To dgvImportPDFs.Rows.Count - 1
                ' Column 0 ends up True for a file that is on the server and that the user agreed
                ' to, and False for a file that is not there. Answering No stops the loop and
                ' leaves column 0 of later rows unchanged.
                If CheckIfFtpFileExists(sFTPLinq & sActualFTPFolderName & "/" & dgvImportPDFs.Rows(i).Cells(2).Value) Then
                    If dgvImportPDFs.Rows(i).Cells(0).Value = False Then
                        If MsgBox(LocRM.GetString("myFile") & ": " & dgvImportPDFs.Rows(i).Cells(2).Value & " " & LocRM.GetString("sMsg37_fConvergence"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fConvergence")) = vbNo Then
                            bKontrola = False
                            Exit For
                        Else
                            dgvImportPDFs.Rows(i).Cells(0).Value = True
                        End If
                    End If
                Else
                    dgvImportPDFs.Rows(i).Cells(0).Value = False
                End If
            Next
        End If

        Return bKontrola
    End Function


    ''' <summary>
    ''' Returns whether fileUri exists. When sFTPType is "ftp" it sends an FTP SIZE request;
    ''' otherwise it lists the directory over SFTP.
    ''' </summary>
    Public Function CheckIfFtpFileExists(fileUri As String) As Boolean
        ' This function expects fileUri to be in format:
        ' ftp://server/path/to/file.ext

        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = WebRequest.Create(fileUri)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            request.Method = "SIZE"
            request.UsePassive = True

            Try
                Dim response As FtpWebResponse = request.GetResponse()
                response.Close()
                response.Dispose()
                request.Abort()

                Return True
            Catch ex As WebException
                Dim response As FtpWebResponse = ex.Response
                ' A failure with no server reply counts as the file existing.
                If response Is Nothing Then
                    request.Abort()
                    Return True
                End If
                ' Only status 550 (file unavailable) gives False. Any other error status falls
                ' through to the True below.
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
            ' Here sFTPLinq is the host. The directory listed is sFTPSubDir followed by the
            ' directory part of fileUri, whose backslash separators from GetDirectoryName are
            ' turned into forward slashes.
            Using client = New Renci.SshNet.SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                client.Connect()

                Dim files = client.ListDirectory("/" & sFTPSubDir & IO.Path.GetDirectoryName(fileUri).Replace("\", "/")) 'ziskani vsech souboru v adresari

                Dim filesList = files.Cast(Of Renci.SshNet.Sftp.SftpFile).ToList

                Dim scolumn1 As New List(Of String)
                For Each file In filesList
                    scolumn1.Add(file.Name)
                Next

                client.Disconnect()

                'Odebrání duplicit
                scolumn1 = scolumn1.Distinct.ToList

                ' The match is an exact, case-sensitive comparison with the last path segment of
                ' fileUri.
                If scolumn1.Contains(IO.Path.GetFileName(fileUri)) Then
                    Return True
                Else
                    Return False
                End If
            End Using

        End If


    End Function

End Class
