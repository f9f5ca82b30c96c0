Imports MySql.Data.MySqlClient

''' <summary>
''' Compares the documents of an area listed in Documents (Doc_link) with the files on the FTP or
''' SFTP server and lists the records whose file is missing there.
''' </summary>
Public Class fCheckMissingFilesOnFTP

    Private Sub fCheckMissingFilesOnFTP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fCheckMissingFilesOnFTP")
        Label1.Text = LocRM.GetString("Area") & ":"
        btCheck.Text = LocRM.GetString("sLbl2_fCheckMissingFilesOnFTP")
        Label2.Text = LocRM.GetString("sLbl3_fCheckMissingFilesOnFTP") & ":"
        myStatusLabel.Text = LocRM.GetString("Ready")
        ReadAreas(cbArea)
    End Sub

    ''' <summary>
    ''' Each link is looked up once with CheckIfFtpFileExists (the whole URI for FTP, the path below
    ''' sFTPSubDir for SFTP); every Documents row of a missing link is listed.
    ''' </summary>
    Private Sub btCheck_Click(sender As Object, e As EventArgs) Handles btCheck.Click
        If cbArea.SelectedItem Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim da As New MySqlDataAdapter("SELECT DID, Short_name, Type, Doc_name, Doc_link, EditedDate FROM Documents WHERE Area = @Area ORDER BY Doc_link;", conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
            Dim dt As New DataTable
            da.Fill(dt)
            Dim dExists As New Dictionary(Of String, Boolean)
            Dim dtMissing As DataTable = dt.Clone
            ProgressBar1.Maximum = dt.Rows.Count
            ProgressBar1.Value = 0
            For Each oRow As DataRow In dt.Rows
                Dim sLink As String = oRow("Doc_link").ToString
                If Not dExists.ContainsKey(sLink) Then dExists(sLink) = CheckIfFtpFileExists(sLink)
                If Not dExists(sLink) Then dtMissing.ImportRow(oRow)
                ProgressBar1.Value += 1
            Next
            dgvMissing.DataSource = dtMissing
            GenerateNumOfRows(dgvMissing)
            myStatusLabel.Text = LocRM.GetString("sLbl4_fCheckMissingFilesOnFTP") & ": " & dExists.Count & ", " &
                                 LocRM.GetString("sLbl3_fCheckMissingFilesOnFTP") & ": " & dExists.Values.Where(Function(b) Not b).Count()
        Catch ex As Exception
            Dim asc As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fCheckMissingFilesOnFTP; Sub: btCheck_Click, Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
                f.ShowDialog()
            End Using
        End Try
        ProgressBar1.Value = 0
        Cursor.Current = Cursors.Default
    End Sub
End Class
