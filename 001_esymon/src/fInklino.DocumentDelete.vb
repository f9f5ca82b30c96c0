' Handles a grid context-menu command that deletes document records, plus several control events
' on the same form. The delete handler asks the user to confirm the selected file names and finds
' the matching Documents rows by name without extension. It stops if any match belongs to an OID
' other than iOID. Otherwise it removes each remote file that exists, deletes the rows by DID,
' logs the deletion to Deleted_data and drops the grid rows. The other handlers search and check
' list items, reload area-dependent lists and toggle the date controls; dtAreaEPSG must be filled
' before cbArea changes selection.
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lang value taken from the selected area's row in dtAreaEPSG and passed to ReadParameters.
    ''' </summary>
    Private sLangLocal As String
    ''' <summary>
    ''' Table with at least Area and Lang columns, filtered by area name when cbArea changes.
    ''' </summary>
    Private dtAreaEPSG As DataTable

    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        Dim tsmi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(tsmi.Owner, ContextMenuStrip)
        ' The grid is reached through the menu that raised the click, so this handler serves
        ' whichever DataGridView the context menu was opened on.
        Dim dgView As DataGridView = CType(cms.SourceControl, DataGridView)
        Dim row As DataGridViewRow

        If dgView.SelectedRows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg42_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl35_fMap"))
            Exit Sub
        End If

        ' Show information which files will be deleted
        Dim sMsg As String = LocRM.GetString("sMsg39_fBHinfo") & ":" & vbNewLine
        ' Cell 0 holds the full file name; the new-row placeholder is skipped here and in every
        ' later loop over the selection.
        For Each row In dgView.SelectedRows
            If row.IsNewRow Then
                Continue For
            End If
            sMsg += row.Cells(0).Value & vbNewLine
        Next
        sMsg += "?"
        If MsgBox(sMsg, MsgBoxStyle.YesNo, LocRM.GetString("sLbl35_fMap")) = MsgBoxResult.No Then
            Exit Sub
        End If

        'Check MySQL connection
        If CheckAndUpdateMySQLConnection(conn) = False Then
            Exit Sub
        End If
        ' Status text and wait cursor are reset to Ready on every early exit below.
        myStatusLabel.Text = LocRM.GetString("sMsg14_fDocuments")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.WaitCursor

        ' Find IDs for all the selected files
        Dim sSQLdata As String
        ' Builds "In (@doc0, @doc1, ...". The index is read before Add, so each placeholder number
        ' matches the position of its name in listDocNames.
        Dim sSQL As String = "In ("
        Dim sString As String = ""
        Dim listDocNames As New List(Of String)
        For Each row In dgView.SelectedRows
            If row.IsNewRow Then
                Continue For
            End If
            sSQL += "@doc" & listDocNames.Count & ", "
            ' Names are stored without extension, so "report.pdf" is matched as Doc_name "report",
            ' while sString keeps "report.pdf" for the log record.
            listDocNames.Add(System.IO.Path.GetFileNameWithoutExtension(row.Cells(0).Value))
            sString += row.Cells(0).Value & ", "
        Next
        ' Reached when only the placeholder row was selected, which would otherwise leave an empty
        ' "In (" list.
        If listDocNames.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("Ready")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' Left drops the trailing ", " before closing, e.g. "In (@doc0, @doc1, " becomes "In
        ' (@doc0, @doc1)".
        sSQL = Microsoft.VisualBasic.Left(sSQL, Len(sSQL) - 2) + ")"
        sString = Microsoft.VisualBasic.Left(sString, Len(sString) - 2)
        sSQLdata = "SELECT DID, Doc_link, Doc_name, OID, Short_name FROM Documents WHERE Doc_name " & sSQL & ";"
        Dim daDoc As New MySqlDataAdapter(sSQLdata, conn)
        ' Parameters are added with the same indices used in the placeholder list.
        For i = 0 To listDocNames.Count - 1
            daDoc.SelectCommand.Parameters.AddWithValue("@doc" & i, listDocNames(i))
        Next
        Dim dtDoc As New DataTable
        dtDoc.Clear()
        daDoc.Fill(dtDoc)
        ' When no record matches, nothing is deleted and the grid is untouched, yet the finished
        ' message still shows.
        If dtDoc.Rows.Count > 0 Then
            ' Check if files are not linked to other samples
            Dim listOID As New List(Of Integer)
            For i = 0 To dtDoc.Rows.Count - 1
                listOID.Add(dtDoc.Rows(i).Item("OID"))
            Next
            ' Distinct runs before Remove because Remove drops only one occurrence. OIDs {5,5,7}
            ' with iOID 5 become {5,7}, then {7}, so the delete is refused.
            listOID = listOID.Distinct.ToList
            listOID.Remove(iOID)
            If listOID.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg41_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl35_fMap"))
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            'Delete files from FTP server and reset DID for SQL query
            sSQL = "In ("
            For i = 0 To dtDoc.Rows.Count - 1
                ' A remote file is removed only if it exists, but its DID is added either way, so
                ' records whose file is already gone are still deleted.
                If CheckIfFtpFileExists(dtDoc.Rows(i).Item("Doc_link")) = True Then
                    DeleteFile(dtDoc.Rows(i).Item("Doc_link"))
                End If
                sSQL += dtDoc.Rows(i).Item("DID") & ", "
            Next
            ' DIDs come from the query result and are numeric, so they are written straight into
            ' the list without parameters.
            sSQL = Microsoft.VisualBasic.Left(sSQL, Len(sSQL) - 2) + ")"

            'Delete data from MySQL
            sSQLdata = "DELETE FROM Documents WHERE DID " & sSQL & ";"
            Dim cmd As New MySqlCommand(sSQLdata, conn)
            ' The connection is opened and closed around each command; the catch blocks close it
            ' if it is still open.
            Try
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            Catch ex As Exception
                ' A failed delete shows the SQL, area, user and version and exits, so no log row
                ' is written and the grid keeps its rows.
                Dim vh As New VersionHelper
                Dim sError As String = "Class: fInklino; Sub: tsmiDelete_Click, SQL: " & sSQLdata & _
                                                    ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                Using fem As New fErrorMessage(ex.Message, ex.ToString, sError)
                    fem.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then conn.Close()
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End Try
            ' Save info about deleting to MySQL
            sSQLdata = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'Documents', 'OID: " & iOID & "', @Record, '" & _
                            Format(Now(), "yyyy-MM-dd HH:mm:ss") & "' );"
            ' The log row records the user, area, OID and full file names with a local timestamp.
            ' A failure here is only reported; the grid rows are still removed.
            Try
                cmd = New MySqlCommand(sSQLdata, conn)
                cmd.Parameters.AddWithValue("@myUser", UserName)
                cmd.Parameters.AddWithValue("@Area", AreaName)
                cmd.Parameters.AddWithValue("@Record", "Files: " & sString)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            Catch ex As Exception
                Dim vh As New VersionHelper
                Dim sError As String = "Class: fInklino; Sub: tsmiDelete_Click, SQL: " & sSQLdata & _
                                        ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()
                Using fem As New fErrorMessage(ex.Message, ex.ToString, sError)
                    fem.ShowDialog()
                End Using
                If conn.State = ConnectionState.Open Then conn.Close()
            End Try
            'Delete from Datagridview
            For Each row In dgView.SelectedRows
                If row.IsNewRow Then
                    Continue For
                End If
                ' Rows leave the grid only after the database delete succeeded.
                dgView.Rows.RemoveAt(row.Index)
            Next
        End If
        myStatusLabel.Text = LocRM.GetString("sMsg15_fDocuments")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tbNaseptavac_TextChanged(sender As Object, e As EventArgs) Handles tbNaseptavac.TextChanged
        ' Clears the selection, then selects and scrolls to the first item whose second column
        ' contains the typed text, ignoring case under the invariant culture. Empty text matches
        ' at index 0, so the first item is selected.
        lvObjects.SelectedIndices.Clear()
        For Each lvItem As ListViewItem In lvObjects.Items
            If System.Globalization.CultureInfo.InvariantCulture.CompareInfo.IndexOf(lvItem.SubItems(1).Text, tbNaseptavac.Text, System.Globalization.CompareOptions.IgnoreCase) < 0 Then
                Continue For
            Else
                lvItem.Selected = True
                lvObjects.EnsureVisible(lvItem.Index)
                Exit For
            End If
        Next
    End Sub

    Private Sub tpCoords_Enter(sender As Object, e As EventArgs) Handles tpCoords.Enter
        ' Coordinates are reread every time the tab is entered.
        ReadCoordinates()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) = False Then
            ' Find default language in list in Areas 
            Dim dr() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Me.sLangLocal = dr(0)("Lang")
            ' Then show a list of Monitoring objects in cbMonit
            ReadTypMonit(cbArea.SelectedItem)
            ' ReadTypMonit fills cbMonit first, so the count check below tells whether the area
            ' offers any entries; a red message shows when it has none.
            ReadParameters(sLangLocal)
            If cbMonit.Items.Count > 0 Then
                myStatusLabel.ForeColor = Color.Black
                myStatusLabel.Text = LocRM.GetString("Ready")
            Else
                myStatusLabel.ForeColor = Color.Red
                myStatusLabel.Text = LocRM.GetString("sMsg2_fExportKonverg")
            End If
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        ' Objects are reloaded only for a real selection, not when the selection is cleared.
        If IsNothing(cbMonit.SelectedItem) = False Then
            ReadObjects()
        End If
    End Sub

    Private Sub chbSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelAll.CheckedChanged
        ' Every item's check box follows chbSelAll, in both directions.
        If chbSelAll.Checked = True Then
            For index = 0 To lvObjects.Items.Count - 1 Step 1
                lvObjects.Items(index).Checked = True
            Next
        Else
            For index = 0 To lvObjects.Items.Count - 1 Step 1
                lvObjects.Items(index).Checked = False
            Next
        End If
    End Sub

    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        ' The date pickers and their labels are enabled only while chbDate is checked.
        If chbDate.Checked = True Then
            dtpFromExp.Enabled = True
            dtpToExp.Enabled = True
            Label10.Enabled = True
            Label9.Enabled = True
            Exit Sub
        End If
        dtpFromExp.Enabled = False
        dtpToExp.Enabled = False
        Label10.Enabled = False
        Label9.Enabled = False
    End Sub
End Class
