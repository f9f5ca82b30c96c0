Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on thCalc. The convergence warning table of sConvergArea and sConvergMonit, the one that
    ''' fWarningConverg shows, in the column order of ColumnNamingDGV, goes to dgvWarning, and
    ''' AccessControl finishes on the UI thread.
    ''' </summary>
    Private Sub SestavInput()
        dgvRead(dgvWarning, fWarningConverg.SestavInput(sConvergArea, sConvergMonit, Nothing))
        IncProgBar(ProgressBar1, 0)
        ChaTeTSS(StatusStrip1, LocRM.GetString("Ready"))
        AccessControl()
    End Sub
End Class
