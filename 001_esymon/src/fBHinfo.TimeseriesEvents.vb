' Event handlers for a monitoring-point info form. They write a single point's operating flag,
' show the stored image for the selected grid row, and send the show-table/graph action to one of
' three builders based on how many points are selected and how many parameter tabs have checked
' items. The edit path loads the editable table and validates it with CheckData; saving then runs
' each queued SQL row from dtZapisUpdate and reloads. Other handlers store the user's fixed date
' range and parameter choices as user_entries rows on the cous connection, snap the date pickers
' to whole days, and keep chbSeparate and chbAxfuse in step with the checked parameters. The
' form-wide flags bUserFixParam, bUserFixDate, bItemCheck and bEditSave decide which handlers act,
' so changes made from code can avoid re-running the database work.
Imports MySql.Data.MySqlClient

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the operating flag only when exactly one point is shown. Combo index 1 stores 0 and
    ''' any other index stores 1, so selecting index 0 writes Operating = 1. It then records the
    ''' area together with lMonitor(0) in lAreaMonitor.
    ''' </summary>
    Private Sub tsmiOperating_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsmiOperating.SelectedIndexChanged
        ' While bUploading is True, index changes are ignored, so setting the combo in that state
        ' never reaches the database.
        If bUploading = False Then
            If strBHs.Count = 1 Then 'MONITOROVACI BOD
                Dim intOperating As Integer = 1
                If tsmiOperating.SelectedIndex = 1 Then
                    intOperating = 0
                End If

                ' With strBHs.Count = 1, intOIDs(0) is the OID of the only point, so exactly that
                ' row is updated.
                Dim sSql As String = "UPDATE Objects_pnts SET Operating = " & intOperating & " WHERE OID = " & intOIDs(0) & ";"
                Dim oCmd As MySqlCommand = New MySqlCommand(sSql, conn)
                conn.Open()
                oCmd.ExecuteNonQuery()
                conn.Close()

                'ulozeni parametru (oblast a stav monitoru)
                lAreaMonitor.Add(New AreaMonitor(strArea, lMonitor(0)))

            End If

        End If
    End Sub

    'NATAHNE SNIMEK SDB
    Private Sub dgvImages_SelectionChanged(sender As Object, e As EventArgs) Handles dgvImages.SelectionChanged
        Try
            If dgvImages.CurrentRow IsNot Nothing Then
                Dim iRowIndex As Integer = dgvImages.CurrentRow.Index
                ' Column 3 of the image grid holds the value that myGetImage turns into the
                ' picture. Any exception is swallowed, so a bad cell leaves the previous image on
                ' screen.
                pbBHinfo.Image = myGetImage(dgvImages.Rows(iRowIndex).Cells(3).Value)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation only while bEditSave is True. Yes disposes the form and lets it close,
    ''' No cancels the close. When bEditSave is False the form closes without a prompt.
    ''' </summary>
    Private Sub fBHinfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If bEditSave = True Then
            If MsgBox(LocRM.GetString("sMsg3_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.Yes Then
                MyBase.Dispose()
                e.Cancel = False
                Exit Sub
            Else
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

#Region "Priprava dat pro graf- ulozene nastaveni"

    Private Sub tsbShowTabGra_Click(sender As Object, e As EventArgs) Handles tsbShowTabGra.Click

        'cbDepth je uvazovane jen pro jeden monitor, vice nez jeden -> all - napri budou graf vsechny misto hladin hodnoty all

        'jedno BH, vybrana konkretni hladina ODDELI
        If strBHs.Count = 1 And Not cbDepth.SelectedItem = LocRM.GetString("All") Then
            ' This branch handles one point with a specific depth. The loop counts how many
            ' present tab pages have at least one checked parameter, and any count above zero
            ' builds the 1N view. A count of zero does nothing and shows no message.
            Dim iCountTabpage As Byte = 0
            For Each tabPage As TabPage In tcParameter.TabPages 'z pocty vybrenych parametru u jednotlivych tab pages se
                Select Case tabPage.Name                        ' spocte vsechny zaskrtle parametry -> rozhoduje pak ktery graf se vytvori
                    Case "tpAir"
                        If lvParametr.CheckedItems.Count > 0 Then
                            iCountTabpage += 1
                        End If
                    Case "tpSoil"
                        If lvParametr_soil.CheckedItems.Count > 0 Then
                            iCountTabpage += 1
                        End If
                    Case "tpWater"
                        If lvParametr_water.CheckedItems.Count > 0 Then
                            iCountTabpage += 1
                        End If
                End Select
            Next

            If iCountTabpage > 0 Then
                ShowTabGraf_OP_1N()
            End If
            'HODNOTY NACTENY , pokracuje dal vo funkci ShowTabGraf_OP_1N

            '  (jedno BH, vybrana HLADINA vsechny MONITORY) nebo vice BH, vybrana konkretni hladina ODDELI/nebo spolecne
        ElseIf strBHs.Count > 1 Or cbDepth.SelectedItem = LocRM.GetString("All") Then
            ' This branch handles several points, or depth "All". Here each tab can add up to two:
            ' one when it has checked items and one when its list shows checkboxes. Example: only
            ' the air tab is present with one item checked; with CheckBoxes False the count is 1,
            ' and with CheckBoxes True it is 2.
            Dim iCountTabpage As Byte = 0
            For Each tabPage As TabPage In tcParameter.TabPages 'z pocty vybrenych parametru u jednotlivych tab pages se
                Select Case tabPage.Name                        ' spocte vsechny zaskrtle parametry -> rozhoduje pak ktery graf se vytvori
                    Case "tpAir"
                        If lvParametr.CheckedItems.Count > 0 Then
                            iCountTabpage += 1
                        End If
                        If lvParametr.CheckBoxes = True Then iCountTabpage += 1
                    Case "tpSoil"
                        If lvParametr_soil.CheckedItems.Count > 0 Then
                            iCountTabpage += 1
                        End If
                        If lvParametr_soil.CheckBoxes = True Then iCountTabpage += 1
                    Case "tpWater"
                        If lvParametr_water.CheckedItems.Count > 0 Then
                            iCountTabpage += 1
                        End If
                        If lvParametr_water.CheckBoxes = True Then iCountTabpage += 1
                End Select
            Next

            ' A count of 1 builds the M1 view and any higher count builds MN. Zero builds nothing.
            If iCountTabpage = 1 Then
                ShowTabGraf_OP_M1()
            ElseIf iCountTabpage > 1 Then
                ShowTabGraf_OP_MN()
            End If

        End If
    End Sub

    ''' <summary>
    ''' After the first load (bFirst False), every depth change leaves edit mode. Editing is
    ''' disabled for "All" because an edit covers one depth.
    ''' </summary>
    Private Sub cbDepth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDepth.SelectedIndexChanged
        If bFirst = False Then
            bEditMode = False
            If cbDepth.SelectedItem = LocRM.GetString("All") Then
                tsbEdit.Enabled = False
            Else
                tsbEdit.Enabled = True
            End If
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Editing starts only when at least one present tab has a checked parameter. It loads the
    ''' editable table, clears bEditSave and turns on point selection and vertical editing in the
    ''' zg1 graph. Otherwise it warns and stops.
    ''' </summary>
    Private Sub tsbEdit_Click(sender As Object, e As EventArgs) Handles tsbEdit.Click
        Dim iCountTabpage As Byte = 0
        For Each tabPage As TabPage In tcParameter.TabPages 'z pocty vybrenych parametru u jednotlivych tab pages se
            Select Case tabPage.Name                        ' spocte vsechny zaskrtle parametry -> rozhoduje pak ktery graf se vytvori
                Case "tpAir"
                    If lvParametr.CheckedItems.Count > 0 Then
                        iCountTabpage += 1
                    End If
                Case "tpSoil"
                    If lvParametr_soil.CheckedItems.Count > 0 Then
                        iCountTabpage += 1
                    End If
                Case "tpWater"
                    If lvParametr_water.CheckedItems.Count > 0 Then
                        iCountTabpage += 1
                    End If
            End Select
        Next

        If iCountTabpage > 0 Then

            ReadEditTable()
            bEditSave = False

            zg1.IsEnableSelection = True
            zg1.IsEnableVEdit = True

        Else
            MsgBox(LocRM.GetString("sMsg11_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
            Exit Sub
        End If
    End Sub

#End Region

#Region "kontrola/ukladani dat Edit"

    Private Sub tsbCheck_Click(sender As Object, e As EventArgs) Handles tsbCheck.Click
        ' Ending the current edit commits the value still being typed, so CheckData sees it.
        ' Checking is skipped while dtPuvodHodn is Nothing.
        If DataGridView1.IsCurrentCellInEditMode Then
            DataGridView1.EndEdit()
        End If

        If IsNothing(dtPuvodHodn) = False Then
            CheckData()
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Saves only when CheckData returns True. Each row of dtZapisUpdate carries a ready SQL text
    ''' in its Query column, and the rows run in table order, each on its own open/close of conn.
    ''' </summary>
    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        If DataGridView1.IsCurrentCellInEditMode Then
            DataGridView1.EndEdit()
        End If

        If IsNothing(dtPuvodHodn) = False Then

            If CheckData() = True Then 'zkontroluje a pokud v poradku vrati True
                Dim sSql As String

                For i As Integer = 0 To dtZapisUpdate.Rows.Count - 1
                    sSql = dtZapisUpdate.Rows(i).Item("Query")

                    Dim oCmd As MySqlCommand = New MySqlCommand(sSql, conn)
                    conn.Open()
                    ' Finally closes conn even when a statement throws. The exception still leaves
                    ' the loop, so the remaining rows do not run and the reload is skipped.
                    Try
                        oCmd.ExecuteNonQuery()
                    Finally
                        conn.Close()
                    End Try
                Next

                ' Reloading after the writes shows the stored values. It also runs when
                ' dtZapisUpdate had no rows.
                ReadEditTable()
            End If
        End If
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    Private Sub tsbAbout_Click(sender As Object, e As EventArgs) Handles tsbAbout.Click
        Dim fBHinfo_about As fBHinfo_about = New fBHinfo_about
        fBHinfo_about.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the same about dialog as tsbAbout, from a second button.
    ''' </summary>
    Private Sub tsbAboutII_Click(sender As Object, e As EventArgs) Handles tsbAboutII.Click
        Dim fBHinfo_about As fBHinfo_about = New fBHinfo_about
        fBHinfo_about.ShowDialog()
    End Sub

    ''' <summary>
    ''' Axis fusion needs checked parameters. When checks have changed since the last run
    ''' (bItemCheck), it collects PID/name pairs from the checked items of every present tab,
    ''' requires more than one, builds the axes table and shows FTabSlucAx. Otherwise it reopens the
    ''' dialog with the table built earlier. Cancelling the dialog unchecks the box.
    ''' </summary>
    Private Sub chbAxfuse_CheckedChanged(sender As Object, e As EventArgs) Handles chbAxfuse.CheckedChanged
        If chbAxfuse.Checked = True Then
            If lvParametr.CheckedItems.Count = 0 And lvParametr_soil.CheckedItems.Count = 0 And lvParametr_water.CheckedItems.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg6_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                ' Setting Checked to False re-enters this handler through the Else branch, which
                ' re-enables chbSeparate before this call exits.
                chbAxfuse.Checked = False
                Exit Sub
            End If

            Dim fAxes As FTabSlucAx
            If bItemCheck = True Then
                Dim lParam As New List(Of PIDParamName)
                For Each tabPage As TabPage In tcParameter.TabPages
                    Select Case tabPage.Name
                        Case "tpAir"
                            For Each itemParam As ListViewItem In lvParametr.CheckedItems
                                Dim PIDParamName As New PIDParamName
                                With PIDParamName
                                    ' Column 0 of the list is assigned to iPID and column 1 to
                                    ' sParamName. The same loop is repeated for the soil and water
                                    ' tabs.
                                    .iPID = itemParam.SubItems(0).Text
                                    .sParamName = itemParam.SubItems(1).Text
                                    lParam.Add(PIDParamName)
                                End With
                            Next
                        Case "tpSoil"
                            For Each itemParam As ListViewItem In lvParametr_soil.CheckedItems
                                Dim PIDParamName As New PIDParamName
                                With PIDParamName
                                    .iPID = itemParam.SubItems(0).Text
                                    .sParamName = itemParam.SubItems(1).Text
                                    lParam.Add(PIDParamName)
                                End With
                            Next
                        Case "tpWater"
                            For Each itemParam As ListViewItem In lvParametr_water.CheckedItems
                                Dim PIDParamName As New PIDParamName
                                With PIDParamName
                                    .iPID = itemParam.SubItems(0).Text
                                    .sParamName = itemParam.SubItems(1).Text
                                    lParam.Add(PIDParamName)
                                End With
                            Next
                    End Select
                Next

                ' A single collected parameter is rejected, because fusing axes needs at least
                ' two.
                If lParam.Count = 1 Then
                    MsgBox(LocRM.GetString("sMsg7_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                    chbAxfuse.Checked = False
                    Exit Sub
                End If

                CreateAxesNumTab(lParam)

                fAxes = New FTabSlucAx
                fAxes.ShowDialog()

                If fAxes.DialogResult = DialogResult.Cancel Then
                    chbAxfuse.Checked = False
                End If

                ' Clearing bItemCheck lets the next check of the box reuse this table until an
                ' ItemCheck handler sets the flag again.
                bItemCheck = False
            Else
                fAxes = New FTabSlucAx
                fAxes.ShowDialog()

                If fAxes.DialogResult = DialogResult.Cancel Then
                    chbAxfuse.Checked = False
                End If
            End If
            ' While axes are fused, the separate-display option is disabled. Unchecking the box
            ' re-enables it.
            chbSeparate.Enabled = False
        Else
            chbSeparate.Enabled = True
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Acts only while bUserFixDate is True. Unchecking deletes this user's stored TimeFrom and
    ''' TimeTo rows. Checking inserts both from the pickers, using one open cous connection for the
    ''' two inserts.
    ''' </summary>
    Private Sub chbDatum_CheckedChanged(sender As Object, e As EventArgs) Handles chbDatum.CheckedChanged
        If bUserFixDate = True Then
            Cursor.Current = Cursors.WaitCursor
            ToolStripStatusLabel1.Text = LocRM.GetString("Processing")
            Dim sSql As String

            If chbDatum.Checked = False Then
                sSql = "DELETE FROM user_entries WHERE User_name=@UserName And Type='fBHinfo' And " & _
                    "(Job='TimeFrom' Or Job='TimeTo');"

                cous.Open()
                Dim oCmd As MySqlCommand = New MySqlCommand(sSql, cous)
                oCmd.Parameters.AddWithValue("@UserName", UserName)
                oCmd.ExecuteNonQuery()
                cous.Close()
            Else
                Dim sValues As String = ""

                sSql = "INSERT INTO user_entries ( User_name, Type, Job, Value ) " & _
                    "SELECT @UserName AS expr1, 'fBHinfo' as expr2, 'TimeFrom' as expr3, @Value AS expr4;"

                cous.Open()
                Dim oCmd As MySqlCommand = New MySqlCommand(sSql, cous)
                oCmd.Parameters.AddWithValue("@UserName", UserName)
                ' Only the date part is stored as yyyy-MM-dd text, so the picker's time of day is
                ' dropped.
                oCmd.Parameters.AddWithValue("@Value", Format(dtpFrom.Value, "yyyy-MM-dd"))
                oCmd.ExecuteNonQuery()

                sSql = "INSERT INTO user_entries ( User_name, Type, Job, Value ) " & _
                    "SELECT @UserName AS expr1, 'fBHinfo' as expr2, 'TimeTo' as expr3, @Value AS expr4;"
                oCmd = New MySqlCommand(sSql, cous)
                oCmd.Parameters.AddWithValue("@UserName", UserName)
                oCmd.Parameters.AddWithValue("@Value", Format(dtpTo.Value, "yyyy-MM-dd"))
                oCmd.ExecuteNonQuery()

                cous.Close()
            End If
            ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
            Cursor.Current = Cursors.Default
        End If
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Any change to the start date unchecks chbDatum, which, with bUserFixDate set, deletes the
    ''' stored range. The value is then reset to midnight. Example: a pick at 14:30:12 becomes
    ''' 00:00:00 of the same day. The second ValueChanged this raises sets an equal value, so it
    ''' does not loop.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        chbDatum.CheckState = CheckState.Unchecked
        With dtpFrom.Value 'Bez milisekund
            dtpFrom.Value = New DateTime(.Year, .Month, .Day, 0, 0, 0)
        End With
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' The end date is pushed to 23:59:59 so the range includes the whole last day. Example: a pick
    ''' at 08:00 becomes 23:59:59 of that day.
    ''' </summary>
    Private Sub dtpTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpTo.ValueChanged
        chbDatum.CheckState = CheckState.Unchecked
        With dtpTo.Value 'Bez milisekund
            dtpTo.Value = New DateTime(.Year, .Month, .Day, 23, 59, 59)
        End With
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' The second tab's pickers get the same whole-day normalisation but leave chbDatum alone.
    ''' </summary>
    Private Sub dtpFromII_ValueChanged(sender As Object, e As EventArgs) Handles dtpFromII.ValueChanged
        With dtpFromII.Value 'Bez milisekund
            dtpFromII.Value = New DateTime(.Year, .Month, .Day, 0, 0, 0)
        End With
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    Private Sub dtpToII_ValueChanged(sender As Object, e As EventArgs) Handles dtpToII.ValueChanged
        With dtpToII.Value 'Bez milisekund
            dtpToII.Value = New DateTime(.Year, .Month, .Day, 23, 59, 59)
        End With
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Setting Checked on each item raises ItemCheck and ItemChecked for every item. With
    ''' bUserFixParam set, that unchecks axis fusion and the fixed-parameter box.
    ''' </summary>
    Private Sub chbSelAll_air_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelAll_air.CheckedChanged
        If chbSelAll_air.Checked = True Then
            For Each item As ListViewItem In lvParametr.Items
                item.Checked = True
            Next
        Else
            For Each item As ListViewItem In lvParametr.Items
                item.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each item change raises lvParametr_soil_ItemCheck, with the same effect on chbAxfuse and
    ''' chFixParam as for the air list.
    ''' </summary>
    Private Sub chbSelAll_soil_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelAll_soil.CheckedChanged
        If chbSelAll_soil.Checked = True Then
            For Each item As ListViewItem In lvParametr_soil.Items
                item.Checked = True
            Next
        Else
            For Each item As ListViewItem In lvParametr_soil.Items
                item.Checked = False
            Next
        End If
    End Sub

    Private Sub chbSelAll_water_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelAll_water.CheckedChanged
        If chbSelAll_water.Checked = True Then
            For Each item As ListViewItem In lvParametr_water.Items
                item.Checked = True
            Next
        Else
            For Each item As ListViewItem In lvParametr_water.Items
                item.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Acts only while bUserFixParam is True. Unchecking deletes every stored Parameter row for the
    ''' user. Checking inserts one row per checked item, taken in air, water, soil order, all on one
    ''' open cous connection.
    ''' </summary>
    Private Sub chFixParam_CheckedChanged(sender As Object, e As EventArgs) Handles chFixParam.CheckedChanged
        If bUserFixParam = True Then
            Cursor.Current = Cursors.WaitCursor
            ToolStripStatusLabel1.Text = LocRM.GetString("Processing")
            Dim sSql As String

            If chFixParam.Checked = False Then
                sSql = "DELETE FROM user_entries WHERE User_name=@UserName And Type='fBHinfo' And " & _
                "Job='Parameter';"

                cous.Open()
                Dim oCmd As MySqlCommand = New MySqlCommand(sSql, cous)
                oCmd.Parameters.AddWithValue("@UserName", UserName)
                oCmd.ExecuteNonQuery()
                cous.Close()
            Else
                'pokud neni zaskrtle zadny parametr zobrazit hlášení
                If tcParameter.TabPages.Contains(tpAir) = True AndAlso lvParametr.CheckedItems.Count = 0 AndAlso
                    tcParameter.TabPages.Contains(tpWater) = True AndAlso lvParametr_water.CheckedItems.Count = 0 AndAlso
                    tcParameter.TabPages.Contains(tpSoil) = True AndAlso lvParametr_soil.CheckedItems.Count = 0 Then
                    MsgBox(LocRM.GetString("sMsg11_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                    ' Clearing the flag before unchecking makes the re-entered handler skip its
                    ' delete. The flag is restored afterwards.
                    bUserFixParam = False
                    chFixParam.CheckState = CheckState.Unchecked
                    bUserFixParam = True
                Else
                    Dim lParam As New List(Of String) 'LIST PARAMETRU

                    If tcParameter.TabPages.Contains(tpAir) = True AndAlso lvParametr.CheckedItems.Count > 0 Then
                        For Each item As ListViewItem In lvParametr.CheckedItems
                            ' item.Text is the first column's text, the same value the other
                            ' handlers read as the PID.
                            lParam.Add(item.Text)
                        Next
                    End If

                    If tcParameter.TabPages.Contains(tpWater) = True AndAlso lvParametr_water.CheckedItems.Count > 0 Then
                        For Each item As ListViewItem In lvParametr_water.CheckedItems
                            lParam.Add(item.Text)
                        Next
                    End If

                    If tcParameter.TabPages.Contains(tpSoil) = True AndAlso lvParametr_soil.CheckedItems.Count > 0 Then
                        For Each item As ListViewItem In lvParametr_soil.CheckedItems
                            lParam.Add(item.Text)
                        Next
                    End If

                    cous.Open()
                    For Each param As String In lParam
                        sSql = "INSERT INTO user_entries ( User_name, Type, Job, Value ) " & _
                            "VALUES ( @UserName, 'fBHinfo', 'Parameter', @Value );"

                        Dim oCmd As MySqlCommand = New MySqlCommand(sSql, cous)
                        oCmd.Parameters.AddWithValue("@UserName", UserName)
                        oCmd.Parameters.AddWithValue("@Value", param)
                        oCmd.ExecuteNonQuery()
                    Next
                    cous.Close()
                End If
            End If
            ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
            Cursor.Current = Cursors.Default
        End If
        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes. With bUserFixParam set, any check change
    ''' cancels axis fusion and the fixed-parameter setting, which deletes the stored parameters. It
    ''' also sets bItemCheck so the next fusion rebuilds its table.
    ''' </summary>
    Private Sub lvParameter_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lvParametr.ItemCheck
        If bUserFixParam = True Then
            chbAxfuse.Checked = False
            chFixParam.CheckState = CheckState.Unchecked
            bItemCheck = True
        End If

    End Sub

    ''' <summary>
    ''' ItemChecked fires after the change, so CheckedItems already holds the new state when the
    ''' checked pairs are collected from every present tab.
    ''' </summary>
    Private Sub lvParametr_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvParametr.ItemChecked
        'vybrane bhs a jeho parametry do promenne
        'pokud BH jen jedno a parametru vice jak 1 tak vypnutoi moznost sparovat zobrazeni (ma smysl jenom 1 parametr = sparovani vyznam)
        Dim lBHParam As New List(Of PIDParamName)
        For Each tabPage As TabPage In tcParameter.TabPages
            Select Case tabPage.Name
                Case "tpAir"
                    For Each itemParam As ListViewItem In lvParametr.CheckedItems
                        Dim PIDParamName As New PIDParamName
                        With PIDParamName
                            .iPID = itemParam.SubItems(0).Text
                            .sParamName = itemParam.SubItems(1).Text
                            lBHParam.Add(PIDParamName)
                        End With
                    Next
                Case "tpSoil"
                    For Each itemParam As ListViewItem In lvParametr_soil.CheckedItems
                        Dim PIDParamName As New PIDParamName
                        With PIDParamName
                            .iPID = itemParam.SubItems(0).Text
                            .sParamName = itemParam.SubItems(1).Text
                            lBHParam.Add(PIDParamName)
                        End With
                    Next
                Case "tpWater"
                    For Each itemParam As ListViewItem In lvParametr_water.CheckedItems
                        Dim PIDParamName As New PIDParamName
                        With PIDParamName
                            .iPID = itemParam.SubItems(0).Text
                            .sParamName = itemParam.SubItems(1).Text
                            lBHParam.Add(PIDParamName)
                        End With
                    Next
            End Select
        Next

        ' With one point, more than one checked parameter disables separate display. Example: air
        ' A and soil B checked gives 2, so it is disabled; one parameter, or several points,
        ' enables it.
        If strBHs.Count = 1 AndAlso lBHParam.Count > 1 Then
            chbSeparate.Enabled = False
        Else
            chbSeparate.Enabled = True
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' For several points, selected items rather than checked items decide separate display. A
    ''' selection in exactly one tab enables it, selections in more than one tab disable it, and no
    ''' selection leaves it unchanged. With one point only the fixed-parameter box is cleared.
    ''' </summary>
    Private Sub lvParametr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvParametr.SelectedIndexChanged
        If bUserFixParam = True Then
            chFixParam.CheckState = CheckState.Unchecked
            If strBHs.Count > 1 Then
                Dim iCountTabpage As Byte = 0
                For Each tabPage As TabPage In tcParameter.TabPages 'z pocty vybrenych parametru u jednotlivych tab pages se
                    Select Case tabPage.Name                        ' spocte vsechny zaskrtle parametry -> rozhoduje pak ktery graf se vytvori
                        Case "tpAir"
                            If lvParametr.SelectedItems.Count > 0 Then
                                iCountTabpage += 1
                            End If
                        Case "tpSoil"
                            If lvParametr_soil.SelectedItems.Count > 0 Then
                                iCountTabpage += 1
                            End If
                        Case "tpWater"
                            If lvParametr_water.SelectedItems.Count > 0 Then
                                iCountTabpage += 1
                            End If
                    End Select
                Next

                If iCountTabpage = 1 Then
                    chbSeparate.Enabled = True
                ElseIf iCountTabpage > 1 Then
                    chbSeparate.Enabled = False
                End If
            End If
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Mirrors the air list's ItemCheck for the soil list, resetting axis fusion and the fixed
    ''' parameters and marking bItemCheck.
    ''' </summary>
    Private Sub lvParametr_soil_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lvParametr_soil.ItemCheck
        If bUserFixParam = True Then
            chbAxfuse.Checked = False
            chFixParam.CheckState = CheckState.Unchecked
            bItemCheck = True
        End If
    End Sub

#End Region

End Class
