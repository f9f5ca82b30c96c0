' Event handlers and loaders for a form that edits monitored objects and their recipients and
' imports remote data files into MySQL through the shared connection conn. The combo boxes feed
' each other: ReadArea fills cbArea and caches dtAreaEPSG, which ReadValueTypes later reads for
' the area's language, while ReadTypMonit and ReadObject fill cbMonit and cbObject for a chosen
' area. Picking an object pivots its Objects_pnts rows into dgvObject, and both delete handlers
' read values from that grid's first row before calling DeleteObj. btRunProcess_Click builds one
' SQL script from the listed files, runs it, and only then archives the files it marked.
Imports System.IO
Imports System.Text
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports MapWinGIS

Partial Public Class fDilatoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Transposes the query result: each database column becomes a grid row and each matching
    ''' record becomes a value column. For example, two matching records with five columns give Tabt
    ''' the columns Item, Value_1 and Value_2, and five rows.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If IsNothing(cbObject.SelectedItem) Then Exit Sub
        ' More than one Objects_pnts record can share the area and short name, so the column count
        ' of the pivot is not fixed.
        Dim sArea As String = cbArea.SelectedItem.ToString, sShort_name As String = cbObject.SelectedItem.ToString
        Dim sSql As String = "SELECT * FROM Objects_pnts WHERE Area=@Area AND Short_name=@Short_name;"
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSql, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Short_name", sShort_name)
        Dim dtTem As New DataTable
        dtTem.Clear()
        da.Fill(dtTem)

        ' The "Item" column holds the source column names, and one Value_n column is added per
        ' fetched record, numbered from 1.
        Dim Tabt = New DataTable
        Dim Col = New DataColumn
        Col.ColumnName = "Item"
        Col.DataType = Type.GetType("System.String")
        Tabt.Columns.Add(Col)
        Dim k1 As Integer = 0
        For Each r As DataRow In dtTem.Rows
            k1 += 1
            Col = New DataColumn
            Col.ColumnName = "Value_" & CStr(k1)
            Col.DataType = Type.GetType("System.String")
            Tabt.Columns.Add(Col)
        Next

        ' Row j of Tabt collects column j of every record, and record k goes into Value_(k+1),
        ' which maps the zero-based row index onto the one-based column name.
        For j As Integer = 0 To dtTem.Columns.Count - 1
            Dim nRadek As DataRow = Tabt.NewRow
            nRadek("Item") = dtTem.Columns(j).ColumnName
            For k As Integer = 0 To dtTem.Rows.Count - 1
                nRadek("Value_" & (k + 1)) = dtTem.Rows(k).Item(j)
            Next
            Tabt.Rows.Add(nRadek)
        Next
        ' ColumnHeaderSelect is refused while any column is sortable, and binding creates sortable
        ' columns. The grid therefore binds in RowHeaderSelect and switches only after every
        ' column is made NotSortable.
        dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        dgvObject.DataSource = Tabt
        For Each column As DataGridViewColumn In dgvObject.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Copies each field name into the row header so the names stay visible once the Item
        ' column is hidden below.
        For Each row As DataGridViewRow In dgvObject.Rows
            row.HeaderCell.Value = row.Cells(0).Value
        Next
        dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        dgvObject.Columns(0).Visible = False
        dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
    End Sub

    ''' <summary>
    ''' Shows ContextMenuStrip2 only for a right-click on a value column header. Clearing the menu
    ''' first keeps it from opening anywhere else, and index 0 is the hidden Item column.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            dgvObject.ContextMenuStrip = Nothing
            Dim hti As DataGridView.HitTestInfo = dgvObject.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.ColumnHeader Then
                If hti.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = ContextMenuStrip2
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the working status first, and every guard restores the sMsg15 status text before
    ''' leaving. Area, monitoring type and object are checked in that order.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox($"{LocRM.GetString("sLbl2_fAdd_TypMon")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox($"{LocRM.GetString("sMsg5_fAdd_Object")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(cbObject.SelectedItem) Then
            MsgBox($"{LocRM.GetString("sMsg36_fAdd_Object")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        ' The None count includes the hidden Item column, so more than two columns means several
        ' records, and the user must then select at least one value column.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 Then
            If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                MsgBox($"{LocRM.GetString("sMsg35_fAdd_Object")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Sub
            End If
        End If

        Dim vDel As New List(Of Integer)
        Dim sDel As String

        ' With exactly two columns there is only one record, so its value is taken without needing
        ' a selection. Row 0 holds the first field of Objects_pnts, as set by the transpose.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            vDel.Add(CInt(dgvObject.Rows(0).Cells(1).Value))
        Else
            ' Non-numeric cells are skipped, so only numeric first-row values reach DeleteObj.
            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then vDel.Add(CInt(dgvObject.Rows(0).Cells(column.Index).Value))
            Next
        End If

        ' For example, the values 12 and 15 are shown as "12, 15" in the confirmation prompt.
        sDel = String.Join(", ", vDel.ToArray())

        Dim dialogResult = MsgBox($"{LocRM.GetString("sMsg39_fAdd_Object")}: {sDel}.{vbCrLf}{LocRM.GetString("GoOn")}", vbYesNoCancel, LocRM.GetString("sLbl1_fDilatoEdit"))

        ' Only Yes deletes; both No and Cancel leave everything unchanged.
        If dialogResult = vbYes Then
            DeleteObj(vDel)
        End If
    End Sub

    ''' <summary>
    ''' Context-menu copy of btDelete_Click with the same checks, confirmation and DeleteObj call,
    ''' so any change to one should be made to both.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox($"{LocRM.GetString("sLbl2_fAdd_TypMon")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox($"{LocRM.GetString("sMsg5_fAdd_Object")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        If IsNothing(cbObject.SelectedItem) Then
            MsgBox($"{LocRM.GetString("sMsg36_fAdd_Object")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        End If

        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 Then
            If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                MsgBox($"{LocRM.GetString("sMsg35_fAdd_Object")}.", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fDilatoEdit"))

                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Sub
            End If
        End If

        Dim vDel As New List(Of Integer)
        Dim sDel As String

        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            vDel.Add(CInt(dgvObject.Rows(0).Cells(1).Value))
        Else
            For Each column As DataGridViewColumn In dgvObject.SelectedColumns
                If IsNumeric(dgvObject.Rows(0).Cells(column.Index).Value) Then vDel.Add(CInt(dgvObject.Rows(0).Cells(column.Index).Value))
            Next
        End If

        sDel = String.Join(", ", vDel.ToArray())

        Dim dialogResult = MsgBox($"{LocRM.GetString("sMsg39_fAdd_Object")}: {sDel}.{vbCrLf}{LocRM.GetString("GoOn")}", vbYesNoCancel, LocRM.GetString("sLbl1_fDilatoEdit"))

        If dialogResult = vbYes Then
            DeleteObj(vDel)
        End If
    End Sub
    ''' <summary>
    ''' Opens the recipient editor for the chosen area and type, and reloads lvRecipients only when
    ''' the editor reports edits. It then rewrites the full recipient list to a temporary CSV,
    ''' uploads it and deletes the local copy.
    ''' </summary>
    Private Sub btEditRecip_Click(sender As Object, e As EventArgs) Handles btEditRecip.Click
        If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then Exit Sub
        Dim Ar As String = ""
        If Not IsNothing(cbArea.SelectedItem) Then Ar = cbArea.SelectedItem
        Dim Ty As String = ""
        If Not IsNothing(cbMonit.SelectedItem) Then Ty = cbMonit.SelectedItem

        Dim fER As New fEditRecipient(Ar, Ty)
        fER.ShowDialog()
        ' - zda se mají načítat znovu aktualizované příjemce (ReadRecipients)
        If fER.RecipientsEdited Then
            ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If

        ' - přepíše se soubor recipients.txt v dočasné složce
        Dim oWriter As New StreamWriter($"{sAppLocalTemp}\recipients.txt", False)
        oWriter.WriteLine($"Email,Area")
        ' SubItems(0) is not written; only the second and third subitems form each CSV line.
        For Each lvi As ListViewItem In lvRecipients.Items
            'hodnoty z lvRecipients se zapíší oddělené čárkou (,) - Email,Area
            oWriter.WriteLine($"{lvi.SubItems(1).Text}," & $"{lvi.SubItems(2).Text}")
        Next
        ' The writer is closed before uploading so the whole file is flushed and no longer held
        ' open.
        oWriter.Close()
        UploadFileToServer($"{sAppLocalTemp}\recipients.txt", "ftp://ftpuser@files.example/Emails/recipients.txt")
        File.Delete($"{sAppLocalTemp}\recipients.txt")
    End Sub
    ''' <summary>
    ''' Logs progress to rtbProgress, gathers the remote file list and writes every file's SQL into
    ''' one script. The script is bracketed by START TRANSACTION and COMMIT lines and run by
    ''' WriteFileIntoDB, and afterwards the marked files are archived and the script is deleted.
    ''' </summary>
    Private Sub btRunProcess_Click(sender As Object, e As EventArgs) Handles btRunProcess.Click
        If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then Exit Sub

        rtbProgress.AppendText("Import of dilatometry data into eSymon.")
        rtbProgress.AppendText(vbCrLf & $"Time: {Now.ToString("yyyy-MM-dd HH:mm:ss")}")
        rtbProgress.AppendText(vbCrLf & $"Processing files has started.")
        rtbProgress.ScrollToCaret()
        Dim lFiles As New List(Of myFileList)

        ' A Nothing or empty list is treated the same way and only logs that nothing was
        ' available.
        lFiles = GetTableFtpFileDetails("ftp://ftpuser@files.example/", "")
        If Not lFiles Is Nothing AndAlso lFiles.Count > 0 Then
            Dim sDestFile As String = sDest & "SampleValueTab.sql"
            ' A stale script is removed so each run starts fresh. The opening line is written and
            ' the writer closed before ReadFileWriteSQL appends to the same path.
            If File.Exists(sDestFile) Then File.Delete(sDestFile)
            Dim oWriterStart As New StreamWriter(sDestFile, False)
            oWriterStart.WriteLine("START TRANSACTION$$")
            oWriterStart.Close()
            Dim lArchive As New List(Of String)
            For Each myFile In lFiles
                Dim parsedDate As DateTime
                ' If the listing date does not parse alone, the current year is prefixed and
                ' parsing is tried again. If that also fails, parsedDate keeps DateTime.MinValue
                ' and is logged as 0001-01-01 00:00:00.
                If Not DateTime.TryParse(myFile.sDate, parsedDate) Then
                    DateTime.TryParse($"{DateTime.Now.Year}{myFile.sDate}", parsedDate)
                End If
                Dim sFile As String = $"File: {myFile.sName}, Size: {myFile.dSize} kB, Date: {parsedDate.ToString("yyyy-MM-dd HH:mm:ss")}, Link: {myFile.sLink}"
                rtbProgress.AppendText(vbCrLf & $"{sFile}")
                ' The returned status replaces the log text, and a status beginning with "M"
                ' queues the file name for archiving.
                sFile = ReadFileWriteSQL(myFile.sLink, sDestFile) 'otevírám, čtu a zapisuji do SampleValueTab.sql
                If sFile.Chars(0) = "M" Then lArchive.Add(myFile.sName)
                rtbProgress.AppendText(vbCrLf & $"{sFile}")
                rtbProgress.AppendText(vbCrLf)
                rtbProgress.ScrollToCaret()
                rtbProgress.Refresh()
            Next
            ' Opened in append mode so the per-file SQL is kept, and the closing line ends with
            ' "$$" like the opening one.
            Dim oWriterCommit As New StreamWriter(sDestFile, True)
            oWriterCommit.WriteLine("COMMIT$$")
            oWriterCommit.Close()
            rtbProgress.AppendText(vbCrLf & "All files was processed. Import into database has started.")
            rtbProgress.ScrollToCaret()
            ' Files are moved to the archive only after the script has been run against the
            ' database.
            WriteFileIntoDB(sDestFile)
            For Each sArchName As String In lArchive
                MoveFile2Archive(sArchName, "ftp://ftpuser@files.example/")
            Next
            ' The local script is deleted only after the database run and the archive moves.
            File.Delete(sDestFile)
            rtbProgress.AppendText(vbCrLf & "Import into database finished.")
            rtbProgress.AppendText(vbCrLf & $"Time: {Now.ToString("yyyy-MM-dd HH:mm:ss")}")
            rtbProgress.ScrollToCaret()
        Else
            rtbProgress.AppendText(vbCrLf & "No files were available for processing.")
            rtbProgress.ScrollToCaret()
        End If
        rtbProgress.Refresh()
    End Sub

    ''' <summary>
    ''' Fills cbArea from a per-user view whose name embeds UserName, because a table name cannot be
    ''' passed as a parameter. Projection codes are joined from the epsg and esri tables, and the
    ''' result stays in dtAreaEPSG for ReadValueTypes.
    ''' </summary>
    Private Sub ReadArea()
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            Dim sAreaEPSG As String = $"SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_{UserName}` LEFT JOIN epsg ON `vUser_areas_{UserName}`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_{UserName}`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"

            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sAreaEPSG, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)

            For i As Integer = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lists only the monitoring types that the per-user view assigns to this form for the given
    ''' area.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)
        Dim sSQL As String = $"Select myType FROM vTypMon_{UserName} WHERE Area = @Area AND FormWrite = 'fDilatoEdit';"

        Dim dtTem = New DataTable
        dtTem = New DataTable
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dtTem)
        ' Selection and items are cleared before refilling, so no type from a previous area stays
        ' selected.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()

        ' No types leaves the combo empty and shows the sMsg1_fHGEdit text in red.
        If dtTem.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fHGEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i As Integer = 0 To dtTem.Rows.Count - 1
                cbMonit.Items.Add(dtTem.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        ' Exactly one type is selected automatically and the combo is locked; any other count,
        ' including zero, leaves it enabled.
        If dtTem.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items.Item(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads cbAuthor with the authors stored for the selected area and clears any previous
    ''' selection.
    ''' </summary>
    Private Sub ReadAuthor()
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            Dim sArea As String = cbArea.SelectedItem.ToString
            Dim sAuthorSql As String = "Select Author FROM Authors WHERE Area = @Area;"
            Dim daTyp As MySqlDataAdapter = New MySqlDataAdapter(sAuthorSql, conn)
            daTyp.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dtAuthor As New DataTable
            dtAuthor.Clear()
            daTyp.Fill(dtAuthor)
            cbAuthor.Items.Clear()
            cbAuthor.SelectedItem = Nothing
            If dtAuthor.Rows.Count > 0 Then
                For i As Integer = 0 To dtAuthor.Rows.Count - 1
                    cbAuthor.Items.Add(dtAuthor.Rows(i).Item("Author"))
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' The inner join keeps only objects that have an OrderObjects row, and ORDER BY Ord sets the
    ''' order of short names in cbObject.
    ''' </summary>
    Private Sub ReadObject(sArea As String, sType As String)
        Dim sSQL As String = $"SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"

        Dim daObj As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        daObj.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        daObj.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dtObj As New DataTable
        dtObj.Clear()
        daObj.Fill(dtObj)
        ' Clearing the selection before the items prevents an object from the previous area or
        ' type from staying selected.
        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()

        If dtObj.Rows.Count > 0 Then
            For i As Integer = 0 To dtObj.Rows.Count - 1
                cbObject.Items.Add(dtObj.Rows(i).Item("Short_name").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Takes the area's language from the cached dtAreaEPSG, so ReadArea must have filled that
    ''' table first. Single quotes are doubled because DataTable.Select uses its own filter syntax.
    ''' </summary>
    Private Sub ReadValueTypes()
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            Dim vSelArea() As DataRow = dtAreaEPSG.Select($"Area = '{cbArea.SelectedItem.ToString.Replace("'", "''")}'")
            Dim sLanguage As String = vSelArea(0).Item("Lang")
            Dim sValTypSql As String = "SELECT ValueType, Description FROM ValueType WHERE LangName = @LangName ORDER BY ValueType ASC;"
            Dim daValTyp As MySqlDataAdapter = New MySqlDataAdapter(sValTypSql, conn)
            daValTyp.SelectCommand.Parameters.AddWithValue("@LangName", sLanguage)
            Dim dtValTyp As New DataTable
            dtValTyp.Clear()
            daValTyp.Fill(dtValTyp)
            dgvValueTypes.DataSource = dtValTyp

            ' Columns 0 and 1 follow the SELECT order of ValueType and Description, and get
            ' localized headers, bold centred codes and italic descriptions.
            dgvValueTypes.Columns(0).HeaderText = LocRM.GetString("ValueType")
            dgvValueTypes.Columns(0).DefaultCellStyle.Font = New Drawing.Font("Microsoft Sans Serif", 8.25!, Drawing.FontStyle.Bold)
            dgvValueTypes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            dgvValueTypes.Columns(1).HeaderText = LocRM.GetString("Description")
            dgvValueTypes.Columns(1).DefaultCellStyle.Font = New Drawing.Font("Microsoft Sans Serif", 8.25!, Drawing.FontStyle.Italic)

            ' Clears the default selection that binding applies, so no value type appears chosen.
            dgvValueTypes.ClearSelection()
        End If

    End Sub

End Class
