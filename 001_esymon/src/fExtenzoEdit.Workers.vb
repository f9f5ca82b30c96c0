Imports System.ComponentModel
Imports MySql.Data.MySqlClient

Partial Public Class fExtenzoEdit

    ''' <summary>
    ''' Provede dávku SampleValueTab.sql (příkazy oddělené $$) z dočasné složky; běží mimo UI vlákno, na formulář nesahá.
    ''' </summary>
    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork
        Dim script As New MySqlScript(conn, IO.File.ReadAllText(sAppLocalTemp & "\SampleValueTab.sql").TrimEnd()) With {.Delimiter = "$$"}
        script.Execute()
    End Sub

    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Provede limity zapsané v btSaveDatalog_Click do SurveyLimits.sql (příkazy oddělené $$).
    ''' </summary>
    Private Sub bWorkerLimits_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorkerLimits.DoWork
        Dim script As New MySqlScript(conn, IO.File.ReadAllText(sAppLocalTemp & "\SurveyLimits.sql").TrimEnd()) With {.Delimiter = "$$"}
        script.Execute()
    End Sub

    ''' <summary>
    ''' Znovu načte limity, aby nově vložené řádky měly LID a další uložení je nevložilo podruhé.
    ''' </summary>
    Private Sub bWorkerLimits_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorkerLimits.RunWorkerCompleted
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
        Else
            ReadLimits()
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
