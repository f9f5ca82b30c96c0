Imports System.IO

''' <summary>
''' The update check against the local version file that scripts/servers.sh serves from scripts/update.
''' </summary>
Public Class UpdateCheckTests
    <Fact>
    Public Sub NewerServedVersionIsOfferedAndTheSameIsNot()
        ' The path goes five folders up from the test binaries to the repository, to the version
        ' file that is served.
        Dim served = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../scripts/update/version.xml"))
        Dim original = File.ReadAllText(served)
        Dim vh As New VersionHelper
        ' While the served version is unchanged, no update URL is returned.
        Assert.Equal("", vh.GetNewVersionUrl())
        Try
            ' A newer served version makes the check return the installer URL.
            File.WriteAllText(served, original.Replace("<version>1.0.0.0</version>", "<version>1.2.0.0</version>"))
            Assert.Equal("https://update.esymon.example:8443/eSymon_Installer.msi", vh.GetNewVersionUrl())
            Assert.Equal("https://update.esymon.example:8443/eSymon_Installer.msi", vh.AlternativeVersionUrl)
        Finally
            ' The served file is restored even when an assertion fails.
            File.WriteAllText(served, original)
        End Try
    End Sub
End Class
