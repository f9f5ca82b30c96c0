Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

''' <summary>
''' Lists the documents of an area (rows of Documents whose Type is a document type of TypDoc;
''' Short_name holds the subtype, as fLastChanges reads them). A double click downloads the
''' document to the local temp folder and opens it.
''' </summary>
Public Class fDocuments
    ''' <summary>
    ''' Holds the document rows of the selected area. While the area reloads it is Nothing, so the
    ''' filter handler exits early if the type or subtype combos change during the reload.
    ''' </summary>
    Private dvDoc As DataView

    Private Sub fDocuments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fDocuments")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("sLbl2_fDocuments") & ":"
        Label3.Text = LocRM.GetString("sLbl3_fDocuments") & ":"
        myStatusLabel.Text = LocRM.GetString("Ready")
        Dim dt As New DataTable
        ' The area list comes from a per-user view whose name is built from UserName. GROUP BY
        ' lists each area once.
        Dim da As New MySqlDataAdapter("SELECT Area FROM `vUser_areas_" & UserName & "` GROUP BY Area;", conn)
        da.Fill(dt)
        For Each r As DataRow In dt.Rows
            cbArea.Items.Add(r("Area").ToString)
        Next
        ' Selecting AreaName raises cbArea_SelectedIndexChanged, which loads the grid. If that
        ' area is not in the list, the grid stays empty until the user picks one.
        If cbArea.Items.Contains(AreaName) Then cbArea.SelectedItem = AreaName
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        Dim sArea As String = cbArea.SelectedItem.ToString
        dvDoc = Nothing
        FillCombo(cbType, "SELECT myType FROM TypDoc WHERE Area = @Area;", sArea)
        FillCombo(cbSubType, "SELECT myType FROM TypSubDoc WHERE Area = @Area;", sArea)
        Dim dt As New DataTable
        ' The INNER JOIN keeps only documents whose Type is a TypDoc type of the same area. The
        ' alias SubType is the column name the RowFilter in cbType_SelectedIndexChanged relies on.
        Dim da As New MySqlDataAdapter("SELECT DID, Doc_name, Documents.Type, Documents.Short_name AS SubType, EditedDate, Doc_link FROM Documents " &
                                       "INNER JOIN TypDoc ON Documents.Type = TypDoc.myType AND Documents.Area = TypDoc.Area WHERE Documents.Area = @Area ORDER BY Doc_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dt)
        dvDoc = New DataView(dt)
        dgvDoc.DataSource = dvDoc
        dgvDoc.Columns("DID").Visible = False
        ' A count of 1 means FillCombo added only the empty item, so the area has no document
        ' types and a message replaces Ready.
        If cbType.Items.Count = 1 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fDocuments")
        Else
            myStatusLabel.Text = LocRM.GetString("Ready")
        End If
    End Sub

    ''' <summary>
    ''' Fills a filter combo; its first, empty item stands for all values.
    ''' </summary>
    Private Sub FillCombo(cb As ComboBox, sSql As String, sArea As String)
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter(sSql, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dt)
        cb.Items.Clear()
        cb.Items.Add("")
        For Each r As DataRow In dt.Rows
            cb.Items.Add(r("myType").ToString)
        Next
    End Sub

    ''' <summary>
    ''' One handler serves both combos and rebuilds the whole filter each time. For example, type
    ''' "Report" with an empty subtype gives "Type = 'Report'", and two empty combos give "", which
    ''' shows all rows.
    ''' </summary>
    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged, cbSubType.SelectedIndexChanged
        If IsNothing(dvDoc) Then Exit Sub
        Dim lFilter As New List(Of String)
        ' Doubling single quotes keeps a value such as O'Brien a valid literal inside the
        ' RowFilter expression.
        If cbType.Text <> "" Then lFilter.Add("Type = '" & cbType.Text.Replace("'", "''") & "'")
        If cbSubType.Text <> "" Then lFilter.Add("SubType = '" & cbSubType.Text.Replace("'", "''") & "'")
        dvDoc.RowFilter = String.Join(" AND ", lFilter)
    End Sub

    Private Sub dgvDoc_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDoc.CellDoubleClick
        ' Row index -1 is the column header, so double-clicking it does nothing.
        If e.RowIndex < 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Opens the downloaded file with the program registered for its extension. A failure
            ' in the download or the start ends up in the Catch.
            Process.Start(DownloadDocument(dgvDoc.Rows(e.RowIndex).Cells("Doc_link").Value.ToString))
            myStatusLabel.Text = LocRM.GetString("sMsg5_fDocuments")
        Catch ex As Exception
            myStatusLabel.Text = LocRM.GetString("sMsg9_fDocuments")
            Dim VersionHelper As New VersionHelper
            Using fChyba As New fErrorMessage(ex.Message, ex.ToString, "Class: fDocuments; Sub: dgvDoc_CellDoubleClick, Area: " & cbArea.Text & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VersionHelper.GetCurrentVersion())
                fChyba.ShowDialog()
            End Using
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the document to sAppLocalTemp and returns the local path. Under FTP Doc_link is
    ''' the full URI; under SFTP it is the path below sFTPSubDir, e.g. "/Dokumenty/a.pdf".
    ''' </summary>
    Friend Function DownloadDocument(ByVal sDocLink As String) As String
        ' CreateDirectory does nothing if the folder already exists.
        Directory.CreateDirectory(sAppLocalTemp)
        ' Only the file name of the link is kept, so "/Dokumenty/a.pdf" becomes
        ' sAppLocalTemp\a.pdf. Two documents with the same file name in different folders
        ' overwrite each other locally.
        Dim sLocal As String = Path.Combine(sAppLocalTemp, Path.GetFileName(sDocLink))
        ' The comparison ignores case, and any value other than "ftp" takes the SFTP branch.
        If sFTPType.ToLower = "ftp" Then
            Using wc As New WebClient
                wc.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                wc.DownloadFile(sDocLink, sLocal)
            End Using
        Else
            Using MySftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                MySftp.Connect()
                Using fs As Stream = File.Create(sLocal)
                    ' The remote path is "/" + sFTPSubDir + link. With sFTPSubDir "data" and link
                    ' "/Dokumenty/a.pdf" it is "/data/Dokumenty/a.pdf".
                    MySftp.DownloadFile("/" + sFTPSubDir + sDocLink, fs)
                End Using
                MySftp.Disconnect()
            End Using
        End If
        Return sLocal
    End Function
End Class
