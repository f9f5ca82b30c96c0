' Downloads a list of files in parallel into one folder and updates the form's progress bar as
' each download completes. DownloadAsync starts one task per URI, and each task calls
' DownloadFile. A continuation on each task calls PBUpdate, which passes the work to the UI thread
' and advances pBar by one. When all download tasks have finished, the form may show the first
' image from the grid, and the status bar is reset.
Imports System.IO
Imports Renci.SshNet

Imports System.Runtime.InteropServices.Marshal

Imports esymon.PublicSubsFcsVars
Imports System.Data.SqlClient
Imports System.Data.Odbc


Imports System.Threading

Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    Private Function PBUpdate(ByVal i As Single, threadName As String) As Boolean
        If InvokeRequired Then
            ' BeginInvoke queues this same call on the UI thread and returns immediately, so
            ' background continuations never touch the controls directly.
            BeginInvoke(New Action(Of Single, String)(AddressOf PBUpdate), i, threadName)
            Return True
        End If
        Try
            Me.pBar.Increment(CInt(i))
            Me.StatusStrip1.Refresh()
        Catch ex As Exception
        End Try
        Return True
    End Function

    Private Function ReturnLocalFileSize(ByVal sFile As String) As Long
        Dim fi As FileInfo
        If (File.Exists(sFile)) Then
            fi = New FileInfo(sFile)
            Return fi.Length 'Zwraca rozmiar pliku w bajtach       
        Else
            ' -999 lets callers tell a missing file apart from an existing empty file, which
            ' returns 0.
            Return -999
        End If
    End Function

    Private Async Sub DownloadAsync(ByVal fileURIs As List(Of String), ByVal downDirect As String)
        Dim downTasks As New List(Of Task)

        For Each sURI In fileURIs
            Try
                Dim downTask = Task.Factory.StartNew(
                    Sub(aPath As Object)
                        ' The file name is the text after the last slash, so "a/b/img.jpg" gives
                        ' "img.jpg". A URI with no slash gives -1 + 1 = 0, which keeps the whole
                        ' string.
                        Dim index As Integer = sURI.LastIndexOf("/") + 1
                        Dim sFileName As String = sURI.Substring(index, sURI.Length - index)
                        Dim savePath As String = Path.Combine(downDirect, sFileName)
                        DownloadFile(sURI, savePath)
                    End Sub, sURI)
                Dim cont = downTask.ContinueWith(
                    Function(t)
                        Return PBUpdate(1, Thread.CurrentThread.ManagedThreadId.ToString)

                    End Function
                    )
                downTasks.Add(downTask)
            Catch ex As Exception
                ' A failure while starting one task shows a dialog with this context, and the loop
                ' then moves on to the next URI.
                Dim VH As New VersionHelper
                Dim sMsg0 As String = "Class: fGTMGeolDok; Sub: DownloadAsync, Area: " & Me.sAreaLocal & ", User: " & UserName & PublicSubsFcsVars.getMacAddressHostName() & ", Version: " & VH.GetCurrentVersion()
                Using NewErrMess As New fErrorMessage(ex.Message, ex.ToString, sMsg0)
                    NewErrMess.ShowDialog()
                End Using
            End Try
        Next
        Await Task.WhenAll(downTasks.ToArray())

        ' Any error while reading row 0, cell 2 of the grid is swallowed, for example when the
        ' grid has no rows.
        If Me.PassedOID > 0 Then
            Try
                Me.PictureBox1.Image = myGetImage(CStr(Me.dgvImages.Rows(0).Cells(2).Value))
            Catch ex As Exception
            End Try
        End If
        Me.tsslKec.Text = LocRM.GetString("sMsg36_fBHinfo")
        Me.pBar.Value = 0
        Me.pBar.Minimum = 0
        Me.pBar.Maximum = 0
        Me.StatusStrip1.Refresh()
        Dim bDownReady As Object = False

    End Sub

End Class
