''' <summary>
''' Shows a localized dialog with the update link. When the link is clicked, it deletes earlier
''' installer files from the user's Downloads folder, then passes the link and the optional
''' alternate link to VersionHelper.DownloadNewVersion.
''' </summary>
Public Class fDownloadUpdate

    Dim sLink As String
    Dim sLinkAlter As String

    Public Sub New(sUrl As String, Optional sUrlAlter As String = "")
        InitializeComponent()

        sLink = sUrl
        sLinkAlter = sUrlAlter
    End Sub

    Private Sub fDownloadUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = LocRM.GetString("sLbl_fDownloadUpdate")
        Label1.Text = LocRM.GetString("sLb2_fDownloadUpdate")

        LinkLabel1.Text = sLink

        btClose.Text = LocRM.GetString("Close")
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.Links(LinkLabel1.Links.IndexOf(e.Link)).Visited = True

        ' A blank or whitespace-only link does nothing: no files are deleted and nothing is
        ' downloaded.
        If String.IsNullOrWhiteSpace(sLink) Then
            Exit Sub
        Else

            ' Errors reading the folder or deleting a locked file are swallowed, so the download
            ' below still runs.
            Try
                Dim oDir As New System.IO.DirectoryInfo(KnownFolders.GetPath(KnownFolder.Downloads))
                For Each ofile In oDir.GetFiles()
                    ' The match is case-sensitive and can fall anywhere in the file name.
                    If ofile.Name.Contains("eSymon_Installer") Then
                        Try
                            ofile.Delete()
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Catch ex As Exception

            End Try

            Dim iFile As New VersionHelper
            iFile.DownloadNewVersion(sLink, sLinkAlter)
        End If
    End Sub
End Class
