' Saves the edits made on this form back to MySQL in two passes over one shared connection. First,
' each row of dtEditObjPnts is compared field by field with the transposed grid dgvObjectEdit, and
' a parameterized UPDATE keyed by OID is sent for each changed record. Second, each DataGridView
' on the tcRL tabs is compared with its OID's rows in dtEditObjRL. Where they differ, that OID's
' ObjectsRL rows are deleted and reinserted inside one transaction. The user is told when nothing
' changed; otherwise area/type pairs are added to sAreasEdited.
Imports MySql.Data.MySqlClient

Partial Public Class fAdd_Object
    Inherits System.Windows.Forms.Form

    Private Sub SaveEdits()
        Dim sSQL = "UPDATE Objects_pnts SET " 'query
        ' Declared outside the Try so the Catch can roll back a transaction that is still pending.
        Dim trRL As MySqlTransaction = Nothing

        Try
            Dim bAnyRecordChanges As Boolean = False
            conn.Open()

            ' The grid is transposed: field n of record i sits in grid row n, column i+1.
            For i = 0 To dtEditObjPnts.Rows.Count - 1
                sSQL = "UPDATE Objects_pnts SET "
                ' A fresh command for each record keeps parameters from one record's UPDATE out of
                ' the next.
                Dim dbCmdUpdate As New MySqlCommand("", conn)
                Dim bRowChanged As Boolean = False
                ' Columns 0 to 2 are never compared or written.
                For n = 3 To dtEditObjPnts.Columns.Count - 1
                    ' Both null means unchanged; new value over null is assigned; null over a
                    ' value writes a literal null with no parameter; otherwise values are
                    ' compared.
                    If IsDBNull(dtEditObjPnts.Rows(i).Item(n)) And IsDBNull(dgvObjectEdit.Rows(n).Cells(i + 1).Value) Then
                        Continue For
                    ElseIf IsDBNull(dtEditObjPnts.Rows(i).Item(n)) And Not IsDBNull(dgvObjectEdit.Rows(n).Cells(i + 1).Value) Then
                        bRowChanged = True
                        ' These columns are sent as text with commas turned into dots, so "12,5"
                        ' is sent as "12.5".
                        If n = 4 Or n = 5 Or n = 9 Or n = 10 Or n = 11 Then 'numerics
                            ' Parameter names carry the column index, so each assignment is
                            ' unique, e.g. "Name = @p3, ".
                            sSQL = sSQL & dtEditObjPnts.Columns.Item(n).ColumnName & " = @p" & n & ", "
                            dbCmdUpdate.Parameters.AddWithValue("@p" & n, dgvObjectEdit.Rows(n).Cells(i + 1).Value.ToString.Replace(",", "."))
                        Else
                            sSQL = sSQL & dtEditObjPnts.Columns.Item(n).ColumnName & " = @p" & n & ", "
                            dbCmdUpdate.Parameters.AddWithValue("@p" & n, dgvObjectEdit.Rows(n).Cells(i + 1).Value)
                        End If
                    ElseIf Not IsDBNull(dtEditObjPnts.Rows(i).Item(n)) And IsDBNull(dgvObjectEdit.Rows(n).Cells(i + 1).Value) Then
                        bRowChanged = True
                        sSQL = sSQL & dtEditObjPnts.Columns.Item(n).ColumnName & " = null, "
                    Else
                        ' Object operands make this a late-bound VB comparison of the stored and
                        ' edited values.
                        If dtEditObjPnts.Rows(i).Item(n) <> dgvObjectEdit.Rows(n).Cells(i + 1).Value Then
                            bRowChanged = True
                            If n = 4 Or n = 5 Or n = 9 Or n = 10 Or n = 11 Then 'numerics
                                sSQL = sSQL & dtEditObjPnts.Columns.Item(n).ColumnName & " = @p" & n & ", "
                                dbCmdUpdate.Parameters.AddWithValue("@p" & n, dgvObjectEdit.Rows(n).Cells(i + 1).Value.ToString.Replace(",", "."))
                            Else
                                sSQL = sSQL & dtEditObjPnts.Columns.Item(n).ColumnName & " = @p" & n & ", "
                                dbCmdUpdate.Parameters.AddWithValue("@p" & n, dgvObjectEdit.Rows(n).Cells(i + 1).Value)
                            End If
                        End If
                    End If
                Next
                ' Only reached with at least one assignment, so cutting the last two characters
                ' removes the trailing ", ": "SET x = @p3, " becomes "SET x = @p3 WHERE OID =
                ' @OID;".
                If bRowChanged Then
                    sSQL = Strings.Left(sSQL, Len(sSQL) - 2) & " WHERE OID = @OID;"
                    dbCmdUpdate.Parameters.AddWithValue("@OID", dtEditObjPnts.Rows(i).Item("OID"))

                    dbCmdUpdate.CommandText = sSQL
                    dbCmdUpdate.ExecuteNonQuery()

                    bAnyRecordChanges = True
                End If
            Next


            For Each tbPage As TabPage In tcRL.TabPages
                For Each tbControl As Object In tbPage.Controls
                    Dim dtgridTab As DataGridView = TryCast(tbControl, DataGridView)
                    If IsNothing(dtgridTab) Then Continue For
                    ' A grid holding only one real row plus the new-row line, with both date and
                    ' RL empty, is treated as empty and skipped.
                    If dtgridTab.Rows.Count = 2 And IsDBNull(dtgridTab.Rows(0).Cells("myDate").Value) And IsDBNull(dtgridTab.Rows(0).Cells("RL").Value) Then Continue For
                    ' The OID in the first grid row selects this tab's original rows.
                    Dim rsRL() As DataRow = dtEditObjRL.Select("OID = " & dtgridTab.Rows(0).Cells("OID").Value)

                    Dim IsRowChanged As Boolean = False
                    ' Count minus one leaves out the new-row line. Any count mismatch means
                    ' entries were added or removed. Equal counts are compared row by row by
                    ' position, so reordering also counts as a change.
                    If Not rsRL.Count = dtgridTab.Rows.Count - 1 Then
                        IsRowChanged = True
                    Else
                        For iRecord As Integer = 0 To rsRL.Count - 1
                            If IsDBNull(rsRL(iRecord).Item("myDate")) <> IsDBNull(dtgridTab.Rows(iRecord).Cells("myDate").Value) OrElse (Not IsDBNull(rsRL(iRecord).Item("myDate")) AndAlso rsRL(iRecord).Item("myDate") <> dtgridTab.Rows(iRecord).Cells("myDate").Value) Then
                                IsRowChanged = True
                                Exit For
                            End If
                            If IsDBNull(rsRL(iRecord).Item("RL")) <> IsDBNull(dtgridTab.Rows(iRecord).Cells("RL").Value) OrElse (Not IsDBNull(rsRL(iRecord).Item("RL")) AndAlso rsRL(iRecord).Item("RL") <> dtgridTab.Rows(iRecord).Cells("RL").Value) Then
                                IsRowChanged = True
                                Exit For
                            End If
                        Next
                    End If

                    If IsRowChanged Then
                        ' Each changed grid gets its own transaction, so earlier tabs stay
                        ' committed if a later one fails.
                        trRL = conn.BeginTransaction()
                        ' MySQL's safe-update mode rejects a DELETE whose WHERE uses no key
                        ' column, so the mode is switched off around the delete and turned back on
                        ' afterwards.
                        sSQL = "SET SQL_SAFE_UPDATES = 0;"
                        Dim dbCmd As New MySqlCommand(sSQL, conn, trRL)
                        dbCmd.ExecuteNonQuery()

                        sSQL = "DELETE FROM ObjectsRL WHERE OID = @OID;"
                        dbCmd = New MySqlCommand(sSQL, conn, trRL)
                        dbCmd.Parameters.AddWithValue("@OID", dtgridTab.Rows(0).Cells("OID").Value)
                        dbCmd.ExecuteNonQuery()

                        sSQL = "SET SQL_SAFE_UPDATES = 1;"
                        dbCmd = New MySqlCommand(sSQL, conn, trRL)
                        dbCmd.ExecuteNonQuery()

                        ' Stops at Count - 2 to skip the new-row line; cells are read by position:
                        ' OID, short name, date, RL.
                        For iRecord As Integer = 0 To dtgridTab.Rows.Count - 2
                            sSQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( @OID, @Short_name, @myDate, @RL );"
                            dbCmd = New MySqlCommand(sSQL, conn, trRL)
                            dbCmd.Parameters.AddWithValue("@OID", dtgridTab.Rows(iRecord).Cells(0).Value)
                            dbCmd.Parameters.AddWithValue("@Short_name", dtgridTab.Rows(iRecord).Cells(1).Value)
                            ' The date is sent as text in MySQL's "yyyy-MM-dd HH:mm:ss" layout; RL
                            ' gets the same comma-to-dot change as the numeric point fields.
                            dbCmd.Parameters.AddWithValue("@myDate", Format(CDate(dtgridTab.Rows(iRecord).Cells(2).Value), "yyyy-MM-dd HH:mm:ss"))
                            dbCmd.Parameters.AddWithValue("@RL", dtgridTab.Rows(iRecord).Cells(3).Value.ToString.Replace(",", "."))
                            dbCmd.ExecuteNonQuery()
                        Next
                        trRL.Commit()
                        ' Clearing trRL after commit stops the Catch from rolling back work
                        ' already committed.
                        trRL = Nothing

                        bAnyRecordChanges = True
                    End If
                Next
            Next


            ' Set only when at least one UPDATE ran or one RL grid was replaced.
            If Not bAnyRecordChanges Then
                MsgBox(LocRM.GetString("sMsg46_fAdd_Object"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fAdd_Object"))
            Else
                ' Each edited point's area and type are reported to the caller through AreasEdited.
                sAreasEdited.AddRange(From r As DataRow In dtEditObjPnts.Rows Select New List(Of String) From {r("Area").ToString, r("Type").ToString})
            End If

            conn.Close()

        Catch ex As Exception
            Dim currentVersion As New VersionHelper
            ' sSQL holds the last statement built before the failure, so the report shows which
            ' step failed.
            Dim sErrDetails = "Class: fAdd_Object; Sub: SaveEdits, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & currentVersion.GetCurrentVersion()
            Using fErrMsg = New fErrorMessage(ex.Message, ex.ToString, sErrDetails)
                fErrMsg.ShowDialog()
            End Using

            ' Rollback is tried only while the connection is open and an RL transaction is
            ' pending; point UPDATEs already sent are not undone.
            If conn.State = ConnectionState.Open Then
                If trRL IsNot Nothing Then trRL.Rollback()
                conn.Close()
            End If
        End Try

    End Sub

End Class
