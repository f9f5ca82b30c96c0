Imports System.IO
Imports System.Net

Partial Public Class fInklino

    ''' <summary>
    ''' Stáhne soubory z FTP (celá URI) jeden po druhém do downDirect, po každém posune myProgressBar;
    ''' nakonec ukáže náhled prvního řádku dgvImages.
    ''' </summary>
    Private Async Sub DownloadAsync(ByVal fileURIs As List(Of String), ByVal downDirect As String)
        ' Maximum equals the file count, and one increment follows each file, failed or not, so
        ' the bar fills exactly at the end.
        myProgressBar.Maximum = fileURIs.Count
        For Each sURI As String In fileURIs
            Try
                ' The blocking FTP transfer runs on a pool thread, and the awaited continuation
                ' carries on updating the form's controls one file at a time.
                Await Task.Run(Sub()
                                   Dim request As FtpWebRequest = DirectCast(WebRequest.Create(sURI), FtpWebRequest)
                                   request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                                   request.Method = WebRequestMethods.Ftp.DownloadFile
                                   request.UsePassive = True
                                   ' The local name is the text after the last "/" of the URI, so
                                   ' ".../data/a.jpg" becomes downDirect\a.jpg; File.Create
                                   ' overwrites an existing file.
                                   Using oStream As Stream = request.GetResponse().GetResponseStream(), oFile As Stream = File.Create(Path.Combine(downDirect, sURI.Substring(sURI.LastIndexOf("/") + 1)))
                                       oStream.CopyTo(oFile)
                                   End Using
                               End Sub)
            Catch ex As Exception
                Dim vh As New VersionHelper
                ' A failed file shows a modal error dialog, and then the loop moves on to the next
                ' URI.
                Using oErrForm As New fErrorMessage(ex.Message, ex.ToString, "Class: fInklino; Sub: DownloadAsync, FileUri: " & sURI & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                    oErrForm.ShowDialog()
                End Using
            End Try
            myProgressBar.Increment(1)
        Next
        myProgressBar.Value = 0
        myStatusLabel.Text = LocRM.GetString("sMsg2_fExportGeolDok")
        Try
            ' With no rows in dgvImages the exception is swallowed and the preview stays
            ' unchanged.
            pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)
        Catch ex As Exception
        End Try
    End Sub

End Class
