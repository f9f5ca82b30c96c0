Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class fBHinfo

    ''' <summary>
    ''' Stáhne soubory jeden po druhém do downDirect (DownloadFile), po každém posune ProgressBar1;
    ''' nakonec předá client_DownloadCompleted (stav, tlačítko btUploadDoc) a ukáže náhled prvního řádku dgvImages.
    ''' </summary>
    Private Async Sub DownloadAsync(ByVal fileURIs As List(Of String), ByVal downDirect As String)
        For Each sURI As String In fileURIs
            Await Task.Run(Function() DownloadFile(sURI, Path.Combine(downDirect, sURI.Substring(sURI.LastIndexOf("/") + 1))))
            ProgressBar1.Increment(1)
        Next
        client_DownloadCompleted(Nothing, Nothing)
        Try
            pbBHinfo.Image = myGetImage(dgvImages.Rows(0).Cells(3).Value)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Načte typy monitoringu oblasti s formuláři, které je zapisují a čtou, do dtTypMon.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)
        Dim da As New MySqlDataAdapter("SELECT myType, FormWrite, FormRead FROM `vTypMon_" & UserName.Replace("`", "``") & "` WHERE Area = @Area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dtTypMon = New DataTable
        da.Fill(dtTypMon)
    End Sub

End Class
