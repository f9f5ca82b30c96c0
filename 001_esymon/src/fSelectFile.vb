Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

''' <summary>
''' Lists the documents of one object (Documents.OID) and opens the chosen one: it is downloaded
''' from the file server into the local temp folder and opened with its default program.
''' </summary>
Public Class fSelectFile
    Dim iOID As Integer
    ''' <summary>
    ''' Rows stay in the same order as the list view items, because btOpen_Click maps the selected
    ''' item's Index back to a row here.
    ''' </summary>
    Dim dtDocs As DataTable

    Public Sub New(OID As Integer)
        InitializeComponent()
        iOID = OID
    End Sub

    Private Sub fSelectFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fSelectFile")
        btOpen.Text = LocRM.GetString("myView")
        btClose.Text = LocRM.GetString("Close")
        lvFiles.Columns.Add(LocRM.GetString("Document"), 250, HorizontalAlignment.Left)
        lvFiles.Columns.Add(LocRM.GetString("EditedDate"), 130, HorizontalAlignment.Left)

        ' If the connection check fails, the list stays empty, so btOpen_Click finds no selection
        ' and does nothing.
        If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub
        Dim da As New MySqlDataAdapter("SELECT Doc_link, Doc_name, EditedDate FROM Documents WHERE OID = @OID ORDER BY Doc_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
        dtDocs = New DataTable
        da.Fill(dtDocs)
        ' Items are added in row order, which keeps each ListViewItem.Index equal to its dtDocs
        ' row index.
        For Each dr As DataRow In dtDocs.Rows
            Dim lvi As New ListViewItem(dr("Doc_name").ToString)
            lvi.SubItems.Add(dr("EditedDate").ToString)
            lvFiles.Items.Add(lvi)
        Next
    End Sub

    Private Sub lvFiles_DoubleClick(sender As Object, e As EventArgs) Handles lvFiles.DoubleClick
        btOpen.PerformClick()
    End Sub

    Private Sub btOpen_Click(sender As Object, e As EventArgs) Handles btOpen.Click
        ' With no selection the click does nothing, so a double-click on empty space opens
        ' nothing.
        If lvFiles.SelectedItems.Count = 0 Then Exit Sub
        Dim sLink As String = dtDocs.Rows(lvFiles.SelectedItems(0).Index)("Doc_link").ToString
        ' Only the link's last path segment is kept, so two documents with the same file name
        ' share one local path and the later download replaces the earlier one.
        Dim sLocal As String = Path.Combine(sAppLocalTemp, Path.GetFileName(sLink))
        Cursor.Current = Cursors.WaitCursor
        Try
            If Not Directory.Exists(sAppLocalTemp) Then Directory.CreateDirectory(sAppLocalTemp)
            ' With FTP the link is the full URI; with SFTP it is a path under sFTPSubDir.
            If sFTPType.ToLower = "ftp" Then
                Dim request As FtpWebRequest = DirectCast(WebRequest.Create(sLink), FtpWebRequest)
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.Method = WebRequestMethods.Ftp.DownloadFile
                request.UsePassive = True
                ' File.Create replaces an existing local copy; if another program holds it open,
                ' the IOException is caught below.
                Using stream As Stream = request.GetResponse().GetResponseStream(), fs As Stream = File.Create(sLocal)
                    stream.CopyTo(fs)
                End Using
            Else
                Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    Using fs As Stream = File.Create(sLocal)
                        ' No separator is added between sFTPSubDir and the link, so one of them
                        ' must supply it; with sFTPSubDir "docs" and link "/a.pdf" the remote path
                        ' is "/docs/a.pdf".
                        sftp.DownloadFile("/" & sFTPSubDir & sLink, fs)
                    End Using
                    sftp.Disconnect()
                End Using
            End If
            ' UseShellExecute makes Windows open the file with the program associated with its
            ' extension.
            Process.Start(New ProcessStartInfo(sLocal) With {.UseShellExecute = True})
        Catch ex As Exception
            ' A local copy still open in another program cannot be overwritten.
            If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(sLocal) & " " & LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSelectFile"))
            Else
                Dim vh As New VersionHelper
                Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fSelectFile; Sub: btOpen_Click, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion)
                    f.ShowDialog()
                End Using
            End If
        End Try
        ' The catch does not rethrow, so the cursor is reset after success and after either error
        ' message.
        Cursor.Current = Cursors.Default
    End Sub

    Private Shared Function IsFileLocked(exception As Exception) As Boolean
        ' The low 16 bits of the HRESULT hold the Win32 error: 32 sharing and 33 lock violation.
        Dim errorCode As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(exception) And ((1 << 16) - 1)
        ' Example: HRESULT 0x80070020 masked with 0xFFFF leaves 0x20, which is 32, so the file
        ' counts as locked.
        Return errorCode = 32 OrElse errorCode = 33
    End Function
End Class
