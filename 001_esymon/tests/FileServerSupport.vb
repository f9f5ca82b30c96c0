Imports Renci.SshNet

''' <summary>
''' The documents' file server as the login's settings name it (FTPType ftp or sftp): files by their
''' path below the server's root (e.g. "Documents/a.txt"), and the Doc_link that the program keeps for them.
''' </summary>
Friend Class FileServer
    Implements IDisposable
    Private ReadOnly Ftp As Boolean = sFTPType.ToLower = "ftp"
    Private ReadOnly Sftp As SftpClient
    Private ReadOnly Web As New Net.WebClient With {.Credentials = New Net.NetworkCredential(sFTPUserName, sFTPPassword)}

    Sub New()
        If Not Ftp Then Sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword) : Sftp.Connect()
    End Sub

    ''' <summary>The FTP address of the file, or its path below FTPSubDir.</summary>
    Function Link(sPath As String) As String
        Return If(Ftp, sFTPLinq, "/") & sPath
    End Function

    Private Function SftpPath(sPath As String) As String
        Return "/" & sFTPSubDir & "/" & sPath
    End Function

    Sub WriteAllBytes(sPath As String, b As Byte())
        If Ftp Then Web.UploadData(Link(sPath), b) Else Sftp.WriteAllBytes(SftpPath(sPath), b)
    End Sub

    Sub WriteAllText(sPath As String, s As String)
        WriteAllBytes(sPath, Text.Encoding.UTF8.GetBytes(s))
    End Sub

    Function ReadAllText(sPath As String) As String
        Return If(Ftp, Web.DownloadString(Link(sPath)), Sftp.ReadAllText(SftpPath(sPath)))
    End Function

    Function Exists(sPath As String) As Boolean
        If Not Ftp Then Return Sftp.Exists(SftpPath(sPath))
        Try
            Web.DownloadData(Link(sPath))
            Return True
        Catch ex As Net.WebException
            Return False
        End Try
    End Function

    Sub DeleteFile(sPath As String)
        If Not Ftp Then Sftp.DeleteFile(SftpPath(sPath)) : Return
        Dim r = Net.WebRequest.Create(Link(sPath))
        r.Method = Net.WebRequestMethods.Ftp.DeleteFile
        r.Credentials = Web.Credentials
        r.GetResponse().Close()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Sftp?.Dispose()
        Web.Dispose()
    End Sub
End Class
