Imports MySql.Data.MySqlClient

''' <summary>
''' Shows the edits of an area that changed or removed stored data since a date: the overwritten
''' sample, value and geological documentation rows (their Old column keeps the original value and
''' user, Edited who changed it) and the Deleted_data log.
''' </summary>
Public Class fUnsafeEdits

    Private Sub fUnsafeEdits_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fUnsafeEdits")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("From") & ":"
        tpEdited.Text = LocRM.GetString("sLbl2_fUnsafeEdits")
        tpDeleted.Text = LocRM.GetString("sLbl3_fUnsafeEdits")
        btShow.Text = LocRM.GetString("sLbl4_fUnsafeEdits")
        myStatusLabel.Text = LocRM.GetString("Ready")
        ' The start date defaults to one month before today, so a first click shows the edits of
        ' the last month.
        dtpFrom.Value = Today.AddMonths(-1)
        ReadAreas(cbArea)
    End Sub

    Private Sub btShow_Click(sender As Object, e As EventArgs) Handles btShow.Click
        ' Both queries bind @Area to the selected area, so nothing runs until one is chosen.
        If cbArea.SelectedItem Is Nothing Then
            MsgBox(LocRM.GetString("sMsg1_fUnsafeEdits"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            ' fFill runs one query on the shared connection with @Area and @From bound the same
            ' way, so the edited and deleted tables use one filter; @From takes only the date
            ' part, so the whole start day counts.
            Dim fFill = Function(sSQL As String) As DataTable
                            Dim da As New MySqlDataAdapter(sSQL, conn)
                            da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
                            da.SelectCommand.Parameters.AddWithValue("@From", dtpFrom.Value.Date)
                            Dim dt As New DataTable
                            da.Fill(dt)
                            Return dt
                        End Function
            ' A sample with no EditedDate is filtered by its myDate instead. The clause ends in
            ' AND so each branch appends its own Old <> '' test.
            Dim sWhere As String = " WHERE s.Area = @Area AND IFNULL(s.EditedDate, s.myDate) >= @From AND "
            ' The three branches give the changed value rows, the changed geological rows and the
            ' changed sample rows themselves, which have no parameter or value (NULL). The result
            ' takes its column names from the first branch, ValPar is cast to text, and the ORDER
            ' BY sorts the whole union, newest edit first.
            Dim dtEdited As DataTable = fFill("SELECT s.SID, s.Short_name AS Object, s.myType, s.myDate, v.Parameter, CAST(v.ValPar AS CHAR) AS Value, v.Old, v.Edited, s.EditedDate " &
                                         "FROM SampleTab s INNER JOIN ValueTab v ON v.SID = s.SID" & sWhere & "v.Old <> '' UNION ALL " &
                                         "SELECT s.SID, s.Short_name, s.myType, s.myDate, g.Param_name, g.Value, g.Old, g.Edited, s.EditedDate " &
                                         "FROM SampleTab s INNER JOIN GeolDokTab g ON g.SID = s.SID" & sWhere & "g.Old <> '' UNION ALL " &
                                         "SELECT s.SID, s.Short_name, s.myType, s.myDate, NULL, NULL, s.Old, s.Edited, s.EditedDate FROM SampleTab s" & sWhere & "s.Old <> '' " &
                                         "ORDER BY EditedDate DESC, SID;")
            ' Deleted_data keeps its own area and date, so no join is needed.
            Dim dtDeleted As DataTable = fFill("SELECT myDate, myUser, myTable, myColumn, Record FROM Deleted_data WHERE Area = @Area AND myDate >= @From ORDER BY myDate DESC;")
            dgvEdited.DataSource = dtEdited
            dgvDeleted.DataSource = dtDeleted
            ' When both tables are empty the status shows the sMsg2 text instead of Ready.
            myStatusLabel.Text = If(dtEdited.Rows.Count + dtDeleted.Rows.Count = 0, LocRM.GetString("sMsg2_fUnsafeEdits"), LocRM.GetString("Ready"))
        Catch ex As Exception
            Dim asc As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fUnsafeEdits; Sub: btShow_Click, Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
                f.ShowDialog()
            End Using
        End Try
        ' The catch does not rethrow, so the cursor is reset after an error dialog too.
        Cursor.Current = Cursors.Default
    End Sub
End Class
