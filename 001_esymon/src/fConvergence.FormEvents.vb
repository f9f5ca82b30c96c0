' Sets up the convergence form and keeps it in step with the user's choices. On load it fills
' every caption from LocRM, restores the stored area and limits buttons and the edit tab by
' UserRole. Changes to area, monitoring type, tube, mouth or point name either refill ListView1
' from ReadObjects(SestavWhere) while tpExisting is active, or refresh the last-record text in
' Label5. Import data comes from a semicolon text file or the clipboard into dtImportTable, then
' reaches the grids through FillDgvImport and FillcbImportPDFs, while PDFs are queued in
' dgvImportPDFs. Label11 is rebuilt from the current selections to show where added data will go.
Imports System.Data.OleDb
Imports System.IO
Imports DocumentFormat.OpenXml.VariantTypes

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order matters: captions first, then ReadArea fills cbArea so AreaName can be matched,
    ''' then author, role and visibility settings, and lOIDs is created last.
    ''' </summary>
    Private Sub fConvergence_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = LocRM.GetString("sLbl1_fConvergence")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label6.Text = LocRM.GetString("TypMon") & ":"
        Label2.Text = LocRM.GetString("Tube") & ":"
        Label3.Text = LocRM.GetString("Mouth") & ":"
        Label14.Text = LocRM.GetString("sLbl2_fConvergence") & ":"

        chbImportFromFile.Text = LocRM.GetString("sLbl3_fConvergence")
        btImportData.Text = LocRM.GetString("sLbl4_fConvergence")

        tpNew.Text = LocRM.GetString("sLbl5_fConvergence")
        tpExisting.Text = LocRM.GetString("sLbl7_fConvergence")
        Label5.Text = LocRM.GetString("sLbl6_fConvergence")
        Label7.Text = LocRM.GetString("sLbl8_fConvergence") & ":"
        Label4.Text = LocRM.GetString("sLbl8_fConvergence") & ":"
        btPaste.Text = LocRM.GetString("sLbl9_fConvergence")
        Label12.Text = LocRM.GetString("sLbl10_fConvergence") & ":"
        chbFirstDate.Text = LocRM.GetString("sLbl18_fConvergence")
        btKontrola.Text = LocRM.GetString("sLbl11_fConvergence")
        btAddData.Text = LocRM.GetString("sLbl12_fConvergence")

        btViewWarn.Text = LocRM.GetString("sLbl19_fConvergence")
        chbWarnEditObjs.Text = LocRM.GetString("sLbl20_fConvergence")


        btDemage.Text = LocRM.GetString("sLbl2_fConvergDemage")

        tpInsertData.Text = LocRM.GetString("sLbl13_fConvergence")
        chbHeader.Text = LocRM.GetString("sLbl14_fConvergence")
        Label15.Text = LocRM.GetString("myObject")
        btAddPDFs.Text = LocRM.GetString("sLbl15_fConvergence")
        chbEnforcePDFwrite.Text = LocRM.GetString("sLbl17_fConvergence")
        Label13.Text = LocRM.GetString("sMsg42_fConvergence")
        Label11.Text = LocRM.GetString("sMsg28_fConvergence") & ":"
        myStatusLabel.Text = LocRM.GetString("Ready")

        chbHeader.Checked = True

        'BHmeasurement
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit")
        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        Label16.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label17.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":"
        Label18.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":"
        Label19.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & "):"
        Label20.Text = LocRM.GetString("sLbl7_fAdd_Object") & ":"


        Label22.Text = LocRM.GetString("Tube") & ":"
        Label25.Text = LocRM.GetString("Mouth") & ":"
        Label26.Text = LocRM.GetString("Stope") & ":"
        Label23.Text = LocRM.GetString("Stationing") & " (m):"
        Label21.Text = LocRM.GetString("Description") & ":"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPasteBatch.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")
        Label24.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")



        ' Choosing the matching item below raises cbArea_SelectedIndexChanged, so the dependent
        ' lists are loaded during Load without a separate call.
        ReadArea()

        ' When AreaName is Nothing both tests are False, because VB treats Nothing = "" as True,
        ' and the loop is skipped. The loop does not exit on a match, so if the name appears twice
        ' the last match is selected.
        If Not IsNothing(AreaName) Or Not AreaName = "" Then
            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items.Item(i).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items.Item(i)
                End If
            Next
        End If

        ReadAuthor()
        ' Only the exact role "Master" enables btHeurValPar and btHeurObj, and any other value, an
        ' empty one included, disables them.
        If UserRole = "Master" Then
            btHeurValPar.Enabled = True
            btHeurObj.Enabled = True
        Else
            btHeurValPar.Enabled = False
            btHeurObj.Enabled = False
        End If


        TabControl2.Visible = False
        btPaste.Visible = False
        Label12.Visible = False
        rtbComments.Visible = False
        chbImportFromFile.Enabled = False

        ' Rows 11 to 14 of TableLayoutPanel1 are collapsed to zero height, so whatever they hold
        ' stays on the form but takes no space. The panel must have at least 15 row styles, or
        ' these lines throw.
        TableLayoutPanel1.RowStyles(11).Height = 0
        TableLayoutPanel1.RowStyles(12).Height = 0
        TableLayoutPanel1.RowStyles(13).Height = 0
        TableLayoutPanel1.RowStyles(14).Height = 0


        chbEnforcePDFwrite.Visible = False

        'opravneni
        If UserRole = "Master" Or UserRole = "Localadmin" Or UserRole = "Supervizor" Or UserRole = "Surveyor" Then
            'all ok
        Else
            ' Roles outside the four listed lose tpEditBHs completely, since the tab page is
            ' removed rather than hidden.
            TabControl1.TabPages.Remove(tpEditBHs)
        End If

        ' Lets the layout changes made above, such as the row heights and hidden controls, take
        ' effect in one pass.
        Me.ResumeLayout()

        ' lOIDs starts as a new empty list each time the form loads.
        lOIDs = New List(Of Integer)

    End Sub

    Private Sub fConvergence_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Keeps the progress bar as wide as the right-hand side of the splitter, less a 25 px
        ' margin. For example, a width of 900 with the splitter at 300 gives 900 - 300 - 25 = 575.
        ToolStripProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' Uses the same width formula as the resize handler, so moving the splitter also resizes
        ' the bar.
        ToolStripProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged

        ' The dependent lists are reloaded only when an area is chosen, but the list view or label
        ' refresh below runs in either case.
        If Not IsNothing(cbArea.SelectedItem) Then
            ReadTypMonit(cbArea.SelectedItem)

            ReadTube()
            ReadMouth()
            ReadAuthor()
        End If


        ' The check uses the tab's Name rather than its Text, so localized captions do not affect
        ' which branch runs.
        If TabControl2.SelectedTab.Name = "tpExisting" Then
            FillListview(ReadObjects(SestavWhere))
        Else
            Label5.Text = "Last record: " & LastRecord()
        End If

    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If TabControl2.SelectedTab.Name = "tpExisting" Then
            FillListview(ReadObjects(SestavWhere))
        Else
            Label5.Text = "Last record: " & LastRecord()
        End If


        ' ReadObject needs both an area and a monitoring type, so it is skipped if either is
        ' missing.
        If IsNothing(cbArea.SelectedItem) = True Or IsNothing(cbMonit.SelectedItem) = True Then
            'do nothing
        Else
            ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
        End If

    End Sub

    Private Sub cbTunnelTube_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTunnelTube.SelectedIndexChanged
        If TabControl2.SelectedTab.Name = "tpExisting" Then
            FillListview(ReadObjects(SestavWhere))
        Else
            ' While importing from a file, tube and mouth changes only update Label11, and Label5
            ' keeps its previous text.
            If chbImportFromFile.Checked Then
                ' Selections that are missing become empty strings, so the label shows '' for
                ' them.
                Dim tubeIMP As String = ""
                Dim mouthIMP As String = ""
                If Not IsNothing(cbTunnelTube.SelectedItem) Then
                    tubeIMP = cbTunnelTube.SelectedItem
                End If

                If Not IsNothing(cbTunnelMouth.SelectedItem) Then
                    mouthIMP = cbTunnelMouth.SelectedItem
                End If
                Label11.Text = LocRM.GetString("sMsg28_fConvergence") & ": '" & LocRM.GetString("Area") & ": '" & cbArea.SelectedItem & "', " & LocRM.GetString("Tube") & ": '" & tubeIMP & "', " & LocRM.GetString("Mouth") & ": '" & mouthIMP & "'"
            Else
                Label5.Text = "Last record: " & LastRecord()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same logic as the tube handler, so a change to either combo box produces the
    ''' same Label11 text.
    ''' </summary>
    Private Sub cbTunnelMouth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTunnelMouth.SelectedIndexChanged
        If TabControl2.SelectedTab.Name = "tpExisting" Then
            FillListview(ReadObjects(SestavWhere))
        Else
            If chbImportFromFile.Checked Then
                Dim tubeIMP As String = ""
                Dim mouthIMP As String = ""
                If Not IsNothing(cbTunnelTube.SelectedItem) Then
                    tubeIMP = cbTunnelTube.SelectedItem
                End If

                If Not IsNothing(cbTunnelMouth.SelectedItem) Then
                    mouthIMP = cbTunnelMouth.SelectedItem
                End If
                Label11.Text = LocRM.GetString("sMsg28_fConvergence") & ": '" & LocRM.GetString("Area") & ": '" & cbArea.SelectedItem & "', " & LocRM.GetString("Tube") & ": '" & tubeIMP & "', " & LocRM.GetString("Mouth") & ": '" & mouthIMP & "'"

            Else
                Label5.Text = "Last record: " & LastRecord()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With an area chosen, the author list is reloaded after the dialog closes and the dialog's
    ''' sOutputType is selected, and an empty result clears the selection. Without an area the
    ''' dialog opens with an empty area and the list is not reloaded.
    ''' </summary>
    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        If Not IsNothing(cbArea.SelectedItem) Then
            Dim fAuthors As New fAdd_TypMon(cbArea.SelectedItem.ToString(), "Authors")
            fAuthors.ShowDialog()
            Dim typ As String = fAuthors.sOutputType
            ' ReadAuthor runs before the selection so that a name just added in the dialog is
            ' already in cbAuthor's items.
            ReadAuthor()

            If typ = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = typ
            End If

        Else
            Dim fAuthors As New fAdd_TypMon("", "Authors")
            fAuthors.ShowDialog()
        End If
    End Sub

    Private Sub chbImportFromFile_CheckedChanged(sender As Object, e As EventArgs) Handles chbImportFromFile.CheckedChanged
        ' Checking the box switches the form to file import: btImportData is enabled and manual
        ' entry is disabled. Label11 then names only the area, tube and mouth, while unchecking
        ' restores manual entry and adds tbPointIDAdd.Text to the label.
        If chbImportFromFile.Checked = True Then
            btImportData.Enabled = True
            TabControl2.Enabled = False
            btPaste.Enabled = False
            Label12.Enabled = False
            rtbComments.Enabled = False

            Dim tubeIMP As String = ""
            Dim mouthIMP As String = ""
            If Not IsNothing(cbTunnelTube.SelectedItem) Then
                tubeIMP = cbTunnelTube.SelectedItem
            End If

            If Not IsNothing(cbTunnelMouth.SelectedItem) Then
                mouthIMP = cbTunnelMouth.SelectedItem
            End If
            Label11.Text = LocRM.GetString("sMsg28_fConvergence") & ": '" & LocRM.GetString("Area") & ": '" & cbArea.SelectedItem & "', " & LocRM.GetString("Tube") & ": '" & tubeIMP & "', " & LocRM.GetString("Mouth") & ": '" & mouthIMP & "'"
        Else
            btImportData.Enabled = False
            TabControl2.Enabled = True
            btPaste.Enabled = True
            Label12.Enabled = True
            rtbComments.Enabled = True
            Dim tubeIMP As String = ""
            Dim mouthIMP As String = ""
            If Not IsNothing(cbTunnelTube.SelectedItem) Then
                tubeIMP = cbTunnelTube.SelectedItem
            End If

            If Not IsNothing(cbTunnelMouth.SelectedItem) Then
                mouthIMP = cbTunnelMouth.SelectedItem
            End If
            Label11.Text = LocRM.GetString("sMsg16_fConvergence") & ": '" & tbPointIDAdd.Text & "', " & LocRM.GetString("Area") & ": '" & cbArea.SelectedItem & "', " & LocRM.GetString("Tube") & ": '" & tubeIMP & "', " & LocRM.GetString("Mouth") & ": '" & mouthIMP & "'"
        End If
    End Sub

    Private Sub tbPointName_TextChanged(sender As Object, e As EventArgs) Handles tbPointName.TextChanged

        If TabControl2.SelectedTab.Name = "tpExisting" Then
            FillListview(ReadObjects(SestavWhere))
        Else
            Label5.Text = LocRM.GetString("sLbl16_fConvergence") & ": " & LastRecord()
        End If

    End Sub

    Private Sub tpExisting_Enter(sender As Object, e As EventArgs) Handles tpExisting.Enter
        FillListview(ReadObjects(SestavWhere))
    End Sub

    Private Sub tpNew_Enter(sender As Object, e As EventArgs) Handles tpNew.Enter
        Label5.Text = LocRM.GetString("sLbl16_fConvergence") & ": " & LastRecord()

    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        ' A False result from PasteClipboard stops here, and the grid is filled only if
        ' dtImportTable is not Nothing.
        If PasteClipboard() = False Then
            Exit Sub
        End If

        If Not IsNothing(dtImportTable) Then
            FillDgvImport()
            Me.Refresh()
        End If


    End Sub

    Private Sub btImportData_Click(sender As Object, e As EventArgs) Handles btImportData.Click

        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "Text file (*.txt)|*.txt"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then


            dtImportTable = New DataTable
            ' The arguments are a semicolon delimiter, no split options, and code page 65001,
            ' which is UTF-8. The result of ReadText replaces the table, and a Nothing result
            ' skips the grid fill.
            dtImportTable = ReadText(OpenFileDialog1.FileName, {";"c}, StringSplitOptions.None, 1, 65001, True)

            If Not IsNothing(dtImportTable) Then
                FillDgvImport()

                FillcbImportPDFs()
                Me.Refresh()
            End If

            'reset button field kontrola se znova zpusti
            bKontrolaPocatecniDatumProbehla = False
            ' Cancelling the file dialog leaves both flags unchanged, because they are reset only
            ' after a file is chosen.
            bFixPocatecniDatum = False

        End If

    End Sub

    Private Sub dgvImportData_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvImportData.DataError
        ' The test relies on the exception message naming the combo box cell class. A combo value
        ' that is not in the cell's list is replaced by the first item, and a cell with no items
        ' is left as it is.
        If e.Exception.Message.ToLower.Contains("datagridviewcomboboxcell") Then

            Dim dc As New DataGridViewComboBoxCell
            dc = TryCast(dgvImportData.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewComboBoxCell)
            If dc IsNot Nothing AndAlso dc.Items.Count > 0 Then
                dc.Value = dc.Items(0)
            End If

        End If
    End Sub

    Private Sub dgvImportDat_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvImportData.CellValueChanged
        Dim dc As New DataGridViewComboBoxCell
        ' The handler reads CurrentCell, not the event's row and column, so it reacts only when
        ' the cell being edited is a combo cell.
        dc = TryCast(dgvImportData.CurrentCell, DataGridViewComboBoxCell)
        If dc IsNot Nothing Then

            ' bUploadingFlag prevents the PDF list from being rebuilt while it is True.
            If bUploadingFlag = False Then
                FillcbImportPDFs()
            End If

        End If
    End Sub

    Private Sub btAddPDFs_Click(sender As Object, e As EventArgs) Handles btAddPDFs.Click
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            ' dgvImportPDFs must already have its columns, because the rows below write to cells 0
            ' to 3: a checkbox set to False, the object, the file name and the full path.
            If dgvImportPDFs.Columns.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg54_fConvergence"), vbExclamation, LocRM.GetString("sLbl1_fConvergence"))
                Exit Sub
            End If

            ' When cbObject4PDF has a selection, every chosen file gets that object. Otherwise
            ' each file is matched against the combo items.
            If Not cbObject4PDF.SelectedItem Is Nothing Then
                For Each k As String In OpenFileDialog1.FileNames


                    Dim n As Integer = dgvImportPDFs.Rows.Add()
                    Dim dr As DataGridViewRow
                    dr = dgvImportPDFs.Rows(n)
                    dr.Cells(0).Value = False
                    dr.Cells(1).Value = cbObject4PDF.SelectedItem
                    dr.Cells(2).Value = Path.GetFileName(k)
                    dr.Cells(3).Value = k

                Next

            Else

                For Each k As String In OpenFileDialog1.FileNames


                    Dim n As Integer = dgvImportPDFs.Rows.Add()
                    Dim dr As DataGridViewRow
                    dr = dgvImportPDFs.Rows(n)
                    dr.Cells(0).Value = False

                    Dim DropDownCombo As Windows.Forms.DataGridViewComboBoxCell
                    ' This cast requires column 1 to be a combo box column, and it throws
                    ' otherwise.
                    DropDownCombo = CType(dr.Cells(1), Windows.Forms.DataGridViewComboBoxCell)

                    ' The first item whose text appears in the file name wins, in item order. For
                    ' example, with items "V1" and "V12", the file "V12_a.pdf" gets "V1". A file
                    ' with no match leaves cell 1 empty.
                    For Each cb As String In DropDownCombo.Items
                        If Path.GetFileName(k).Contains(cb) Then
                            dr.Cells(1).Value = cb
                            Exit For
                        End If
                    Next
                    dr.Cells(2).Value = Path.GetFileName(k)
                    dr.Cells(3).Value = k

                Next
            End If
            ' Renumbers the rows after files are added, just as it does after rows are deleted.
            GenerateNumOfRows(dgvImportPDFs)
        End If
    End Sub

    Private Sub dgvImportPDFs_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvImportPDFs.RowsAdded

        ' Every row is visited on each add, so rows added earlier also get ContextMenuStrip1 on
        ' their header cell, which leads to tsmiDeleteRow.
        For Each dgvRow As DataGridViewRow In dgvImportPDFs.Rows

            dgvRow.HeaderCell.ContextMenuStrip = ContextMenuStrip1


        Next
    End Sub

    Private Sub tsmiDeleteRow_Click(sender As Object, e As EventArgs) Handles tsmiDeleteRow.Click
        Dim tsmi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

        ' The grid is found through the menu's SourceControl, so the same handler works on
        ' whichever grid opened the menu. The new-row placeholder is never removed.
        Dim c_Strip As ContextMenuStrip = CType(tsmi.Owner, ContextMenuStrip)
        Dim gdv As DataGridView = CType(c_Strip.SourceControl, DataGridView)


        For Each oRow As DataGridViewRow In gdv.SelectedRows
            If Not oRow.IsNewRow Then
                gdv.Rows.RemoveAt(oRow.Index)

            End If
        Next
        GenerateNumOfRows(dgvImportPDFs)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then

            Dim OneIDobj As ListViewItem = ListView1.SelectedItems(0)
            ' Each selected item needs at least eight subitems, because subitems 1, 2, 6 and 7
            ' supply the point, area, tube and mouth.
            Label11.Text = LocRM.GetString("sMsg16_fConvergence") & ": '" & OneIDobj.SubItems(1).Text & "', " & LocRM.GetString("Area") & ": '" & OneIDobj.SubItems(2).Text & "', " & LocRM.GetString("Tube") & ": '" & OneIDobj.SubItems(6).Text & "', " & LocRM.GetString("Mouth") & ": '" & OneIDobj.SubItems(7).Text & "'"
        End If
    End Sub

    Private Sub tbPointIDAdd_TextChanged(sender As Object, e As EventArgs) Handles tbPointIDAdd.TextChanged
        ' Any exception while building the text is swallowed, and Label11 then keeps its previous
        ' text.
        Try
            Label11.Text = LocRM.GetString("sMsg16_fConvergence") & ": '" & tbPointIDAdd.Text & "', " & LocRM.GetString("Area") & ": '" & cbArea.SelectedItem & "', " & LocRM.GetString("Tube") & ": '" & cbTunnelTube.SelectedItem & "', " & LocRM.GetString("Mouth") & ": '" & cbTunnelMouth.SelectedItem & "'"
        Catch ex As Exception

        End Try

    End Sub


End Class
