Imports MySql.Data.MySqlClient

''' <summary>
''' Recalculates the absolute water levels of the chosen objects. For every pair of
''' Param_rel_abs, each sample value of the relative parameter (depth measured from the mouth)
''' gives the absolute one: the nearest earlier reference level of the object in ObjectsRL minus
''' the depth, with the operators "&lt;" and "&gt;" swapped, as fHGEdit writes it on import.
''' </summary>
Public Class fAbsGWL
    ''' <summary>
    ''' Objects of the chosen area and type, in the same order as the items of chlbObjects, so a
    ''' checked index is also a row index here.
    ''' </summary>
    Private dtObj As DataTable

    Private Sub fAbsGWL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fAbsGWL")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("myObjects") & ":"
        chbSelectAll.Text = LocRM.GetString("sLbl2_fAbsGWL")
        btRecalc.Text = LocRM.GetString("sLbl3_fAbsGWL")
        btClose.Text = LocRM.GetString("Close")
        myStatusLabel.Text = LocRM.GetString("Ready")
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter("SELECT Area FROM `vUser_areas_" & UserName & "` GROUP BY Area;", conn)
        da.Fill(dt)
        For Each r As DataRow In dt.Rows
            cbArea.Items.Add(r("Area").ToString)
        Next
        ' Selecting the saved area raises cbArea_SelectedIndexChanged, which fills the types.
        If cbArea.Items.Contains(AreaName) Then cbArea.SelectedItem = AreaName
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        cbMonit.Items.Clear()
        ' The object list empties with the area, since it depends on the type chosen next.
        chlbObjects.Items.Clear()
        ' Water levels are samples of the types that fHGEdit or fASCIIDataImportFin write.
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter("SELECT myType FROM `vTypMon_" & UserName & "` WHERE Area = @Area AND FormWrite In ('fHGEdit', 'fASCIIDataImportFin');", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        da.Fill(dt)
        For Each r As DataRow In dt.Rows
            cbMonit.Items.Add(r("myType").ToString)
        Next
        ' A single type is selected at once, which loads the objects through
        ' cbMonit_SelectedIndexChanged.
        If cbMonit.Items.Count = 1 Then cbMonit.SelectedIndex = 0
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If IsNothing(cbMonit.SelectedItem) Then Exit Sub
        dtObj = New DataTable
        Dim da As New MySqlDataAdapter("SELECT OID, Short_name FROM Objects_pnts WHERE Area = @Area AND Type = @Type ORDER BY Short_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        da.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem.ToString)
        da.Fill(dtObj)
        chlbObjects.Items.Clear()
        For Each r As DataRow In dtObj.Rows
            ' New items take the current state of the select-all box.
            chlbObjects.Items.Add(r("Short_name").ToString, chbSelectAll.Checked)
        Next
    End Sub

    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAll.CheckedChanged
        For i As Integer = 0 To chlbObjects.Items.Count - 1
            chlbObjects.SetItemChecked(i, chbSelectAll.Checked)
        Next
    End Sub

    Private Sub btRecalc_Click(sender As Object, e As EventArgs) Handles btRecalc.Click
        If chlbObjects.CheckedIndices.Count = 0 Then MsgBox(LocRM.GetString("sLbl4_fAbsGWL"), MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        Dim iCount As Integer = 0
        Dim lNoRL As New List(Of String)
        ' One edit stamp for every value written in this run.
        Dim sEdited As String = UserName & ", " & Now.ToString
        Dim tr As MySqlTransaction = Nothing
        ' The wait cursor is reset in Finally, also after an error.
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dtRelAbs As New DataTable
            ' Every relative and absolute pair is applied to each checked object.
            Dim da As New MySqlDataAdapter("SELECT Absolute, Relative FROM Param_rel_abs;", conn)
            da.Fill(dtRelAbs)
            conn.Open()
            ' All objects are recalculated in one transaction; any error undoes them all.
            tr = conn.BeginTransaction()
            For Each i As Integer In chlbObjects.CheckedIndices
                Dim oOID As Object = dtObj.Rows(i)("OID")
                Dim dtRL As New DataTable
                ' Reference levels sorted by date, so the loop below ends on the latest one at or
                ' before the sample date; the read goes through NewCmd because the connection is
                ' held by the open transaction.
                da = New MySqlDataAdapter(fASCIIDataImportFin.NewCmd("SELECT myDate, RL FROM ObjectsRL WHERE OID = @OID ORDER BY myDate;", tr, "@OID", oOID))
                da.Fill(dtRL)
                For Each rPair As DataRow In dtRelAbs.Rows
                    Dim dtVal As New DataTable
                    ' Each sample value comes with its SID and sample date, needed to pick the
                    ' reference level and to write the absolute value into the same sample.
                    da = New MySqlDataAdapter(fASCIIDataImportFin.NewCmd("SELECT ValueTab.SID, SampleTab.myDate, ValueTab.Operator, ValueTab.ValPar FROM ValueTab INNER JOIN SampleTab ON ValueTab.SID = SampleTab.SID " &
                                                                         "WHERE SampleTab.OID = @OID AND ValueTab.Parameter = @Relative AND ValueTab.ValPar Is Not Null;", tr, "@OID", oOID, "@Relative", rPair("Relative")))
                    da.Fill(dtVal)
                    For Each rVal As DataRow In dtVal.Rows
                        ' The reference level valid at the sample date is the last one set before it.
                        Dim rRL As DataRow = Nothing
                        For Each r As DataRow In dtRL.Rows
                            ' With levels set on day 1 (RL 250.0) and day 100 (RL 251.2), a sample
                            ' on day 50 uses 250.0 and a sample on day 100 already uses 251.2.
                            If CDate(r("myDate")) <= CDate(rVal("myDate")) Then rRL = r
                        Next
                        If IsNothing(rRL) Then
                            ' A sample with no earlier level is skipped; its object is named once
                            ' in the final message.
                            If Not lNoRL.Contains(chlbObjects.Items(i).ToString) Then lNoRL.Add(chlbObjects.Items(i).ToString)
                            Continue For
                        End If
                        Dim sOp As String = rVal("Operator").ToString
                        ' Subtracting a depth reverses an inequality: depth "<" 3 (less than 3
                        ' below the mouth) means level ">" RL − 3. Any other operator is stored as
                        ' "=".
                        If sOp = "<" Then
                            sOp = ">"
                        ElseIf sOp = ">" Then
                            sOp = "<"
                        Else
                            sOp = "="
                        End If
                        ' With RL 250.0 and depth 3.4 the absolute value is 246.6; SaveValue
                        ' replaces an absolute value already stored, so running again overwrites
                        ' it.
                        fASCIIDataImportFin.SaveValue(tr, rVal("SID"), rPair("Absolute").ToString, sOp, CDbl(rRL("RL")) - CDbl(rVal("ValPar")), sEdited)
                        iCount += 1
                    Next
                Next
            Next
            tr.Commit()
        Catch ex As Exception
            If Not IsNothing(tr) Then tr.Rollback()
            ' After a rollback nothing was written, so the count shown is 0.
            iCount = 0
            Dim VersionHelper As New VersionHelper
            Using fChyba As New fErrorMessage(ex.Message, ex.ToString, "Class: fAbsGWL; Sub: btRecalc_Click, Area: " & cbArea.Text & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VersionHelper.GetCurrentVersion())
                fChyba.ShowDialog()
            End Using
        Finally
            conn.Close()
            Cursor.Current = Cursors.Default
        End Try
        ' Counts the absolute values written, one per sample value with a reference level.
        myStatusLabel.Text = LocRM.GetString("sMsg1_fAbsGWL") & ": " & iCount
        ' Objects lacking a reference level are listed after the run.
        If lNoRL.Count > 0 Then MsgBox(LocRM.GetString("sMsg2_fAbsGWL") & vbCrLf & String.Join(", ", lNoRL), MsgBoxStyle.Exclamation, Me.Text)
    End Sub
End Class
