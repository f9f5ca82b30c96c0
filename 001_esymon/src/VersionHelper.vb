' Checks two configured XML feeds for a newer installer, downloads the chosen MSI through a
' progress dialog, starts it through a command file and exits the application. GetNewVersionUrl
' reads the current version from app settings and asks GetUpdateInfo for each feed, and
' GetUpdateInfo builds its request with CreateUpdateRequest. The URL it returns, together with
' AlternativeVersionUrl, is then passed to DownloadNewVersion. The constructor must run before any
' lookup because it creates the update folder and sets TLS 1.2 for all later requests in the
' process.
Imports System.Configuration
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml

Public Class VersionHelper

    ''' <summary>
    ''' The MSI and the command file both live in this folder, and RunCmdFile uses it as the working
    ''' directory so that their relative names resolve.
    ''' </summary>
    Private UpdatePath As String = Application.LocalUserAppDataPath & "\Update"
    Private MSIFilePath As String = Application.LocalUserAppDataPath & "\Update\eSymon_Installer.msi"
    Private CmdFilePath As String = Application.LocalUserAppDataPath & "\Update\Install.cmd"

    ''' <summary>
    ''' Filled only when both feeds offer the same version, so the download can fall back to the
    ''' second source; every lookup clears it first.
    ''' </summary>
    Public Property AlternativeVersionUrl As String = String.Empty

    Public Sub New()
        If Not IO.Directory.Exists(UpdatePath) Then IO.Directory.CreateDirectory(UpdatePath)
        ' This is a process-wide setting, so it also applies to web requests made outside this
        ' class.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

    Public Function CheckForNewVersion() As Boolean
        ' Runs the full network lookup each time it is called and replaces AlternativeVersionUrl
        ' as a side effect.
        Return GetNewVersionUrl.Length > 0
    End Function

    Public Sub DownloadNewVersion(primaryUrl As String, Optional alternativeUrl As String = "")
        Try
            ' The command file is written and run, and the application closed, only when the
            ' download dialog reports OK.
            If DownloadNewVersionFile(primaryUrl, alternativeUrl) Then
                CreateCmdFile()
                RunCmdFile()
                ExitApplication()
            End If
        Catch ex As Exception
            Dim eM As String = "Class: VersionHelper; Sub: DownloadNewVersion, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName()
            Using er As New fErrorMessage(ex.Message, ex.ToString, eM)
                er.ShowDialog()
            End Using
        End Try
    End Sub

    Public Function GetCurrentVersion() As String
        Return Convert.ToString(ConfigurationManager.AppSettings.Item("Version"))
    End Function

    Public Function GetCurrentVersionDate() As String
        Try
            ' If the Date setting cannot be converted, the raw setting text is returned.
            Return Convert.ToDateTime(ConfigurationManager.AppSettings.Item("Date")).ToString(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
        Catch ex As Exception
            Return ConfigurationManager.AppSettings.Item("Date")
        End Try
    End Function

    Private Class UpdateInfo
        Public Property Version As Version
        Public Property MsiUrl As String
    End Class

    Public Function GetNewVersionUrl() As String
        AlternativeVersionUrl = String.Empty
        Try
            Dim currentVersion As Version = Nothing
            ' An unparsable current version means no update is ever offered.
            If Not Version.TryParse(Convert.ToString(ConfigurationManager.AppSettings.Item("Version")), currentVersion) Then Return String.Empty

            Dim primaryInfoUrl As String = Convert.ToString(ConfigurationManager.AppSettings.Item("VersionUrlNew"))
            Dim alternativeInfoUrl As String = Convert.ToString(ConfigurationManager.AppSettings.Item("VersionUrlAlter"))
            Dim primaryInfo As UpdateInfo = GetUpdateInfo(primaryInfoUrl)
            Dim alternativeInfo As UpdateInfo = GetUpdateInfo(alternativeInfoUrl)

            ' System.Version compares numerically by component, so 1.2.10 counts as newer than
            ' 1.2.9.
            Dim primaryAvailable As Boolean = primaryInfo IsNot Nothing AndAlso primaryInfo.Version IsNot Nothing AndAlso primaryInfo.Version > currentVersion
            Dim alternativeAvailable As Boolean = alternativeInfo IsNot Nothing AndAlso alternativeInfo.Version IsNot Nothing AndAlso alternativeInfo.Version > currentVersion
            If Not primaryAvailable AndAlso Not alternativeAvailable Then Return String.Empty

            If primaryAvailable Then
                ' With equal versions the primary MSI is returned, and the alternative is kept
                ' only as a fallback.
                If alternativeAvailable AndAlso primaryInfo.Version = alternativeInfo.Version Then
                    AlternativeVersionUrl = alternativeInfo.MsiUrl
                    Return primaryInfo.MsiUrl
                End If
            End If
            ' Example with current version 1.9: primary 2.1 and alternative 2.0 returns the
            ' primary URL, while primary 2.0 and alternative 2.1 returns the alternative URL.
            If primaryAvailable AndAlso (Not alternativeAvailable OrElse primaryInfo.Version > alternativeInfo.Version) Then
                Return primaryInfo.MsiUrl
            ElseIf alternativeAvailable Then
                Return alternativeInfo.MsiUrl
            End If
        Catch
        End Try
        Return String.Empty
    End Function

    Private Function GetUpdateInfo(infoUrl As String) As UpdateInfo
        ' A blank setting simply skips that feed.
        If String.IsNullOrWhiteSpace(infoUrl) Then Return Nothing

        Try
            Dim infoUri As Uri = Nothing
            If Not Uri.TryCreate(infoUrl, UriKind.Absolute, infoUri) Then Return Nothing
            ' Only HTTPS on the two listed hosts is accepted, and the same rule is applied again
            ' to the MSI link.
            If Not infoUri.Scheme = Uri.UriSchemeHttps OrElse Not IsAllowedUpdateHost(infoUri.Host) Then Return Nothing

            Dim request As HttpWebRequest = CreateUpdateRequest(infoUri)
            request.Method = "GET"
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                If Not response.StatusCode = System.Net.HttpStatusCode.OK Then Return Nothing

                Using responseStream As IO.Stream = response.GetResponseStream()
                    Dim xmlDoc As XmlDocument = New XmlDocument()
                    ' With no resolver, external DTDs and entities are not fetched while the feed
                    ' is loaded.
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.Load(responseStream)
                    ' These XPath queries take the first element with each name anywhere in the
                    ' document, and both elements are required.
                    Dim versionNode As XmlNode = xmlDoc.SelectSingleNode("//version")
                    Dim versionUrlNode As XmlNode = xmlDoc.SelectSingleNode("//versionurl")
                    If versionNode Is Nothing OrElse versionUrlNode Is Nothing Then Return Nothing

                    Dim newVersion As Version = Nothing
                    If Not Version.TryParse(versionNode.InnerText.Trim(), newVersion) Then Return Nothing

                    Dim versionUrl As Uri = Nothing
                    If Not Uri.TryCreate(versionUrlNode.InnerText.Trim(), UriKind.Absolute, versionUrl) Then Return Nothing
                    If Not versionUrl.Scheme = Uri.UriSchemeHttps OrElse Not IsAllowedUpdateHost(versionUrl.Host) Then Return Nothing
                    ' Only the path is checked, so a query string after ".msi" still passes.
                    If Not versionUrl.AbsolutePath.EndsWith(".msi", StringComparison.OrdinalIgnoreCase) Then Return Nothing

                    Return New UpdateInfo With {
                        .Version = newVersion,
                        .MsiUrl = versionUrl.AbsoluteUri
                    }
                End Using
            End Using
        Catch
            ' Network, HTTP, XML and parse failures all return Nothing, which the caller treats as
            ' no update.
            Return Nothing
        End Try
    End Function

    Friend Shared Function CreateUpdateRequest(updateUri As Uri) As HttpWebRequest
        Dim request As HttpWebRequest = CType(WebRequest.Create(updateUri), HttpWebRequest)
        request.UserAgent = "eSymon-Updater/1.0"
        request.AllowAutoRedirect = True
        request.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
        ' The timeout limits the wait for the response at 5 s, while reading the body may take up
        ' to 30 s per operation.
        request.Timeout = 5000
        request.ReadWriteTimeout = 30000
        If updateUri.Host.Equals("www.solrotra.example", StringComparison.OrdinalIgnoreCase) Then
            ' For this host only, a callback replaces the default certificate handling for this
            ' request.
            request.ServerCertificateValidationCallback = AddressOf ValidateSolrotraCertificate
        End If

        Return request
    End Function

    Friend Shared Function IsAllowedUpdateHost(host As String) As Boolean
        Return host.Equals("update.esymon.example", StringComparison.OrdinalIgnoreCase) OrElse host.Equals("www.solrotra.example", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function ValidateSolrotraCertificate(sender As Object, certificate As X509Certificate, chain As X509Chain, policyErrors As SslPolicyErrors) As Boolean
        ' The certificate is accepted only when the standard chain and name checks raised no
        ' errors.
        Return policyErrors = SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' The old MSI is deleted so that a leftover file from an earlier run cannot be installed.
    ''' </summary>
    Private Function DownloadNewVersionFile(primaryUrl As String, alternativeUrl As String) As Boolean
        ' Delete file if exist
        If IO.File.Exists(MSIFilePath) Then IO.File.Delete(MSIFilePath)

        Using updateFile As New fUpdateDownloadProgress(primaryUrl, alternativeUrl, MSIFilePath)
            Return updateFile.ShowDialog() = DialogResult.OK
        End Using
    End Function

    Private Sub CreateCmdFile()
        ' Delete file if exist
        If IO.File.Exists(CmdFilePath) Then IO.File.Delete(CmdFilePath)

        ' Create text file
        Dim fi As New IO.FileInfo(CmdFilePath)
        ' The empty file is created and closed first; the StreamWriter below then overwrites it.
        Dim fs As IO.FileStream = fi.Create()
        fs.Close()

        ' Fill Cmd text file
        Using tw As IO.TextWriter = New IO.StreamWriter(CmdFilePath)
            ' The MSI name is relative and depends on the working directory; /i installs it and
            ' /qf shows the full installer UI.
            tw.WriteLine("msiexec /i eSymon_Installer.msi /qf")
        End Using
    End Sub

    Private Sub RunCmdFile()
        Dim proc As New Process
        ' /c makes cmd run the file and then terminate, and the process is not awaited.
        proc.StartInfo = New ProcessStartInfo("cmd.exe", "/c Install.cmd")
        proc.StartInfo.WorkingDirectory = UpdatePath
        proc.StartInfo.CreateNoWindow = True
        proc.Start()
    End Sub

    Private Sub ExitApplication()
        ' The installer process started just before keeps running after the forms close.
        Application.Exit()
    End Sub

End Class
