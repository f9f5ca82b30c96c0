Imports System.IO

''' <summary>
''' First step of the text import: reads the chosen file with the chosen separator into
''' dtImportText, which fASCIIDataImportFin then writes to the database.
''' </summary>
Public Class fASCIIDataImportOption
    Private sFileName As String
    Private sSeparator As String
    Private dtRead As DataTable
    ' Separators in the order of the cbSeparator items.
    Private ReadOnly sSeparators() As String = {ControlChars.Tab, ";", ",", " "}

    Public Sub New(ByVal FileName As String, ByVal Separator As String)
        InitializeComponent()
        sFileName = FileName
        sSeparator = Separator
    End Sub

    Private Sub fASCIIDataImportOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fASCIIDataImportOption")
        Label1.Text = LocRM.GetString("myFile") & ":"
        Label2.Text = LocRM.GetString("sLbl2_fASCIIDataImportOption") & ":"
        chbHeader.Text = LocRM.GetString("sLbl3_fASCIIDataImportOption")
        btOK.Text = LocRM.GetString("myOK")
        btCancel.Text = LocRM.GetString("Cancel")
        tbFile.Text = sFileName
        cbSeparator.Items.AddRange(New Object() {"Tab", ";", ",", "Space"})
        chbHeader.Checked = True
        ' Selecting the separator reads the file through cbSeparator_SelectedIndexChanged.
        cbSeparator.SelectedIndex = Math.Max(0, Array.IndexOf(sSeparators, sSeparator))
    End Sub

    Private Sub cbSeparator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSeparator.SelectedIndexChanged, chbHeader.CheckedChanged
        If cbSeparator.SelectedIndex < 0 Then Exit Sub
        Try
            dtRead = TextToTable(File.ReadAllText(sFileName), sSeparators(cbSeparator.SelectedIndex), chbHeader.Checked)
            dgvPreview.DataSource = dtRead
        Catch ex As Exception
            dtRead = Nothing
            Dim VersionHelper As New VersionHelper
            Using fChyba As New fErrorMessage(ex.Message, ex.ToString, "Class: fASCIIDataImportOption; Sub: ReadFile, File: " & sFileName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VersionHelper.GetCurrentVersion())
                fChyba.ShowDialog()
            End Using
        End Try
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        If IsNothing(dtRead) OrElse dtRead.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg18_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        dtImportText = dtRead
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Splits the text into lines and the lines into string columns. Empty lines are skipped.
    ''' With bHeader the first line gives the column names; missing or repeated names become
    ''' "Column" and the column number.
    ''' </summary>
    Friend Shared Function TextToTable(ByVal sText As String, ByVal sSep As String, ByVal bHeader As Boolean) As DataTable
        Dim dt As New DataTable
        Dim lRows As New List(Of String())
        For Each sLine As String In sText.Replace(vbCr, "").Split(ControlChars.Lf)
            If sLine.Trim <> "" Then lRows.Add(sLine.Split(New String() {sSep}, StringSplitOptions.None))
        Next
        If lRows.Count = 0 Then Return dt
        Dim iCols As Integer = lRows.Max(Function(r) r.Length)
        For i As Integer = 0 To iCols - 1
            Dim sName As String = ""
            If bHeader AndAlso i < lRows(0).Length Then sName = lRows(0)(i).Trim
            If sName = "" OrElse dt.Columns.Contains(sName) Then sName = "Column" & (i + 1)
            dt.Columns.Add(sName, GetType(String))
        Next
        For i As Integer = If(bHeader, 1, 0) To lRows.Count - 1
            Dim dr As DataRow = dt.NewRow
            For j As Integer = 0 To lRows(i).Length - 1
                dr(j) = lRows(i)(j).Trim
            Next
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function
End Class
