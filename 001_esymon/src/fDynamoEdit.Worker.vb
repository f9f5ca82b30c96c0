Imports System.ComponentModel
Imports MySql.Data.MySqlClient

Partial Public Class fDynamoEdit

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

End Class
