' Downloads an update installer over HTTPS into a given file path while showing percentage
' progress, and falls back to a second URL if the first attempt fails. The constructor stores both
' URLs and the target path. The Load handler sets the captions and resets the bar, and the Shown
' handler then runs the download on the UI thread. The dialog closes with OK on success. Otherwise
' it deletes any partial file, shows an error dialog and closes with Cancel.
Imports System.IO
Imports System.Net

Public Class fUpdateDownloadProgress
    Private primaryUrl As String
    Private alternativeUrl As String
    ''' <summary>
    ''' Target file, recreated by each download attempt and deleted when an attempt fails.
    ''' </summary>
    Private MSIFilePath As String

    Public Sub New(sPrimaryUrl As String, sAlternativeUrl As String, sMSIFilePath As String)
        InitializeComponent()

        primaryUrl = sPrimaryUrl
        alternativeUrl = sAlternativeUrl
        MSIFilePath = sMSIFilePath
    End Sub

    Private Sub fUpdateDownloadProgress_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fUpdateDownloadProgress")
        Label1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl1_fUpdateDownloadProgress") & ": " & PublicSubsFcsVars.LocRM.GetString("sLbl2_fUpdateDownloadProgress")

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Shown fires once the form is visible, so the progress bar is on screen before the blocking
    ''' download starts.
    ''' </summary>
    Private Sub fUpdateDownloadProgress_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            If TryDownload(primaryUrl) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            ElseIf Not String.IsNullOrWhiteSpace(alternativeUrl) Then
                ' Resets the bar so the fallback attempt starts from zero.
                ProgressBar1.Value = 0
                If TryDownload(alternativeUrl) Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ' Failure is raised as an exception so the Catch block handles cleanup, error
                    ' display and Cancel in one place.
                    Throw New WebException("Update download failed.")
                End If
            Else
                Throw New WebException("Update download failed.")
            End If
        Catch ex As Exception
            Try
                ' The inner Try ignores deletion errors so the error dialog is still shown.
                If File.Exists(MSIFilePath) Then
                    File.Delete(MSIFilePath)
                End If
            Catch
            End Try
            Dim subName As String = "Class: fUpdateDownloadProgress; " & "Sub: fUpdateDownloadProgress_Shown, Area: " & PublicSubsFcsVars.AreaName & ", User: " & PublicSubsFcsVars.UserName & PublicSubsFcsVars.getMacAddressHostName()
            Using ferror As New fErrorMessage(ex.Message, ex.ToString, subName)
                ferror.ShowDialog()
            End Using
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for an absolute HTTPS URL on an allowed host with a 200 response, a byte
    ''' count matching any declared length, and a non-empty file.
    ''' </summary>
    Private Function TryDownload(url As String) As Boolean
        If String.IsNullOrWhiteSpace(url) Then
            Return False
        End If

        Try
            Dim downloadUri As Uri = Nothing
            If Not Uri.TryCreate(url, UriKind.Absolute, downloadUri) Then
                Return False
            End If

            If downloadUri.Scheme <> Uri.UriSchemeHttps OrElse Not VersionHelper.IsAllowedUpdateHost(downloadUri.Host) Then
                Return False
            End If

            Dim req = VersionHelper.CreateUpdateRequest(downloadUri)
            req.Method = "GET"

            Using resp As HttpWebResponse = req.GetResponse()
                If resp.StatusCode <> HttpStatusCode.OK Then
                    Return False
                End If

                Dim totalLength As Long = resp.ContentLength
                Using responseStream = resp.GetResponseStream()
                    Using fileStream As New FileStream(MSIFilePath, FileMode.Create, FileAccess.Write, FileShare.None)
                        ' The upper bound &H13FFF gives an array of 81,920 bytes.
                        Dim chunk(&H13FFF) As Byte
                        Dim totalBytesRead As Long = 0
                        While True
                            Dim readBytes = responseStream.Read(chunk, 0, chunk.Length)
                            If readBytes <= 0 Then Exit While
                            fileStream.Write(chunk, 0, readBytes)
                            totalBytesRead += readBytes

                            ' ContentLength is -1 when the server sends no length, and then the
                            ' bar does not move.
                            If totalLength > 0 Then
                                ' For example, 40,960 of 163,840 bytes gives 4,096,000 \ 163,840 =
                                ' 25. Math.Min caps the value at 100 if the server sends more
                                ' bytes than it declared.
                                Dim progress = CInt(Math.Min(100L, totalBytesRead * 100L \ totalLength))
                                ProgressBar1.Value = progress
                            End If

                            Me.Refresh()
                            ' Pumps messages so the form stays responsive during the synchronous
                            ' read loop.
                            Application.DoEvents()
                        End While

                        ' Rejects a truncated body. The leftover file is overwritten by the
                        ' fallback attempt or deleted by the caller's Catch.
                        If totalLength > 0 AndAlso totalBytesRead <> totalLength Then
                            Return False
                        End If
                    End Using
                End Using
            End Using

            Return File.Exists(MSIFilePath) AndAlso New FileInfo(MSIFilePath).Length > 0
        Catch
            Try
                If File.Exists(MSIFilePath) Then
                    File.Delete(MSIFilePath)
                End If
            Catch
            End Try
            Return False
        End Try
    End Function
End Class
