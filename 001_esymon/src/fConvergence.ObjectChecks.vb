Imports MySql.Data.MySqlClient

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column of the import grid whose role (row 0) contains the object text; 0 when none does.
    ''' </summary>
    Private Function ObjectColumn() As Integer
        For i As Integer = 0 To dgvImportData.Columns.Count - 1
            Dim oValue As Object = dgvImportData.Rows(0).Cells(i).Value
            If Not IsNothing(oValue) AndAlso oValue.ToString.ToLower.Contains(LocRM.GetString("myObject").ToLower) Then Return i
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Every object of the import rows must exist in Objects_pnts for the selected area, type, tube and
    ''' mouth, the key UlozDataIntoDB saves by; on the new-point tab the typed point ID counts as known.
    ''' Unknown names are coloured with a tooltip; the OIDs of the known ones go to lOIDs for the warning view.
    ''' </summary>
    Private Function KontrolaObjektVsDB() As Boolean
        Dim da As New MySqlDataAdapter("SELECT OID, Short_name FROM Objects_pnts WHERE Area = @Area AND Type = @Type AND Tube = @Tube AND Mouth = @Mouth;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Tube", Convert.ToString(cbTunnelTube.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Mouth", Convert.ToString(cbTunnelMouth.SelectedItem))
        Dim dt As New DataTable
        da.Fill(dt)
        Dim lObjects As New List(Of myObjektOID)
        For Each r As DataRow In dt.Rows
            lObjects.Add(New myObjektOID(r("Short_name").ToString, CLng(r("OID"))))
        Next

        Dim sNewPoint As String = If(TabControl2.SelectedTab Is tpNew AndAlso Not chbImportFromFile.Checked, tbPointIDAdd.Text.Trim, Nothing)
        Dim nObj As Integer = ObjectColumn()
        Dim bOK As Boolean = True
        For i As Integer = If(chbHeader.Checked, 2, 1) To dgvImportData.Rows.Count - 2
            Dim sName As String = Convert.ToString(dgvImportData.Rows(i).Cells(nObj).Value).Trim
            ' The database compares names without regard to case, so this check does too.
            Dim lFound As List(Of myObjektOID) = lObjects.FindAll(Function(o) String.Equals(o.ObjData, sName, StringComparison.OrdinalIgnoreCase))
            If lFound.Count > 0 Then
                lOIDs.Add(CInt(lFound(0).OIDData))
            ElseIf Not String.Equals(sName, sNewPoint, StringComparison.OrdinalIgnoreCase) Then
                dgvImportData.Rows(i).Cells(nObj).Style.BackColor = Color.OrangeRed
                dgvImportData.Rows(i).Cells(nObj).ToolTipText = LocRM.GetString("sMsg31_fConvergence")
                bOK = False
            End If
        Next

        If bOK = False Then MsgBox(LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
        Return bOK
    End Function

    ''' <summary>
    ''' Fixes the first date of the points KontrolaPocatecnihoData listed (Bod, OID, Datum_v_DB,
    ''' Datum_v_souboru): their samples stored before the first reading of the file are deleted, so that
    ''' reading becomes the point's first one. Each deletion is logged in Deleted_data.
    ''' </summary>
    Private Sub FixPocatecniData(ByVal dt As DataTable)
        Dim sArea As String = Convert.ToString(cbArea.SelectedItem)
        RunInTransaction(
            Sub(tr)
                For Each r As DataRow In dt.Rows
                    For Each sSQL As String In {"DELETE ValueTab FROM ValueTab INNER JOIN SampleTab ON ValueTab.SID = SampleTab.SID WHERE SampleTab.OID = @OID AND SampleTab.myDate < @myDate;",
                                                "DELETE FROM SampleTab WHERE OID = @OID AND myDate < @myDate;",
                                                "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'SampleTab,ValueTab', 'myDate', @Record, @Now );"}
                        Dim cmd As New MySqlCommand(sSQL, conn, tr)
                        cmd.Parameters.AddWithValue("@OID", r("OID"))
                        cmd.Parameters.AddWithValue("@myDate", r("Datum_v_souboru"))
                        cmd.Parameters.AddWithValue("@myUser", UserName)
                        cmd.Parameters.AddWithValue("@Area", sArea)
                        cmd.Parameters.AddWithValue("@Record", r("Bod") & " < " & r("Datum_v_souboru"))
                        cmd.Parameters.AddWithValue("@Now", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                        cmd.ExecuteNonQuery()
                    Next
                Next
            End Sub, "Class: fConvergence; Sub: FixPocatecniData, Area: " & sArea)
    End Sub

    ''' <summary>
    ''' Heuristic check of the object names of the import against the convergence points of the area.
    ''' A name missing under the selected tube and mouth is reported with where the same name is stored,
    ''' or with the most similar stored name (edit distance in Cislo) and an UPDATE that would rename it.
    ''' </summary>
    Private Sub HeuristikaObjects()
        If dtImportTable Is Nothing OrElse dtImportTable.Rows.Count = 0 Then Exit Sub
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim da As New MySqlDataAdapter("SELECT OID, Short_name, Type, Tube, Mouth FROM Objects_pnts INNER JOIN " & QuoteIdentifier("vTypMon_" & UserName) &
            " AS t ON Objects_pnts.Area = t.Area AND Objects_pnts.Type = t.myType WHERE FormWrite = 'fConvergence' AND Objects_pnts.Area = @Area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        Dim dtDB As New DataTable
        da.Fill(dtDB)

        Dim dtOut As New DataTable
        dtOut.Columns.Add("Cislo", GetType(Double))
        dtOut.Columns.Add("Chyba", GetType(String))
        dtOut.Columns.Add("SQL", GetType(String))
        Dim sTube As String = Convert.ToString(cbTunnelTube.SelectedItem), sMouth As String = Convert.ToString(cbTunnelMouth.SelectedItem)
        Dim nObj As Integer = ObjectColumn()
        Dim lNames As New List(Of String)
        For i As Integer = If(chbHeader.Checked, 2, 1) To dgvImportData.Rows.Count - 2
            lNames.Add(Convert.ToString(dgvImportData.Rows(i).Cells(nObj).Value).Trim)
        Next

        For Each sName As String In lNames.Distinct
            Dim lSame As DataRow() = dtDB.AsEnumerable.Where(Function(r) String.Equals(r("Short_name").ToString, sName, StringComparison.OrdinalIgnoreCase)).ToArray
            If lSame.Any(Function(r) r("Tube").ToString = sTube AndAlso r("Mouth").ToString = sMouth) Then Continue For
            If lSame.Length > 0 Then
                dtOut.Rows.Add(0, sName & ": v DB je v typu " & lSame(0)("Type").ToString & ", tubus " & lSame(0)("Tube").ToString & ", portál " & lSame(0)("Mouth").ToString & ".",
                               "UPDATE Objects_pnts SET Tube = '" & sTube & "', Mouth = '" & sMouth & "' WHERE OID = " & lSame(0)("OID").ToString & ";")
            ElseIf dtDB.Rows.Count = 0 Then
                dtOut.Rows.Add(999, sName & ": " & LocRM.GetString("sMsg47_fConvergence"), "Není k dispozici.")
            Else
                Dim rBest As DataRow = dtDB.AsEnumerable.OrderBy(Function(r) EditDistance(r("Short_name").ToString.ToLower, sName.ToLower)).First
                dtOut.Rows.Add(EditDistance(rBest("Short_name").ToString.ToLower, sName.ToLower), sName & ": " & LocRM.GetString("sMsg47_fConvergence") & ", nejpodobnější v DB: " & rBest("Short_name").ToString &
                               " (tubus " & rBest("Tube").ToString & ", portál " & rBest("Mouth").ToString & ").", "UPDATE Objects_pnts SET Short_name = '" & sName & "' WHERE OID = " & rBest("OID").ToString & ";")
            End If
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Dim f As New fViewTable_mini(dtOut)
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Number of single-character insertions, deletions and substitutions that turn one text into the other.
    ''' </summary>
    Private Shared Function EditDistance(ByVal s1 As String, ByVal s2 As String) As Integer
        Dim d(s1.Length, s2.Length) As Integer
        For i As Integer = 0 To s1.Length : d(i, 0) = i : Next
        For j As Integer = 0 To s2.Length : d(0, j) = j : Next
        For i As Integer = 1 To s1.Length
            For j As Integer = 1 To s2.Length
                d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + If(s1(i - 1) = s2(j - 1), 0, 1))
            Next
        Next
        Return d(s1.Length, s2.Length)
    End Function

End Class
