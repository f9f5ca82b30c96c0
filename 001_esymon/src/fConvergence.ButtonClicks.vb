' Button handlers for the convergence form. The check button runs a chain of validations on the
' imported grid. The add button runs the same chain and then saves the data, the listed PDFs and
' any deferred first-date fix to the database. The create button validates a new point and inserts
' it inside one transaction. The rest open dialogs or fill and clear the batch grid. The fields
' bKontrolaPocatecniDatumProbehla and bFixPocatecniDatum carry the first-date answers from a check
' run into a later save, and sAreasEdited collects area and monit pairs for recalculation. In both
' import handlers every check must pass, in order, before the next one runs.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports DocumentFormat.OpenXml

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    Private Sub btKontrola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btKontrola.Click
        ' The status strip is repainted at once because the checks below run on the UI thread and
        ' would otherwise block the repaint until they finish.
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()
        ' Commits any cell still being edited in the PDF grid, so the PDF checks read the value
        ' the user just typed.
        dgvImportPDFs.EndEdit()
        ' With import from file ticked, the new point data is checked in file mode whatever tab is
        ' shown; otherwise the selected tab decides what must be checked.
        If chbImportFromFile.Checked = True Then
            If KontrolaNewPointData(True) = False Then Return
        Else
            If TabControl2.SelectedTab.Name = tpNew.Name Then
                If chbImportFromFile.Checked = False Then
                    If KontrolaNewPointData(False) = False Then Return
                End If
            Else
                'dropna kontrola pro selected point
                If ListView1.SelectedItems.Count = 0 Then
                    MsgBox(LocRM.GetString("sMsg15_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
                    TabControl2.SelectedTab = tpExisting
                    Return
                End If
            End If
        End If

        ' An empty import grid stops the run before the wait cursor is set, so no cursor reset is
        ' needed here.
        If dgvImportData.Rows.Count = 0 Then MsgBox(LocRM.GetString("sMsg17_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence")) : Exit Sub
        Cursor.Current = Cursors.WaitCursor
        VycistitDGV()
        ' Each check returns False to stop the run; the cursor and the status text are then
        ' restored so the form does not stay busy.
        If KontrolaDGV() = False Then
            Cursor.Current = Cursors.Default
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If
        If KontrolaObjektDatumuCas() = False Then
            Cursor.Current = Cursors.Default
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If

        If KontrolaMultiObjektDateTime() = False Then
            Cursor.Current = Cursors.Default
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If

        ' Both first-date flags are reset on every check run, so answers from an earlier run are
        ' dropped; btAddData reuses them and skips its own first-date check while
        ' bKontrolaPocatecniDatumProbehla is True.
        bFixPocatecniDatum = False
        bKontrolaPocatecniDatumProbehla = False
        If chbFirstDate.Checked = True Then
            ' The returned table's name picks the path. With Can_FIX, Yes applies the fix now and
            ' any other answer stops the run. With NO_FIX, Yes only sets bFixPocatecniDatum, so
            ' the fix is retried after saving. With no rows nothing happens.
            Dim dt As DataTable = KontrolaPocatecnihoData(True)
            bKontrolaPocatecniDatumProbehla = True
            If dt.Rows.Count > 0 And dt.TableName = "Can_FIX" Then
                If MsgBox(LocRM.GetString("sMsg48_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) = MsgBoxResult.Yes Then
                    FixPocatecniData(dt)
                Else
                    Cursor.Current = Cursors.Default
                    myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                    Exit Sub
                End If
            ElseIf dt.Rows.Count > 0 And dt.TableName = "NO_FIX" Then
                If MsgBox(LocRM.GetString("sMsg51_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) = MsgBoxResult.Yes Then
                    bFixPocatecniDatum = True
                End If
            End If
        End If

        If KontrolaObjektVsDB() = False Then Cursor.Current = Cursors.Default : myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence") : Exit Sub
        If KontrolaPDFlist("kontrola") = False Then Cursor.Current = Cursors.Default : myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence") : Exit Sub
        ' A result of 0 needs explicit confirmation; any answer except Yes ends the run.
        If KontrolaObjektDatumParamVsDB() = 0 Then
            If MsgBox(LocRM.GetString("sMsg49_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) <> MsgBoxResult.Yes Then
                Exit Sub 'Cause - No
            End If
        End If

        ' The check handler passes "kontrola" to KontrolaPDFlist and KontrolaHodnot, while the add
        ' handler passes "import" at the same steps.
        If KontrolaHodnot("kontrola") = False Then Cursor.Current = Cursors.Default : myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence") : Exit Sub
        Cursor.Current = Cursors.Default
        ' Reached only when every check above has passed.
        myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence")
    End Sub

    ''' <summary>
    ''' Repeats the check chain from btKontrola_Click and then writes to the database, so a save can
    ''' run without a separate check first.
    ''' </summary>
    Private Sub btAddData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddData.Click
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()
        dgvImportPDFs.EndEdit()
        ' Unlike the check handler, ticking import from file skips only the new point check on the
        ' new tab; the existing tab still requires a selected point.
        If TabControl2.SelectedTab.Name = tpNew.Name Then
            If chbImportFromFile.Checked = False Then
                If KontrolaNewPointData(False) = False Then Return
            End If
        Else
            'dropna kontrola pro selected point
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg15_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
                TabControl2.SelectedTab = tpExisting
                Return
            End If
        End If


        If dgvImportData.Rows.Count = 0 Then MsgBox(LocRM.GetString("sMsg17_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence")) : Exit Sub
        Cursor.Current = Cursors.WaitCursor
        VycistitDGV()
        If KontrolaDGV() = False Then
            Cursor.Current = Cursors.Default
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If

        If KontrolaObjektDatumuCas() = False Then
            Cursor.Current = Cursors.Default
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If

        If KontrolaMultiObjektDateTime() = False Then
            Cursor.Current = Cursors.Default
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If

        ' The first-date check runs here only when no check run has done it since the last reset,
        ' so a NO_FIX Yes given during a check run still sets bFixPocatecniDatum for this save.
        If chbFirstDate.Checked = True AndAlso bKontrolaPocatecniDatumProbehla = False Then
            Dim oData As DataTable = KontrolaPocatecnihoData(True)
            bKontrolaPocatecniDatumProbehla = True
            bFixPocatecniDatum = False
            If oData.Rows.Count > 0 And oData.TableName = "Can_FIX" Then
                If MsgBox(LocRM.GetString("sMsg48_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) = MsgBoxResult.Yes Then
                    FixPocatecniData(oData)
                Else
                    Cursor.Current = Cursors.Default
                    myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
                    Exit Sub
                End If
            ElseIf oData.Rows.Count > 0 And oData.TableName = "NO_FIX" Then
                If MsgBox(LocRM.GetString("sMsg51_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) = MsgBoxResult.Yes Then
                    bFixPocatecniDatum = True
                End If
            End If

        End If

        If KontrolaObjektVsDB() = False Then Cursor.Current = Cursors.Default : Exit Sub
        ' "import" mode for the PDF list and value checks, matching the write that follows.
        If KontrolaPDFlist("import") = False Then Cursor.Current = Cursors.Default : myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence") : Exit Sub
        If KontrolaObjektDatumParamVsDB() = 0 Then
            If MsgBox(LocRM.GetString("sMsg49_fConvergence"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence")) <> MsgBoxResult.Yes Then
                Exit Sub 'Cause - No
            End If
        End If
        If KontrolaHodnot("import") = False Then Cursor.Current = Cursors.Default : myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence") : Exit Sub
        myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
        StatusStrip1.Refresh()
        ' If the data save fails, the run stops before PDFs are stored, before the area is
        ' recorded and before any first-date fix.
        If UlozDataIntoDB() = False Then Cursor.Current = Cursors.Default : myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence") : Exit Sub

        ' PDF
        'save all files in list(datagridview) to myFstttngs.pathMyFilesData add path into Documents table
        If dgvImportPDFs.Rows.Count > 0 Then
            'updated of documents table
            UlozPDFs()
        Else
            ' With no PDFs to store, the progress bar and status are reset here instead.
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Minimum
            myStatusLabel.Text = LocRM.GetString("Ready")
            StatusStrip1.Refresh()
        End If

        'store area and Monit for recalulation
        Dim item As List(Of String) = New List(Of String)
        ' A pair is appended on every successful save, so the same area and monit can appear more
        ' than once in sAreasEdited.
        item.Add(cbArea.SelectedItem)
        item.Add(cbMonit.SelectedItem)
        sAreasEdited.Add(item)

        ' Deferred fix: the first-date check is rerun after the save. Can_FIX applies the fix now;
        ' if the data still yields NO_FIX, the user is only informed.
        If bFixPocatecniDatum = True Then
            Dim dt As DataTable = KontrolaPocatecnihoData(False)
            If dt.Rows.Count > 0 And dt.TableName = "Can_FIX" Then
                FixPocatecniData(dt)
                myStatusLabel.Text = LocRM.GetString("sMsg52_fConvergence")
                StatusStrip1.Refresh()
            ElseIf dt.Rows.Count > 0 And dt.TableName = "NO_FIX" Then
                MsgBox(LocRM.GetString("sMsg53_fConvergence"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fConvergence"))
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btViewWarn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btViewWarn.Click
        Dim infoForm As fWarningConverg
        If chbWarnEditObjs.Checked = False Then
            ' fWarningConverg gets Nothing when filtering by edited objects is off, or when lOIDs
            ' is null or empty. Otherwise it gets the OIDs with duplicates removed, so {5, 5, 7}
            ' becomes {5, 7}.
            infoForm = New fWarningConverg(cbArea.SelectedItem, cbMonit.SelectedItem, Nothing)
        Else
            If lOIDs Is Nothing OrElse lOIDs.Count = 0 Then
                infoForm = New fWarningConverg(cbArea.SelectedItem, cbMonit.SelectedItem, Nothing)
            Else
                infoForm = New fWarningConverg(cbArea.SelectedItem, cbMonit.SelectedItem, lOIDs.Distinct().ToList())
            End If
        End If

        infoForm.ShowDialog()
    End Sub

    Private Sub btDemage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDemage.Click
        Dim infoForm As fConvergDemage
        ' Opens the damage dialog modally with the selected area and this form as arguments.
        infoForm = New fConvergDemage(cbArea.SelectedItem, Me, True)
        infoForm.ShowDialog()
    End Sub

    Private Sub btCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCreate.Click
        ' Invalid input stops the handler before any database query runs.
        If Not CheckInput() Then myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") : StatusStrip1.Refresh() : Exit Sub
        Cursor.Current = Cursors.WaitCursor
        'priprava promenych
        Dim myName As String = tbName.Text
        ' Commas become dots, so "12,5" is stored as "12.5" whatever decimal separator the user
        ' typed.
        Dim mX_single As String = tbX_single.Text.Replace(",", ".")
        Dim mY_single As String = tbY_single.Text.Replace(",", ".")
        Dim myArea As String = cbArea.SelectedItem.ToString
        Dim myMonit As String = cbMonit.SelectedItem.ToString
        Dim myTube As String = tbTube.Text
        Dim myPortal As String = tbPortal.Text
        Dim myStope As String = tbStope.Text

        'kontrola ze jmeno neni v DB
        Dim s As String = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
        ' Fill opens and closes the closed connection by itself, so these lookups need no explicit
        ' Open.
        Dim da As New MySqlDataAdapter(s, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        da.SelectCommand.Parameters.AddWithValue("@Name", myName)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") & " '" & myName & "' " & LocRM.GetString("sMsg3_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") : StatusStrip1.Refresh()
            Exit Sub
        End If

        ' kontrola Tube
        s = "SELECT myType FROM " & "vTypTube_" & UserName & " WHERE Area = @Area AND myType = @Type;"
        da = New MySqlDataAdapter(s, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", myTube)
        Dim dt1 As New DataTable
        dt1.Clear()
        da.Fill(dt1)
        If dt1.Rows.Count <> 1 Then
            MsgBox(LocRM.GetString("sMsg41_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") : StatusStrip1.Refresh()
            Exit Sub
        End If

        'kontrola Mouth
        s = "SELECT myType FROM " & "vTypMouth_" & UserName & " WHERE Area = @Area AND myType = @Type;"
        da = New MySqlDataAdapter(s, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", myPortal)
        dt1 = New DataTable
        dt1.Clear()
        da.Fill(dt1)
        If dt1.Rows.Count <> 1 Then
            MsgBox(LocRM.GetString("sMsg42_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") : StatusStrip1.Refresh()
            Exit Sub
        End If

        'kontrola Stope
        s = "SELECT myType FROM " & "vTypStope_" & UserName & " WHERE Area = @Area AND myType = @Type;"
        da = New MySqlDataAdapter(s, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", myStope)
        dt1 = New DataTable
        dt1.Clear()
        da.Fill(dt1)
        If dt1.Rows.Count <> 1 Then
            MsgBox(LocRM.GetString("sMsg43_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergence"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object") : StatusStrip1.Refresh()
            Exit Sub
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
        StatusStrip1.Refresh()

        'Stationing | description
        Dim myStationing As String = tbStationing.Text.Replace(",", ".")
        Dim myDescr As Object = DBNull.Value
        If tbDesc.Text <> "" Then myDescr = tbDesc.Text

        'definovani commandu
        Dim cmd As MySqlCommand = New MySqlCommand("START TRANSACTION;", conn)
        conn.Open()
        Try
        cmd.ExecuteNonQuery()

        'Objects_pnts

        s = "INSERT INTO Objects_pnts " & _
         "( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Description ) " & _
         "VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @Tube, @Mouth, @Stope, @MetricPoint, @Description );"
        ' Lat takes the Y text box and Lon takes the X text box. OID is sent as null, so the
        ' database assigns it.
        cmd = New MySqlCommand(s, conn)
        cmd.Parameters.AddWithValue("@Name", myName)
        cmd.Parameters.AddWithValue("@Area", myArea)
        cmd.Parameters.AddWithValue("@Type", myMonit)
        cmd.Parameters.AddWithValue("@Lat", mY_single)
        cmd.Parameters.AddWithValue("@Lon", mX_single)
        cmd.Parameters.AddWithValue("@Tube", myTube)
        cmd.Parameters.AddWithValue("@Mouth", myPortal)
        cmd.Parameters.AddWithValue("@Stope", myStope)
        cmd.Parameters.AddWithValue("@MetricPoint", myStationing)
        cmd.Parameters.AddWithValue("@Description", myDescr)
        cmd.ExecuteNonQuery()
        ''get OID (not last id)
        da = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        Dim myOID As Integer = dt.Rows(0).Item("OID")

        'vytvoreni novych casovych Ord
        ' max ord
        s = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        dt = New DataTable
        da = New MySqlDataAdapter(s, conn)
        dt.Clear()
        da.Fill(dt)
        ' Ord is one past the maximum over the whole OrderObjects table, not per area. An empty
        ' table gives NULL, which is treated as 0, so the first Ord is 1; a maximum of 41 gives
        ' 42.
        Dim myOrd As Integer = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1
        'insert do OrderObjects
        s = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & myOID & ", " & myOrd & ", @Name, @Area );"
        cmd = New MySqlCommand(s, conn)
        cmd.Parameters.AddWithValue("@Name", myName)
        cmd.Parameters.AddWithValue("@Area", myArea)
        cmd.ExecuteNonQuery()

        ''INSERT into ObjectsRL
        Dim myRLdat As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
        Dim myRL As String = tbRL.Text.Replace(",", ".")
        s = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & myOID & ", @Name, @Date, @RL );"
        cmd = New MySqlCommand(s, conn)
        cmd.Parameters.AddWithValue("@Name", myName)
        cmd.Parameters.AddWithValue("@Date", myRLdat)
        cmd.Parameters.AddWithValue("@RL", myRL)
        cmd.ExecuteNonQuery()

        cmd = New MySqlCommand("COMMIT;", conn)
        cmd.ExecuteNonQuery()
        Catch
            cmd = New MySqlCommand("ROLLBACK;", conn)
            cmd.ExecuteNonQuery()
            Throw
        Finally
            conn.Close()
        End Try

        'store area and Monit for recalulation
        Dim item As List(Of String) = New List(Of String)
        ' Recorded only after the commit succeeded, since an exception leaves the handler at
        ' Throw.
        item.Add(myArea)
        item.Add(myMonit)
        sAreasEdited.Add(item)

        If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then
            'nothing
        Else
            ' The point list is reloaded only when both area and monit are selected, so the new
            ' point shows up.
            ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
        End If


        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub btPasteBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPasteBatch.Click
        ' Nothing means the clipboard gave no usable batch; the grid is left unchanged in that
        ' case.
        Dim dt As DataTable = PasteClipboardBatch()
        If IsNothing(dt) = False Then
            FillDGVBatchBHs(dt)
            Me.Refresh()
        End If
    End Sub
    Private Sub btClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClear.Click
        ' The data source is detached first, because DataGridView refuses Rows.Clear while the
        ' grid is bound.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub

End Class
