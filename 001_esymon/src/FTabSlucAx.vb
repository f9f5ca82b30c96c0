Imports MySql.Data.MySqlClient

''' <summary>
''' Lets the user put each checked parameter on chart axis 1, 2 or 3. It edits the shared table
''' dtSlucOs (PID, Param_name and one Boolean column per axis) and on OK writes the chosen axes
''' into the user's AxesNum table.
''' </summary>
Public Class FTabSlucAx

    Private Sub FTabSlucAx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl14_fBHinfo")
        btCancel.Text = LocRM.GetString("Cancel")
        ' The grid binds straight to dtSlucOs, so every tick changes that shared table, which
        ' btOK_Click later reads; columns 0 and 1 are PID and Param_name and every later column is
        ' one axis.
        dgvAxes.DataSource = dtSlucOs
        dgvAxes.Columns("PID").ReadOnly = True
        dgvAxes.Columns("Param_name").ReadOnly = True
        dgvAxes.Columns("Param_name").HeaderText = LocRM.GetString("Parameter")
    End Sub

    ''' <summary>
    ''' A tick is committed at once, so a parameter always sits on exactly one axis.
    ''' </summary>
    Private Sub dgvAxes_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvAxes.CurrentCellDirtyStateChanged
        If dgvAxes.IsCurrentCellDirty Then dgvAxes.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub dgvAxes_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAxes.CellValueChanged
        ' Only a tick that turns a cell to True in an axis column (index 2 and up) is handled;
        ' clearing the other axes below raises this event again with False, which exits here at
        ' once.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 2 OrElse Not True.Equals(dgvAxes.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
        For j As Integer = 2 To dgvAxes.Columns.Count - 1
            If j <> e.ColumnIndex Then dgvAxes.Rows(e.RowIndex).Cells(j).Value = False
        Next
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Try
            cous.Open()
            Dim trans As MySqlTransaction = cous.BeginTransaction()
            ' The table is emptied and refilled with every row inside one transaction, so the
            ' stored axes match the grid only after Commit.
            Dim cmd As New MySqlCommand("DELETE FROM `AxesNum_" & UserName & "`;", cous, trans)
            cmd.ExecuteNonQuery()
            For Each row As DataRow In dtSlucOs.Rows
                Dim iAxis As Integer = 1
                ' Walking from the last column down to index 2, the leftmost ticked column is
                ' assigned last and wins, and a row with no tick keeps axis 1. With axis columns
                ' 1, 2 and 3 at indexes 2 to 4 and ticks on 2 and 3, j=4 gives 3, then j=3 gives
                ' 2.
                For j As Integer = dtSlucOs.Columns.Count - 1 To 2 Step -1
                    If Not IsDBNull(row(j)) AndAlso row(j) = True Then iAxis = CInt(dtSlucOs.Columns(j).ColumnName)
                Next
                cmd = New MySqlCommand("INSERT INTO `AxesNum_" & UserName & "` (PID, Param_name, Axis) VALUES (@PID, @Param_name, @Axis);", cous, trans)
                cmd.Parameters.AddWithValue("@PID", row("PID"))
                cmd.Parameters.AddWithValue("@Param_name", row("Param_name"))
                cmd.Parameters.AddWithValue("@Axis", iAxis)
                cmd.ExecuteNonQuery()
            Next
            trans.Commit()
            cous.Close()
            ' Set only after the commit; on an error the dialog stays open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            If cous.State = ConnectionState.Open Then cous.Close()
            Dim VerHelper As New VersionHelper
            Dim sMsg As String = "Class: FTabSlucAx; Sub: btOK_Click, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VerHelper.GetCurrentVersion
            Using fm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                fm.ShowDialog()
            End Using
        End Try
    End Sub

End Class
