' Gives a dialog that permanently deletes one of the current user's areas and the rows tied to it
' in other tables, inside one MySQL transaction. The load handler fills the combo box from the
' user's area view. The delete handler confirms the choice, then removes dependent rows table by
' table, logs one audit row and commits. On success it counts the deletion and drops the area from
' the list. The shared connection `conn` is opened only for the transaction; the adapter fills run
' on it while it is closed.
Imports esymon
Imports MySql.Data.MySqlClient
Public Class fDeleteArea

    ''' <summary>
    ''' Counts the areas deleted successfully while this form instance is alive; it is exposed
    ''' through NumOfDeletedAreas.
    ''' </summary>
    Private iNum As Integer = 0

    Public ReadOnly Property NumOfDeletedAreas()

        Get
            Return iNum
        End Get

    End Property

    ''' <summary>
    ''' Localises the captions, then lists the area names from a per-user view whose name is built
    ''' from UserName.
    ''' </summary>
    Private Sub fDeleteArea_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Text = LocRM.GetString("sLbl1_fDeleteArea")
        Label1.Text = LocRM.GetString("sLbl2_fDeleteArea")
        btDelete.Text = LocRM.GetString("sLbl3_fDeleteArea")
        StatusLabel1.Text = LocRM.GetString("sLbl4_fDeleteArea")

        Dim sSQL As String
        Dim DT As New DataTable

        sSQL = "SELECT Area FROM vUser_areas_" & UserName & ";"

        ' If the query fails, the error dialog is shown and DT stays empty, so the combo box just
        ' ends up with no entries.
        Try
            Dim da As New MySqlDataAdapter(sSQL, conn)
            da.Fill(DT)
        Catch ex As Exception
            Dim sCall As String = "Class: fMap; Sub: fMap_Load, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName()
            Using fError As New fErrorMessage(ex.Message, ex.ToString, sCall)
                fError.ShowDialog()
            End Using
        End Try

        For Each r As DataRow In DT.Rows()
            cbArea.Items.Add(r("Area"))
        Next

    End Sub

    ''' <summary>
    ''' Deletes the selected area and its dependent rows, updating the status label before each
    ''' table group.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click

        Dim sSQL, sArea As String
        Dim lAreaID As Long
        Dim da As MySqlDataAdapter
        Dim DT As DataTable
        Dim cmd As MySqlCommand

        Dim k As Integer

        Dim str As String

        ' With nothing selected, the handler warns and stops before touching the database.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg1_fDeleteArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeleteArea"))
            Exit Sub
        End If

        Dim iRes As MsgBoxResult = MsgBox(LocRM.GetString("sMsg2_fDeleteArea") & " " & cbArea.SelectedItem.ToString() & " " &
                                          LocRM.GetString("sMsg3_fDeleteArea") & vbNewLine & LocRM.GetString("sMsg4_fDeleteArea"),
                                          MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fDeleteArea"))

        ' Any answer other than No, which in a Yes/No box can only be Yes, goes on to the
        ' deletion.
        If iRes = MsgBoxResult.No Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        sArea = cbArea.SelectedItem.ToString()

        StatusLabel1.Text = LocRM.GetString("sMsg5_fDeleteArea")

        ' This lookup runs before conn.Open, so the adapter opens and closes the connection
        ' itself. The area must exist here, because row 0 supplies the AID.
        sSQL = "SELECT * FROM Areas WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        lAreaID = DT.Rows(0)("AID")

        ' The connection must be closed at this point, since opening an already open connection
        ' throws. Everything from here to the commit is one transaction.
        Call conn.Open()
        Dim tr As MySqlTransaction = Nothing
        Try
        tr = conn.BeginTransaction()

        ' The Areas row is removed by its numeric AID. The later tables are matched by the area
        ' name held in sArea, so removing this row first does not affect them.
        sSQL = "DELETE FROM Areas WHERE AID = " & lAreaID & ";"
        cmd = New MySqlCommand(sSQL, conn)
        cmd.ExecuteNonQuery()

        ' Each form row linked to the area is deleted one by one by its FrID.
        sSQL = "SELECT FrID FROM AreaForms WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        If DT.Rows.Count > 0 Then

            For k = 0 To DT.Rows.Count - 1

                sSQL = "DELETE FROM AreaForms WHERE FrID = " & DT.Rows(k)("FrID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()

            Next

        End If

        StatusLabel1.Text = LocRM.GetString("sMsg25_fDeleteArea")

        sSQL = "SELECT * FROM ConvergComment WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        If DT.Rows.Count > 0 Then

            For k = 0 To DT.Rows.Count - 1
                sSQL = "DELETE FROM ConvergComment WHERE CCID = " & DT.Rows(k)("CCID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()
            Next

        End If

        StatusLabel1.Text = LocRM.GetString("sMsg6_fDeleteArea")

        sSQL = "SELECT * FROM Documents WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        If DT.Rows.Count > 0 Then

            For k = 0 To DT.Rows.Count - 1
                sSQL = "DELETE FROM Documents WHERE DID = " & DT.Rows(k)("DID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()
            Next

        End If

        StatusLabel1.Text = LocRM.GetString("sMsg7_fDeleteArea")

        ' Each point object is removed with its ObjectsRL and OrderObjects rows, and its OID is
        ' collected for the limit cleanup.
        sSQL = "SELECT * FROM Objects_pnts WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        str = "In ("

        If DT.Rows.Count > 0 Then

            For k = 0 To DT.Rows.Count - 1

                sSQL = "DELETE FROM Objects_pnts WHERE OID = " & DT.Rows(k)("OID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()

                sSQL = "DELETE FROM ObjectsRL WHERE OID = " & DT.Rows(k)("OID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()

                sSQL = "DELETE FROM OrderObjects WHERE OID = " & DT.Rows(k)("OID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()

                str = str & DT.Rows(k)("OID") & ","

            Next
        End If

        ' The trailing comma is cut and the list closed. OIDs 5 and 7 give "In (5,7,", which
        ' becomes "In (5,7)". With no objects, "In (" becomes "In )", which is replaced by "In
        ' (NULL)". That matches no rows, because comparing with NULL is never true.
        str = Strings.Left(str, Len(str) - 1) & ")"
        If str = "In )" Then str = "In (NULL)"

        ' The OIDs are already deleted, but the list was built in memory, so the limits that
        ' belonged to them can still be found.
        sSQL = "SELECT LID FROM ParamObjectLimit WHERE OID " & str & ";"
        da = New MySqlDataAdapter(sSQL, conn)
        DT = New DataTable

        DT.Clear()
        da.Fill(DT)
        ' All matching limit IDs go into a single IN list and are removed with one DELETE. If none
        ' match, this step is skipped.
        If DT.Rows.Count > 0 Then

            str = "In ("

            For k = 0 To DT.Rows.Count - 1
                str = str & DT.Rows(k)(0) & ","
            Next

            str = Strings.Left(str, Len(str) - 1) & ")"

            sSQL = "DELETE FROM ParamObjectLimit WHERE LID " & str & ";"
            cmd = New MySqlCommand(sSQL, conn)
            cmd.ExecuteNonQuery()

        End If

        StatusLabel1.Text = LocRM.GetString("sMsg8_fDeleteArea")

        sSQL = "SELECT * FROM TypMon WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        If DT.Rows.Count > 0 Then

            For k = 0 To DT.Rows.Count - 1
                sSQL = "DELETE FROM TypMon WHERE TID = " & DT.Rows(k)("TID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()
            Next

        End If

        StatusLabel1.Text = LocRM.GetString("sMsg9_fDeleteArea")

        sSQL = "SELECT * FROM User_areas WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        If DT.Rows.Count > 0 Then

            For k = 0 To DT.Rows.Count - 1
                sSQL = "DELETE FROM User_areas WHERE UID = " & DT.Rows(k)("UID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()
            Next

        End If

        StatusLabel1.Text = LocRM.GetString("sMsg10_fDeleteArea")

        ' Each sample is deleted by its SID, together with its ValueTab and GeolDokTab rows.
        sSQL = "SELECT * FROM SampleTab WHERE Area = @Area;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DT = New DataTable
        DT.Clear()
        da.Fill(DT)

        If DT.Rows.Count > 0 Then

            For k = 0 To DT.Rows.Count - 1
                sSQL = "DELETE FROM SampleTab WHERE SID = " & DT.Rows(k)("SID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()

                sSQL = "DELETE FROM ValueTab WHERE SID = " & DT.Rows(k)("SID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()

                sSQL = "DELETE FROM GeolDokTab WHERE SID = " & DT.Rows(k)("SID") & ";"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.ExecuteNonQuery()
            Next

        End If

        StatusLabel1.Text = LocRM.GetString("sMsg11_fDeleteArea")

        If DT.Rows.Count > 0 Then lAreaID = DT.Rows(0)(0)

        ' Writes one audit row for the whole operation. The user and area are parameters, the
        ' table list and markers are fixed text, and the time is local time formatted as
        ' yyyy-MM-dd HH:mm:ss.
        sSQL = "INSERT INTO Deleted_data (myUser, Area, myTable, myColumn, Record, myDate) " &
                    "VALUES (@User, @Area, 'Areas, Documents, Objects_pnts, ObjectsRL, OrderObjects, TypMon, User_areas, SampleTab, ValueTab', '<all>', '<all associated data>', @Date);"

        cmd = New MySqlCommand(sSQL, conn)
        cmd.Parameters.AddWithValue("@User", UserName)
        cmd.Parameters.AddWithValue("@Area", sArea)
        cmd.Parameters.AddWithValue("@Date", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
        cmd.ExecuteNonQuery()

        ' Only now do all the deletions and the audit row become permanent.
        tr.Commit()
        Catch
            ' If any step fails, everything done since BeginTransaction is undone. The exception
            ' is then rethrown, so the code after the Try block, including the counter and the
            ' list update, does not run.
            If tr IsNot Nothing Then tr.Rollback()
            Throw
        Finally
            ' Runs on success and on failure, leaving the shared connection closed as the earlier
            ' adapter fills expect.
            Call conn.Close()
        End Try

        Cursor.Current = Cursors.Default

        StatusLabel1.Text = LocRM.GetString("sMsg12_fDeleteArea") & " '" & sArea & "' " & LocRM.GetString("sMsg13_fDeleteArea")

        ' Reached only after a commit. Removing the item stops the deleted area from being picked
        ' again in this dialog.
        iNum += 1
        cbArea.Items.Remove(cbArea.SelectedItem)

    End Sub

End Class
