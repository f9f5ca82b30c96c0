' Resets each cell of a given grid to a white background with no tooltip, then repaints it.
Partial Public Class fTiltEdit
    Inherits System.Windows.Forms.Form

    Private Sub VycistitDGV(dgv As DataGridView)
        For i As Integer = 0 To dgv.Columns.Count - 1
            For j As Integer = 0 To dgv.Rows.Count - 1
                dgv.Rows(j).Cells(i).Style.BackColor = System.Drawing.Color.White
                dgv.Rows(j).Cells(i).ToolTipText = ""
            Next
        Next
        ' Forces an immediate redraw so the cleared cells show at once.
        dgv.Refresh()
    End Sub

End Class
