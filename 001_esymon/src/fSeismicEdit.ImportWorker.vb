' Executes a SQL script file against the MySQL connection on a BackgroundWorker thread, then
' restores the form's progress bar and cursor and shows any failure once the worker finishes.
' DoWork must finish before RunWorkerCompleted runs.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports System.IO
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class fSeismicEdit
    Inherits System.Windows.Forms.Form

    Private Structure ParamColumn
        Dim sParamName As String
        Dim sColumnName As String
        Dim iNegative As Byte


        Sub New(sParam, sColumn, iNeg)
            sParamName = sParam
            sColumnName = sColumn
            iNegative = iNeg
        End Sub
    End Structure

    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork
        Dim sData = System.IO.File.ReadAllText(sAppLocalTemp & "\SampleValueTab.sql")
        Dim oScript As New MySqlScript(conn)
        oScript.Query = sData.TrimEnd()
        ' The script is split into statements at each $$, so semicolons inside a statement don't
        ' end it.
        oScript.Delimiter = "$$"
        ' Any exception thrown here reaches RunWorkerCompleted as e.Error.
        oScript.Execute()
    End Sub

    ''' <summary>
    ''' The progress bar and cursor are reset whether the script succeeded or failed.
    ''' </summary>
    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Structure Zaznam
        Dim iRow As Integer
        Dim sObjekt As String
        Dim dDate As Date
        Dim sParam As String
    End Structure


End Class
