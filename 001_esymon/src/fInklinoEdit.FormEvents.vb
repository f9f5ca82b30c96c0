' Handles the form's events for editing monitored objects in an area. On load it sets the captions
' through LocRM and fills the area list. Picking an area and then a monitoring type loads that
' area's parameters, objects, recipients and limits. The warning button builds a recipient list
' and opens fWarningMessage with either an HTML table of over-limit rows or a sentence naming the
' checked objects. Creating a single object writes rows to Objects_pnts, OrderObjects and
' ObjectsRL, reuses the new OID for the last two, and records the area and type in sAreasEdited.
' All database work goes through the shared conn, which each step opens and closes itself.
Imports MySql.Data.MySqlClient
Imports System.Resources

Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. Captions are set first, then ReadArea fills cbArea, and the
    ''' area combo is locked only when AreaName matches one of its items.
    ''' </summary>
    Private Sub fInklinoEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'multilingual form
        Me.Text = LocRM.GetString("sLbl1_fInklinoEdit")
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit")
        tpData.Text = LocRM.GetString("sMsg22_fInklinoEdit")
        tpLimits.Text = LocRM.GetString("LimitValues")

        'EDIT BOREHOLES

        Label1.Text = LocRM.GetString("Area") + ":"
        Label2.Text = LocRM.GetString("TypMon") + ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") + ":"

        'alert
        gbAlert.Text = LocRM.GetString("Warning")
        btAlert.Text = LocRM.GetString("Warning")
        btEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")
        Label23.Text = LocRM.GetString("Recipients") + ":"
        Label24.Text = LocRM.GetString("myObjects") + ":"
        chbSelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")

        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")

        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") + ":"   'Unikátny identifikátor
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") + ":"    'Názov
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") + ":"    'Y súradnica
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") + " (" + LocRM.GetString("mamsl") + "):" 'Z súradnica
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") + ":"    'Stopa
        Label9.Text = LocRM.GetString("Azimuth") + " (°):"
        Label10.Text = LocRM.GetString("Depth") + " (m):" 'Dĺžka
        Label13.Text = LocRM.GetString("Stationing") + " (m):"
        Label6.Text = LocRM.GetString("Description") + ":"   'Popis

        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")

        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") + ":"   'Unikátny identifikátor
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        'pridávanie RL daných objektov 
        chbObject.Text = LocRM.GetString("sMsg18_fInklinoEdit") + ":"
        chbDate.Text = LocRM.GetString("sMsg19_fInklinoEdit") + ":"
        Label14.Text = LocRM.GetString("sLbl9_fInklinoEdit") + ":"

        btPasteNewData.Text = LocRM.GetString("Paste")
        btClearNewData.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheckNewData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveNewData.Text = LocRM.GetString("sMsg20_fInklinoEdit")

        tpAddNewInclino.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        tpDelInclino.Text = LocRM.GetString("sLbl5_fInklinoEdit")

        Label15.Text = LocRM.GetString("myObject") + ":"
        Label16.Text = LocRM.GetString("myDate") + ":"

        btDeleteData.Text = LocRM.GetString("Delete") + " data"

        Label17.Text = LocRM.GetString("sLbl8_fInklinoEdit") + ":"

        'LIMIT VALUES
        Label19.Text = LocRM.GetString("sLbl8_fInklinoEdit") + ":"
        Label20.Text = LocRM.GetString("sLbl8_fInklinoEdit") + ":"
        Label21.Text = LocRM.GetString("sMsg42_fConvergence")
        Label22.Text = LocRM.GetString("sMsg38_fInklinoEdit")
        btSaveLimits.Text = LocRM.GetString("sLbl50_fHGEdit")


        myStatusLabel.Text = LocRM.GetString("Ready")

        ' ReadArea must run before the AreaName loop below, because that loop searches
        ' cbArea.Items. Setting SelectedItem there raises cbArea_SelectedIndexChanged, which loads
        ' that area's data.
        ReadArea()

        If Not IsNothing(AreaName) Or AreaName <> "" Then
            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items(i)
                    ' Disabling the combo keeps the selection fixed on AreaName for the life of
                    ' the form.
                    cbArea.Enabled = False
                End If
            Next

        End If
        'pridaj objekt a prida k nemu ako vsetky RL
        chbObject.Checked = False
        ' Both filters start unchecked, and their inputs are disabled to match.
        cbObjectNewData.Enabled = False
        chbDate.Checked = False
        dtpNewData.Enabled = False

        ' Each of the three orientation combos gets the same two localized entries and defaults to
        ' Vertical. SelectedItem is matched against the string that was added, so both calls must
        ' use the same resource key.
        cbHorVert.Items.Add(LocRM.GetString("Horizontal"))
        cbHorVert.Items.Add(LocRM.GetString("Vertical"))
        cbHorVert.SelectedItem = LocRM.GetString("Vertical")
        cbHorVert_single.Items.Add(LocRM.GetString("Horizontal"))
        cbHorVert_single.Items.Add(LocRM.GetString("Vertical"))
        cbHorVert_single.SelectedItem = LocRM.GetString("Vertical")
        cbHorVert_batch.Items.Add(LocRM.GetString("Horizontal"))
        cbHorVert_batch.Items.Add(LocRM.GetString("Vertical"))
        cbHorVert_batch.SelectedItem = LocRM.GetString("Vertical")

        ' Sets midnight of today, so the picker holds a date with no time part.
        dtpNewData.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)

    End Sub

    ''' <summary>
    ''' Keeps the progress bar as wide as the space right of the splitter, less a 25-pixel margin.
    ''' For example, a 900-wide container with the splitter at 300 gives a 575-pixel bar.
    ''' </summary>
    Private Sub fInklinoEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim iWidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        ProgressBar1.Width = iWidth
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Uses the same width rule as the resize handler, so the bar also follows the splitter when it
    ''' is dragged.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Dim iWidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        ProgressBar1.Width = iWidth
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' The event also fires when the selection is cleared, which is why the handler exits early
    ''' when no item is selected.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Then Exit Sub

        ReadParameters()

        ReadTypMonit(cbArea.SelectedItem)

        ' Single quotes in the area name are doubled so the DataTable.Select filter stays a valid
        ' string literal; for example, Hill's Pit becomes Hill''s Pit. Only the first match is
        ' read, so dtAreaEPSG must hold a row for the selected area.
        Dim foundAreaRow As Data.DataRow() = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
        Dim pom As String
        ' When no EPSG code is stored, the ESRI code and description are shown instead.
        If IsDBNull(foundAreaRow(0).Item("epsgE")) Then
            pom = "EPSG: " & foundAreaRow(0).Item("esriE") & ", Description: " & foundAreaRow(0).Item("esriD")
        Else
            pom = "EPSG: " & foundAreaRow(0).Item("epsgE") & ", Description: " & foundAreaRow(0).Item("epsgD")
        End If
        Label11.Text = "CRS: " & pom  'zmenili sme popis crs

        ReadAuthor()

    End Sub

    ''' <summary>
    ''' Reads the objects, recipients and limits for the current area and monitoring type pair.
    ''' </summary>
    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If IsNothing(cbMonit.SelectedItem) Then Exit Sub

        ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
        ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)

        ' bUpload is True only while LoadTable4Limits runs and is reset right after it returns.
        bUpload = True
        LoadTable4Limits()
        bUpload = False
    End Sub


    ''' <summary>
    ''' Opens the author editor for the chosen area, then reloads the author list and selects what
    ''' the dialog returned; an empty result clears the selection. If no area is chosen, the dialog
    ''' still opens but nothing is reloaded.
    ''' </summary>
    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        Dim fEditTM As fAdd_TypMon
        If Not IsNothing(cbArea.SelectedItem) Then
            fEditTM = New fAdd_TypMon(cbArea.SelectedItem.ToString(), "Authors")
            fEditTM.ShowDialog()
            Dim selected As String = fEditTM.sOutputType

            ' ReadAuthor runs before SelectedItem is set, so a newly added author is already among
            ' cbAuthor's items when it is selected.
            ReadAuthor()
            If selected = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = selected
            End If

        Else
            fEditTM = New fAdd_TypMon("", "Authors")
            fEditTM.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Copies the select-all state onto every recipient row, so unchecking it also clears rows the
    ''' user ticked by hand.
    ''' </summary>
    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAll.CheckedChanged
        For Each item As ListViewItem In lvRecipients.Items
            If chbSelectAll.Checked = True Then
                item.Checked = True
            Else
                item.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' At least one recipient must be checked. With no objects checked, the handler falls back to
    ''' dtAboveLimit and sends its rows as HTML (last argument True). Otherwise it sends a plain
    ''' sentence listing the checked objects (last argument False).
    ''' </summary>
    Private Sub btAlert_Click(sender As Object, e As EventArgs) Handles btAlert.Click
        If lvRecipients.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg29_fInklinoEdit"), vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit")) 'Please select at least one  receiver of e-mail.
            Exit Sub
        End If


        If lvObjekty.CheckedItems.Count = 0 Then
            ' If dtAboveLimit is Nothing, there is no over-limit table to send, so the user must
            ' check objects instead.
            If IsNothing(dtAboveLimit) Then
                MsgBox(LocRM.GetString("sMsg28_fInklinoEdit"), vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit")) 'Please select at least one  object.
                Exit Sub
            End If

            Dim sSQL As String

            'multiple areas
            Dim recipCheck As New List(Of String)
            ' This branch takes only the checked recipients, the same as the other branch.
            For Each item As ListViewItem In lvRecipients.CheckedItems
                'recipients em
                recipCheck.Add(item.SubItems(1).Text)
            Next
            ' The logged-in user's email is looked up by name and added to the recipients.
            sSQL = "SELECT Email FROM Users WHERE User_name = @UserName;"
            Dim cmd As New MySqlDataAdapter(sSQL, conn)
            cmd.SelectCommand.Parameters.AddWithValue("@UserName", UserName)
            Dim dt As DataTable = New DataTable
            dt.Clear()
            cmd.Fill(dt)
            ' Only the first row's email is used, and a missing user or a NULL address adds
            ' nothing. Distinct below removes the address if it was also checked in the list.
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)(0)) Then
                    recipCheck.Add(dt.Rows(0)(0))
                End If
            End If

            'remove duplicities recipCheck
            recipCheck = recipCheck.Distinct().ToList

            'zobraz fWarningMessage
            'subject can be find in handler
            Dim fWM As New fWarningMessage(recipCheck, getHtml(dtAboveLimit), True)
            fWM.ShowDialog()
            'subject, body
        Else
            'selected object in listview
            'multiple areas
            Dim recipCheck As New List(Of String)
            ' Recipient emails come from the second column (SubItems(1)) of each checked row.
            For Each item As ListViewItem In lvRecipients.CheckedItems
                recipCheck.Add(item.SubItems(1).Text)
            Next
            Dim sSQL As String
            sSQL = "SELECT Email FROM Users WHERE User_name = @UserName;"
            Dim cmd As New MySqlDataAdapter(sSQL, conn)
            cmd.SelectCommand.Parameters.AddWithValue("@UserName", UserName)
            Dim dt As DataTable = New DataTable
            dt.Clear()
            cmd.Fill(dt)
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)(0)) Then
                    recipCheck.Add(dt.Rows(0)(0))
                End If
            End If

            'remove duplicities recipCheck
            recipCheck = recipCheck.Distinct().ToList

            'zobraz fWarningMessage
            Dim special As String = LocRM.GetString("sMsg41_fInklinoEdit") + ": "    'nasledovne objekty hlásia prekročenie limitnej hodnoty: "
            ' With two checked objects BH1 and BH2, the loop builds "prefix: BH1, BH2, ".
            For Each item As ListViewItem In lvObjekty.CheckedItems
                special = special + item.Text + ", "
            Next
            'now we need to change last comma to point
            special = Microsoft.VisualBasic.Left(special, Len(special) - 2)
            ' Len minus 2 drops the trailing ", " left by the loop, giving "prefix: BH1, BH2."
            ' This branch runs only when at least one object is checked, so the string always ends
            ' with that separator.
            special = special + "."

            'subject can be find in handler
            Dim fWM As New fWarningMessage(recipCheck, special, False)
            fWM.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Opens the recipient editor with the current area and type, or with empty strings when
    ''' nothing is selected. Recipients are reloaded only if the dialog reports a change.
    ''' </summary>
    Private Sub btEditRecip_Click(sender As Object, e As EventArgs) Handles btEditRecip.Click
        'add new recipient
        Dim area As String = ""
        If Not IsNothing(cbArea.SelectedItem) Then
            area = cbArea.SelectedItem
        End If
        Dim monitoring As String = ""
        If Not IsNothing(cbMonit.SelectedItem) Then
            monitoring = cbMonit.SelectedItem
        End If

        Dim fRE As New fEditRecipient(area, monitoring)
        fRE.ShowDialog()

        If fRE.RecipientsEdited = True Then
            'pre daný objekt a day
            ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen object's record transposed: one grid row per database column and one value
    ''' column per matching record.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If Not IsNothing(cbObject.SelectedItem) Then
            Dim area As String
            area = cbArea.SelectedItem.ToString()
            Dim myObject As String
            myObject = cbObject.SelectedItem.ToString()

            'me should read data now
            Dim SQL As String
            SQL = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@Short_name;"
            Dim cmd As New MySqlDataAdapter(SQL, conn)
            cmd.SelectCommand.Parameters.AddWithValue("@Area", area)
            cmd.SelectCommand.Parameters.AddWithValue("@Short_name", myObject)
            Dim dt As DataTable = New DataTable()

            dt.Clear()
            cmd.Fill(dt)

            'here we should transpose
            Dim dtNew As DataTable = New DataTable()
            ' The Item column holds the source column name, and Value_1 to Value_n are added, one
            ' per record. For example, one record with the columns OID, Short_name and Area gives
            ' three rows, each with Item and Value_1.
            Dim column As DataColumn
            column = New DataColumn()
            column.ColumnName = "Item"
            column.DataType = Type.GetType("System.String")
            dtNew.Columns.Add(column)
            Dim i As Integer = 0
            For Each dr As DataRow In dt.Rows
                i = i + 1
                column = New DataColumn()
                column.ColumnName = "Value_" & CStr(i)
                column.DataType = Type.GetType("System.String")
                dtNew.Columns.Add(column)
            Next

            ' The outer loop walks the source columns and the inner loop walks the records. Every
            ' value is stored as a string, because each new column is typed System.String.
            For ic = 0 To dt.Columns.Count - 1
                Dim rowNew As DataRow = dtNew.NewRow
                rowNew("Item") = dt.Columns(ic).ColumnName
                'now rows
                For ir = 0 To dt.Rows.Count - 1
                    rowNew("Value_" & CStr(ir + 1)) = dt.Rows(ir).Item(ic)
                Next
                dtNew.Rows.Add(rowNew)
            Next

            ' RowHeaderSelect is set before binding, and ColumnHeaderSelect only after every
            ' column is made NotSortable, because the grid rejects ColumnHeaderSelect while any
            ' column is sortable.
            dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            dgvObject.DataSource = dtNew

            For Each dgvc As DataGridViewColumn In dgvObject.Columns
                dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' Each row header shows the Item text, so the field names stay visible after the first
            ' column is hidden.
            For Each row As DataGridViewRow In dgvObject.Rows
                row.HeaderCell.Value = row.Cells(0).Value
            Next

            dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            dgvObject.Columns(0).Visible = False
            dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect

        End If
    End Sub


    ''' <summary>
    ''' Creates one object from the single-entry fields, but only after CheckInput passes and the
    ''' short name is confirmed unused in the area. Commas in the numbers are turned into periods
    ''' for SQL.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click

        If CheckInput() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'first reading
        Dim sShortName As String = tbName.Text
        Dim sX As String = tbX.Text.Replace(",", ".")
        Dim sY As String = tbY.Text.Replace(",", ".")
        ' The string "null" is spliced into the INSERT as an SQL NULL when stationing, azimuth or
        ' description is absent. sDesc becomes the @Description placeholder only when the
        ' description text is not empty.
        Dim sDesc As String = "null"
        Dim sArea As String = cbArea.SelectedItem.ToString
        Dim sTypMon As String = cbMonit.SelectedItem.ToString
        ' sTube, sMouth and sStope stay Nothing, and concatenating Nothing gives an empty string,
        ' so their quoted slots receive ''.
        Dim sTube As String = Nothing
        Dim sMouth As String = Nothing
        Dim sStope As String = Nothing
        Dim sMetricPoint As String = "null"
        Dim sAzimuth As String = "null"
        Dim sDepth As String = tbDepth.Text.Replace(",", ".")
        'check short_name
        Dim dt As New DataTable
        Dim sSQL As String
        sSQL = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Short_name;"
        Dim cmd As New MySqlDataAdapter(sSQL, conn)
        cmd.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        cmd.SelectCommand.Parameters.AddWithValue("@Short_name", sShortName)
        dt.Clear()
        cmd.Fill(dt)

        ' A duplicate short name in the same area stops creation before anything is written.
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") + " '" + sShortName + "' " + LocRM.GetString("sMsg3_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        ' IsNumeric decides whether stationing is written at all; an empty or non-numeric box
        ' leaves NULL in the statement.
        If IsNumeric(tbStationing.Text) Then
            sMetricPoint = tbStationing.Text.Replace(",", ".")
        End If

        If Not tbDesc.Text = "" Then
            sDesc = "@Description"
        End If

        If IsNumeric(tbAzimuth.Text) Then
            sAzimuth = tbAzimuth.Text.Replace(",", ".")
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
        Me.Refresh()

        'first create new OID
        Dim mycmd As New MySqlCommand("START TRANSACTION;", conn)
        ' A statement that fails leaves no open connection behind. Close rolls back an unfinished
        ' transaction.
        Try
        ' The object row is inserted and its OID read inside one transaction on the same open
        ' connection, because LAST_INSERT_ID is tracked per connection.
        conn.Open()
        mycmd.ExecuteNonQuery()
        sSQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Azimuth, Depth, Description ) VALUES ( null, null, @Short_name, @Area, @Type, @Lat_dec, @Lon_dec, '" + sTube + "', '" + sMouth + "', '" + sStope + "', " + sMetricPoint + ", " + sAzimuth + ", @Depth, " + sDesc + " );"
        mycmd = New MySqlCommand(sSQL, conn)
        mycmd.Parameters.AddWithValue("@Short_name", sShortName)
        mycmd.Parameters.AddWithValue("@Area", sArea)
        mycmd.Parameters.AddWithValue("@Type", sTypMon)
        mycmd.Parameters.AddWithValue("@Lat_dec", sY)
        mycmd.Parameters.AddWithValue("@Lon_dec", sX)
        mycmd.Parameters.AddWithValue("@Depth", sDepth)
        mycmd.Parameters.AddWithValue("@Description", tbDesc.Text)
        mycmd.ExecuteNonQuery()
        cmd = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
        dt = New DataTable
        dt.Clear()
        cmd.Fill(dt)
        ' iOID links the OrderObjects and ObjectsRL rows that are written next.
        Dim iOID As Integer = dt.Rows(0)("OID")

        mycmd = New MySqlCommand("COMMIT;", conn)
        mycmd.ExecuteNonQuery()

        ' The later inserts run after COMMIT, and each opens and closes conn by itself, so they
        ' are not part of the object's transaction.
        conn.Close()

        'then add order and type monitoring for transaxis
        'first order number
        sSQL = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        dt = New DataTable
        cmd = New MySqlDataAdapter(sSQL, conn)
        dt.Clear()
        cmd.Fill(dt)
        ' The next order number is the table-wide maximum plus one. When OrderObjects is empty,
        ' MAX returns NULL and the value becomes 1.
        Dim OrdVal As Integer = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1

        sSQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & iOID & ", " & OrdVal & ", @Short_name, @Area );" 'vlozenie
        mycmd = New MySqlCommand(sSQL, conn)
        mycmd.Parameters.AddWithValue("@Short_name", sShortName)
        mycmd.Parameters.AddWithValue("@Area", sArea)
        conn.Open()
        mycmd.ExecuteNonQuery()
        conn.Close()

        'after that ObjectsRL
        'first check string date format
        Dim sDatum As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
        Dim sRL As String = tbRL.Text.Replace(",", ".")
        sSQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & iOID & ", @Short_name, '" + sDatum + "', @RL );" 'vlozte nove RL
        mycmd = New MySqlCommand(sSQL, conn)
        mycmd.Parameters.AddWithValue("@Short_name", sShortName)
        mycmd.Parameters.AddWithValue("@RL", sRL)
        conn.Open()
        mycmd.ExecuteNonQuery()
        conn.Close()
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

        ' Reloads the object list for the area and type that were just written.
        ReadObject(sArea, sTypMon)

        'kvoli refresh ListView objektov v Overview a SWE 
        Dim areaIN As New List(Of String)
        ' Each sAreasEdited entry is a two-item list: the area first, then the monitoring type.
        areaIN.Add(sArea)
        areaIN.Add(sTypMon)
        sAreasEdited.Add(areaIN)

        myStatusLabel.Text = LocRM.GetString("Ready")
        Me.Refresh()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The batch grid is filled only when PasteClipboard returns a table.
    ''' </summary>
    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        'batch
        Dim dtVstup As DataTable = PasteClipboard()

        If Not IsNothing(dtVstup) Then
            FillDGVBatchBHs(dtVstup)
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' DataSource is cleared first because Rows.Clear cannot be called on a data-bound grid. After
    ''' that, the rows and columns are removed.
    ''' </summary>
    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub


End Class
