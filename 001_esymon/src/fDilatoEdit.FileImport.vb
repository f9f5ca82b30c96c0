Imports esymon
Imports System.IO

Partial Public Class fDilatoEdit
    Inherits System.Windows.Forms.Form

#Region "Dilatometry"
    ''' <summary>
    ''' Turns one datalogger file into SQL statements. It finds the object from the file name, reads
    ''' that object's displacement threshold, and picks the parameter names for the area's language.
    ''' It then downloads the file, keeps only readings whose timestamps are not yet in SampleTab,
    ''' and appends INSERT statements to sOutputFile. Failures return text starting with "D:", and
    ''' normal outcomes return text starting with "M:". Every "D:" return happens before anything is
    ''' written to the output file.
    ''' </summary>
    Private Function ReadFileWriteSQL(sFile As String, sOutputFile As String) As String

        Dim sFileName As String = Path.GetFileName(sFile)
        ' The object ID is the 7 characters starting at index 5 of the file name, so
        ' "ABCDE1234567.csv" gives "1234567". A name shorter than 12 characters makes Substring
        ' throw.
        Dim Orig_ID As String = sFileName.Substring(5, 7)

        Dim sqlString As String = "SELECT * FROM Objects_pnts WHERE OrigID = @OrigID AND Area = @Area AND Type = @Type;"
        Dim sdaSel As New MySql.Data.MySqlClient.MySqlDataAdapter(sqlString, conn)
        sdaSel.SelectCommand.Parameters.AddWithValue("@OrigID", Orig_ID)
        sdaSel.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        sdaSel.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        Dim dtsource As New DataTable()
        dtsource.Clear()
        sdaSel.Fill(dtsource)

        ' Zero matches and several matches get the same message, because a reading must attach to
        ' exactly one object.
        If dtsource.Rows.Count <> 1 Then
            Return "D: In the area: " & cbArea.SelectedItem & ", object ID " & Orig_ID & " is either missing or ambiguous for the file " & sFile & "." & vbNewLine & "The file could not be processed."
        End If

        Dim currArea As String = CStr(cbArea.SelectedItem)
        Dim currMon As String = CStr(cbMonit.SelectedItem)
        Dim currStcode As String = dtsource.Rows(0)("Short_name")
        Dim currOID As Integer = dtsource.Rows(0)("OID")

        sqlString = "SELECT * FROM Objects_data WHERE OID = '" & currOID & "' AND Parameter = 'displacement';"
        sdaSel = New MySql.Data.MySqlClient.MySqlDataAdapter(sqlString, conn)
        dtsource = New DataTable()
        dtsource.Clear()
        sdaSel.Fill(dtsource)

        If dtsource.Rows.Count = 0 Then
            Return "D: Treshold value of displacement for object ID " & Orig_ID & " is missing." & vbNewLine & "The file could not be processed."
        End If
        ' Only the first displacement row is used. Its ValPar is later compared with the absolute
        ' value of each new displacement reading.
        Dim dTresh As Double = dtsource.Rows(0)("ValPar") 'value of treshold, where e-mail is send

        ' The area's language is looked up in dtAreaEPSG, which must have a Lang column and a row
        ' for currArea; with no row, rowsSel(0) throws.
        Dim rowsSel As DataRow() = dtAreaEPSG.Select("Area = '" & currArea & "'")
        Dim currLang As String = rowsSel(0)("Lang")

        ' One query loads both parameter kinds, and each kind must then appear exactly once for
        ' that language.
        sqlString = "SELECT * FROM Parameter_" & currLang & " WHERE Uni_name = 'Temp_field' OR Uni_name = 'displacement';"
        sdaSel = New MySql.Data.MySqlClient.MySqlDataAdapter(sqlString, conn)
        dtsource = New DataTable()
        dtsource.Clear()
        sdaSel.Fill(dtsource)

        rowsSel = dtsource.Select("Uni_name = 'displacement'")
        If rowsSel.Count <> 1 Then
            Return "D: Parameter for displacement for language " & currLang & " is missing." & vbNewLine & "The file could not be processed."
        End If
        Dim sDisp As String = rowsSel(0)("Param_name")

        rowsSel = dtsource.Select("Uni_name = 'Temp_field'")
        If rowsSel.Count <> 1 Then
            Return "D: Parameter for field temperature for language " & currLang & " is missing." & vbNewLine & "The file could not be processed."
        End If
        Dim sTemp_field As String = rowsSel(0)("Param_name")

        'downloads data to local disk
        Dim dlFile As String = sDest & sFileName
        ' A stale local copy is removed first; if it cannot be removed, the file is skipped with a
        ' "D:" message.
        Try
            If File.Exists(dlFile) Then File.Delete(dlFile)
        Catch ex As Exception
            Return "D: The local file " & dlFile & " could not be replaced." & vbNewLine & "The file could not be processed."
        End Try
        ' DownloadFile reports success only with the string "ok".
        If DownloadFile(sFile, dlFile) <> "ok" Then
            Return "D: The file " & sFile & " could not be downloaded." & vbNewLine & "The file could not be processed."
        End If

        Dim lChanges As Boolean = False
        ' The output file is opened in append mode, so statements from successive files build up
        ' in one script for WriteFileIntoDB.
        Using sw As New StreamWriter(sOutputFile, True)

        Dim lDates As New List(Of Date)
        Dim dtInput As New DataTable
        dtInput.Columns.AddRange(New DataColumn() {New DataColumn("myDate", GetType(String)),
                                                 New DataColumn("myDisp", GetType(Double)),
                                                 New DataColumn("myTemp", GetType(Double))})

        'loads input data and fills in lis with dates
        Using sr As New StreamReader(dlFile)
            Do While sr.EndOfStream = False
                Dim sLine As String = sr.ReadLine

                If Not String.IsNullOrEmpty(sLine) Then
                    ' Fields are comma-separated: field 0 is the timestamp (quotes stripped),
                    ' field 2 is displacement and field 3 is temperature. A line is skipped if its
                    ' timestamp does not parse or it does not have exactly 5 fields.
                    Dim parts As String() = sLine.Split(",")

                    Dim datTime As Date

                    If Date.TryParse(parts(0).Replace(ControlChars.Quote, ""), datTime) Then
                        If parts.Count = 5 Then 'we want to work only with 5 columns
                            lDates.Add(datTime)

                            Dim newRow As DataRow = dtInput.NewRow
                            ' Timestamps are stored as yyyy-MM-dd HH:mm:ss text, which matches the
                            ' form written into the SQL and can be parsed back by CDate in the
                            ' comparison below.
                            newRow("myDate") = datTime.ToString("yyyy-MM-dd HH:mm:ss")
                            newRow("myDisp") = parts(2)
                            newRow("myTemp") = parts(3)
                            dtInput.Rows.Add(newRow)
                        End If
                    End If
                End If

            Loop
        End Using

        'if no data in file,
        If lDates.Count = 0 Then
            ' A file with no usable lines writes no statements; its local copy is deleted and an
            ' "M:" message is returned.
            sw.Close()
            File.Delete(dlFile)
            Return "M: Empty file."
        End If

        ' The start bound is cut to whole minutes, which only widens the range. For example, an
        ' earliest reading at 10:15:42 gives a start of 10:15:00, which still includes it.
        Dim DateStart As String = lDates.Min.ToString("yyyy-MM-dd HH:mm")
        Dim DateEnd As String = lDates.Max.ToString("yyyy-MM-dd HH:mm:ss")

        ' Fetches the samples already stored for this object in the file's time range; only these
        ' are checked for duplicates.
        sqlString = "SELECT OID, Short_name, myDate FROM SampleTab WHERE OID = " & currOID & " AND Area = @Area AND myType = @Type AND myDate >= @DateStart AND myDate <= @DateEnd;"
        sdaSel = New MySql.Data.MySqlClient.MySqlDataAdapter(sqlString, conn)
        sdaSel.SelectCommand.Parameters.AddWithValue("@Area", currArea)
        sdaSel.SelectCommand.Parameters.AddWithValue("@Type", currMon)
        sdaSel.SelectCommand.Parameters.AddWithValue("@DateStart", DateStart)
        sdaSel.SelectCommand.Parameters.AddWithValue("@DateEnd", DateEnd)
        dtsource = New DataTable()
        dtsource.Clear()
        sdaSel.Fill(dtsource)

        Dim dtNewOnly As DataTable = New DataTable
        ' When nothing is stored in the range, every parsed row counts as new.
        If dtsource.Rows.Count = 0 Then
            dtNewOnly = dtInput.Copy
            lChanges = True
        Else
            dtNewOnly = dtInput.Clone

            'loads only data, that the dates in data source are not filled yet
            If dtsource.Rows.Count > 0 Then
                For i = 0 To dtInput.Rows.Count - 1
                    Dim lFound As Boolean = False
                    For j = 0 To dtsource.Rows.Count - 1
                        ' Each input row is compared with every stored row by parsed date, so a
                        ' reading counts as present only when the timestamps match to the second.
                        If CDate(dtInput.Rows(i)("myDate")) = CDate(dtsource.Rows(j)("myDate")) Then
                            lFound = True
                            Exit For
                        End If
                    Next

                    If Not lFound Then
                        lChanges = True
                        Dim newRow As DataRow = dtNewOnly.NewRow
                        newRow("myDate") = dtInput.Rows(i)("myDate")
                        newRow("myDisp") = dtInput.Rows(i)("myDisp")
                        newRow("myTemp") = dtInput.Rows(i)("myTemp")
                        dtNewOnly.Rows.Add(newRow)
                    End If
                Next
            End If
        End If

        If lChanges Then
            ' Recipients from lvRecipients are added to the form-level lEmails list, which this
            ' method never clears.
            For Each lviResp As ListViewItem In lvRecipients.Items
                lEmails.Add(lviResp.SubItems(1).Text)
            Next

            Dim myWarning As String = ""
            ' The Edited column gets "datalogger" plus the current local time, the same for every
            ' row written in this call.
            Dim userInfo As String = "datalogger, " & Date.Now.ToString

            For i = 0 To dtNewOnly.Rows.Count - 1
                ' Each SampleTab INSERT ends with $$, the delimiter WriteFileIntoDB gives
                ' MySqlScript. The ValueTab INSERTs after it use LAST_INSERT_ID() to link to this
                ' sample, so they must stay directly after it.
                sw.WriteLine("INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate) VALUES (null, '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(currStcode) & "', '" & dtNewOnly.Rows(i)("myDate") & "', '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(currMon) & "', '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(currArea) & "', 'Field Survey, s.r.o.', 'datalogger', " & "'n/a', 'n/a', 'soil', null, '" & userInfo & "', " & currOID & ", '" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & "')$$")

                ' If the displacement text cannot be parsed, no displacement value row is written
                ' and no threshold check is made.
                Dim dblVal As Double? = GetNumberFromString(dtNewOnly.Rows(i)("myDisp"))

                If dblVal.HasValue Then
                    ' Commas are replaced with periods so the number reaches SQL with a decimal
                    ' point whatever the source format.
                    sw.WriteLine("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(sDisp) & "', '=', " & dtNewOnly.Rows(i)("myDisp").ToString.Replace(",", ".") & ", '" & userInfo & "')$$")
                End If

                ' The check uses the absolute value, so with a threshold of 5, a value of -5.2
                ' triggers a warning and 4.9 does not.
                If dblVal.HasValue = True AndAlso Math.Abs(dblVal.Value) >= dTresh Then
                    rtbProgress.AppendText(vbNewLine & "Station number: " & currStcode & " exceeded treshold value for sending a warning message of " & dTresh & " mm on " & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & "." & vbNewLine & "Measured value was " & dblVal & ".")
                    rtbProgress.ScrollToCaret()
                    rtbProgress.Refresh()

                    myWarning = myWarning & "Station number: " & currStcode & " exceeded treshold value for sending a warning message of " & dTresh & " mm on " & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & "." & vbNewLine & "Measured value was " & dblVal & "."
                    myWarning = myWarning & vbNewLine
                End If

                ' Temperature
                dblVal = GetNumberFromString(dtNewOnly.Rows(i)("myTemp"))
                If dblVal.HasValue Then
                    sw.WriteLine("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(sTemp_field) & "', '=', " & dtNewOnly.Rows(i)("myTemp").ToString.Replace(",", ".") & ", '" & userInfo & "')$$")
                End If
            Next

            ' All threshold crossings in this file go out together as one message to each
            ' collected recipient.
            If myWarning.Length > 0 Then SendWarningMessage(lEmails, myWarning, "Warning for area " & currArea)
        End If

        sw.Close()
        End Using
        ' The local download is deleted only after all statements have been written.
        File.Delete(dlFile)
        Return "M: " & sFileName & " was processed."
    End Function

    ''' <summary>
    ''' Rounds dValue to iValid significant digits, using iMoc, the power of ten of the leading
    ''' digit. For 56.78 with 3 digits, iMoc is 1 and rounding to 1 decimal gives 56.8. For 1234.5
    ''' with 2 digits, it divides by 100, rounds to 12 and multiplies back to 1200. For 0.01234 with
    ''' 2 digits, iMoc is -2 and rounding to 3 decimals gives 0.012.
    ''' </summary>
    Private Function RoundValid(dValue As Double, iValid As Byte) As Double
        If dValue = 0 Then Return 0

        Dim iMoc As Integer = Math.Floor(Math.Log10(Math.Abs(dValue)))
        If iMoc > 0 Then
            If iValid > iMoc Then
                Return Math.Round(dValue, iValid - iMoc - 1)
            Else
                Dim dVysl As Double

                dVysl = Math.Round(dValue / Math.Pow(10, iMoc - iValid + 1), 0)
                dVysl = dVysl * Math.Pow(10, iMoc - iValid + 1)

                Return dVysl
            End If
        Else
            ' When iMoc is 0 or below, the decimals needed are the magnitude plus iValid minus 1.
            ' For example, 5.678 with 2 digits rounds to 1 decimal, giving 5.7.
            iMoc = Math.Abs(iMoc) + iValid - 1
            Return Math.Round(dValue, iMoc)
        End If
    End Function


    ''' <summary>
    ''' Sends exception details to a fixed mailbox. Any send failure is swallowed, so error
    ''' reporting never raises an error of its own.
    ''' </summary>
    Private Sub SendErrorMessage(sException As String, sErrorText As String, sInfo As String)

        Dim SmtpMail As New System.Net.Mail.SmtpClient()

        SmtpMail.Host = "smtp.mailservice.example"
        SmtpMail.EnableSsl = True
        SmtpMail.Credentials = New System.Net.NetworkCredential("sender@mailservice.example", "<smtp-password>")
        SmtpMail.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
        ' The timeout is in milliseconds, so each Send waits at most 20 seconds.
        SmtpMail.Timeout = 20000

        Try
            SmtpMail.Send("sender@mailservice.example", "error@mailservice.example", "Error: " & Date.Now.ToString, "Exception: " & vbNewLine & sException & vbNewLine & vbNewLine & "Error text: " & vbNewLine & sErrorText & vbNewLine & vbNewLine & "Additional info: " & vbNewLine & sInfo)
        Catch ex As Exception
            'error occured, but no error message send
        End Try
    End Sub

    ''' <summary>
    ''' Sends the warning to each address separately, so a failure for one recipient does not stop
    ''' delivery to the others.
    ''' </summary>
    Private Sub SendWarningMessage(listOfEmails As List(Of String), sWarning As String, sHeader As String)

        Dim SmtpMail As New System.Net.Mail.SmtpClient()

        SmtpMail.Host = "smtp.mailservice.example"
        SmtpMail.EnableSsl = True
        SmtpMail.Credentials = New System.Net.NetworkCredential("sender@mailservice.example", "<smtp-password>")
        SmtpMail.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
        SmtpMail.Timeout = 20000

        For Each sEmail As String In listOfEmails
            Try
                SmtpMail.Send("sender@mailservice.example", sEmail, sHeader, sWarning)
            Catch ex As Exception
                'email could not be send
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Sends a message to a fixed info mailbox; send failures are ignored.
    ''' </summary>
    Private Sub SendInfoMessage(sMessage As String, sHeader As String)

        Dim SmtpMail As New System.Net.Mail.SmtpClient()

        SmtpMail.Host = "smtp.mailservice.example"
        SmtpMail.EnableSsl = True
        SmtpMail.Credentials = New System.Net.NetworkCredential("sender@mailservice.example", "<smtp-password>")
        SmtpMail.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
        SmtpMail.Timeout = 20000

        Try
            SmtpMail.Send("sender@mailservice.example", "info@mailservice.example", sHeader, sMessage)
        Catch ex As Exception
            'email could not be send
        End Try

    End Sub

    Public Structure myFileList
        Public sName As String
        Public dSize As Double
        Public sDate As String
        Public sLink As String
    End Structure

    ''' <summary>
    ''' Tries the current culture first, then the text with periods changed to commas, then with
    ''' commas changed to periods. It returns Nothing only when all three attempts fail.
    ''' </summary>
    Private Function GetNumberFromString(sInput As String) As Nullable(Of Double)

        Dim dblTemp As Double

        If Double.TryParse(sInput, dblTemp) Then
            Return dblTemp
        Else
            If Double.TryParse(sInput.Replace("."c, ","c), dblTemp) Then
                Return dblTemp
            ElseIf Double.TryParse(sInput.Replace(","c, "."c), dblTemp) Then
                Return dblTemp
            Else
                Return Nothing
            End If
        End If
    End Function

    ''' <summary>
    ''' Downloads fileuri over FTP into filepath and returns "ok" or "error". On failure it shows
    ''' the message in rtbProgress and emails the diagnostics.
    ''' </summary>
    Private Function DownloadFile(fileuri As String, filepath As String) As String
        Dim numPostfix As Integer = 1
        Dim newFilePath As String = filepath

        ' If an existing file cannot be deleted, the loop tries numbered names in turn, such as
        ' "data (1).csv", then "data (2).csv", until a path is free or deletable.
        While File.Exists(newFilePath)
            Try
                File.Delete(newFilePath)
            Catch ex As Exception
                Dim directoryPath As String = Path.GetDirectoryName(filepath)
                Dim fileNameWithoutExtension As String = Path.GetFileNameWithoutExtension(filepath)
                Dim extension As String = Path.GetExtension(filepath)
                newFilePath = Path.Combine(directoryPath, fileNameWithoutExtension & " (" & numPostfix & ")" & extension)
                numPostfix = numPostfix + 1
            End Try
        End While

        Dim ftpRequest As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(fileuri)

        Try
            'nastaveni objektu FtpWebRequest
            ftpRequest.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            ftpRequest.UsePassive = True
            ' The request has no time limit, so a stalled transfer blocks this call.
            ftpRequest.Timeout = System.Threading.Timeout.Infinite 'bez casu

            'zkopirovani souboru ze serveru na disk
            Using stream = ftpRequest.GetResponse().GetResponseStream()
                Using fileStream = IO.File.Create(newFilePath)
                    stream.CopyTo(fileStream)
                End Using
            End Using

            ' Abort releases the FTP request once the copy has finished.
            ftpRequest.Abort()

            Return "ok"
        Catch ex As Exception

            rtbProgress.AppendText(vbNewLine & ex.Message)
            rtbProgress.ScrollToCaret()
            SendErrorMessage(ex.Message, ex.ToString, "DownloadFile")
            ftpRequest.Abort()

            Return "error"
        End Try
    End Function

    ''' <summary>
    ''' Runs the script written by ReadFileWriteSQL, splitting statements on $$. TrimEnd drops the
    ''' line break WriteLine leaves after the last $$.
    ''' </summary>
    Private Sub WriteFileIntoDB(sFile As String)
        Dim myData As String = System.IO.File.ReadAllText(sFile)

        Dim script As New MySql.Data.MySqlClient.MySqlScript(conn)
        script.Query = myData.TrimEnd()
        script.Delimiter = "$$"
        script.Execute()
    End Sub

    ''' <summary>
    ''' An FTP RENAME moves the processed file into the Archive folder beside the source folder. Any
    ''' error is ignored, so a file that cannot be moved stays where it is.
    ''' </summary>
    Private Sub MoveFile2Archive(sFile As String, sSource As String)
        Try
            Dim reqFTP As System.Net.FtpWebRequest
            reqFTP = System.Net.WebRequest.Create(sSource & sFile)

            reqFTP.Method = "RENAME"
            reqFTP.UsePassive = True
            reqFTP.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)
            reqFTP.UsePassive = True
            reqFTP.UseBinary = True
            reqFTP.EnableSsl = False
            reqFTP.RenameTo = "../Archive/" & sFile

            ' Response
            reqFTP.GetResponse()
            reqFTP.Abort()
        Catch ex As Exception
            'file could not be moved
        End Try


    End Sub

    ''' <summary>
    ''' Returns False without contacting anything when the URI scheme is not ftp. Otherwise it
    ''' uploads with STOR and returns True. Errors from UploadFile are not caught here and reach the
    ''' caller.
    ''' </summary>
    Public Shared Function UploadFileToServer(ByVal fileName As String, _
         ByVal serverUri As String) As Boolean

        Dim uriPath As New Uri(serverUri)

        If uriPath.Scheme <> Uri.UriSchemeFtp Then
            Return False
        Else
            Using webClient As New System.Net.WebClient

                webClient.Credentials = New System.Net.NetworkCredential(sFTPUserName, sFTPPassword)

                'Uplods the file to the server
                webClient.UploadFile(serverUri, "STOR", fileName)
            End Using

            Return True
        End If
    End Function

#End Region


End Class
