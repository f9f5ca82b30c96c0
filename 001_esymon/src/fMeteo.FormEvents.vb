' Code-behind for a form that loads data-logger records into an import grid and manages the
' objects they belong to. On load it localizes the controls and fills the area, author and
' data-source lists. After that, selecting an area, a monitoring type or typing a point name
' refreshes either the object ListView or the last-record label, depending on the active tab. The
' clipboard and file imports all write the shared dtImportTable, reshape it with a source-specific
' Organize routine where one applies, and then display it through FillDgvImport. The data-source
' strings added on load must match, character for character, the literals that the source and
' import handlers compare against.
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Renci.SshNet

Partial Public Class fMeteo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the edited areas with duplicates removed, keeping the first occurrence of each in
    ''' its original order.
    ''' </summary>
    Public ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            ' Two lists count as the same when their elements, joined with tabs, give the same
            ' string. For example, {"A","B"}, {"A","B"}, {"C"} yields {"A","B"}, {"C"}.
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
        End Get
    End Property

    '------------------------------------------------------------------
    'nastaveni jazyka
    Private Sub fMeteo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'labels
        Me.Text = LocRM.GetString("sLbl1_fMeteo")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label6.Text = LocRM.GetString("TypMon") & ":"

        Label14.Text = LocRM.GetString("sLbl2_fConvergence") & ":"
        btImportData.Text = LocRM.GetString("sLbl4_fConvergence")
        tpNew.Text = LocRM.GetString("sLbl5_fConvergence")

        tpExisting.Text = LocRM.GetString("sLbl4_fMeteo")
        tpSensors.Text = LocRM.GetString("sLbl5_fMeteo")
        btSaveSensors.Text = LocRM.GetString("sLbl6_fMeteo")

        Label5.Text = LocRM.GetString("sLbl6_fConvergence")
        Label7.Text = LocRM.GetString("sLbl8_fConvergence") & ":"
        Label4.Text = LocRM.GetString("sLbl8_fConvergence") & ":"
        btPaste.Text = LocRM.GetString("sLbl9_fConvergence")
        Label12.Text = LocRM.GetString("sLbl10_fConvergence") & ":"
        btKontrola.Text = LocRM.GetString("sLbl11_fConvergence")
        btAddData.Text = LocRM.GetString("sLbl12_fConvergence")
        tpInsertData.Text = LocRM.GetString("sLbl13_fConvergence")
        chbHeader.Text = LocRM.GetString("sLbl14_fConvergence")
        Label13.Text = LocRM.GetString("sMsg42_fConvergence")

        Label11.Text = LocRM.GetString("sMsg28_fConvergence") & ": "
        Label2.Text = LocRM.GetString("sMsg4_fMeteo") & ": "
        Label3.Text = LocRM.GetString("sMsg5_fMeteo") & ":"
        Label15.Text = LocRM.GetString("sLbl3_fMeteo") & ":"

        myStatusLabel.Text = LocRM.GetString("Ready")

        tpAddObject.Text = LocRM.GetString("sMsg21_fInklinoEdit")
        gbAddObject.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        Label21.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label18.Text = LocRM.GetString("sLbl5_fAdd_Object") & ":"
        Label22.Text = LocRM.GetString("sMsg5_fMeteo") & ":"
        Label23.Text = LocRM.GetString("sLbl5_fMeteo") & ":"

        btAddObject.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        gbDeleteObject.Text = LocRM.GetString("sLbl12_fAdd_Object")
        Label24.Text = LocRM.GetString("sLbl2_fEditRL") & ":"
        btDeleteObject.Text = LocRM.GetString("sLbl12_fAdd_Object")

        ' The header checkbox starts ticked on every open of the form.
        chbHeader.Checked = True

        ' The add-object controls stay disabled until both an area and a monitoring type are
        ' selected. cbArea_SelectedIndexChanged and cbMonit_SelectedIndexChanged re-enable them.
        For Each ctrl As System.Windows.Forms.Control In tpAddObject.Controls
            ctrl.Enabled = False
        Next


        'nacteni dat do comboboxu
        ReadArea()

        'filling the last edited area
        If Not IsNothing(AreaName) Or AreaName <> "" Then
            ' Setting SelectedItem here raises cbArea_SelectedIndexChanged, which loads the
            ' monitoring types, authors and CRS label for the restored area. If several items
            ' match, the last one wins.
            For ii = 0 To cbArea.Items.Count - 1
                If cbArea.Items.Item(ii).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items.Item(ii)
                End If
            Next
        End If

        ' SestavWhere builds the filter from the current area, type and point-name selections, so
        ' the initial list reflects any area restored above.
        FillListview(ReadObjects(SestavWhere))
        ReadAuthor()

        'dataTrac
        TabControl2.TabPages.Remove(tpNew)

        ' These four strings are compared literally in cbDataSource_SelectedIndexChanged and
        ' btImportData_Click, so renaming one here breaks those branches.
        cbDataSource.Items.Add("Ech2o.com")
        cbDataSource.Items.Add("DataTrac")
        cbDataSource.Items.Add("ZentraCloud - ZL6")
        cbDataSource.Items.Add("ZentraCloud - Em50G")

        'new sensors
        FillSensorTable_new()
        cbDataSource_new.Items.Add("Ech2o.com")
        cbDataSource_new.Items.Add("DataTrac")
        cbDataSource_new.Items.Add("ZentraCloud - ZL6")
        cbDataSource_new.Items.Add("ZentraCloud - Em50G")
        ' Both panels start disabled and are switched on only by choosing a ZentraCloud source in
        ' cbDataSource.
        TableLayoutPanel4.Enabled = False
        TableLayoutPanel17.Enabled = False

    End Sub

    ''' <summary>
    ''' Keeps the progress bar as wide as the right-hand panel, less a 25-pixel margin. For example,
    ''' with a width of 800 and a splitter at 300, the bar becomes 475.
    ''' </summary>
    Private Sub fMeteo_SizeChanged(sender As System.Object, e As System.EventArgs) Handles Me.SizeChanged
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Uses the same width rule as fMeteo_SizeChanged, so the bar tracks the splitter when it is
    ''' dragged.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the status text left by an earlier operation when the user returns to this tab.
    ''' </summary>
    Private Sub tpInsertData_Enter(sender As System.Object, e As System.EventArgs) Handles tpInsertData.Enter
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the status text in the same way as tpInsertData_Enter.
    ''' </summary>
    Private Sub tpAddObject_Enter(sender As System.Object, e As System.EventArgs) Handles tpAddObject.Enter
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
    End Sub


    '-------------------------------------------------------------------------------------
    'vyber z comboboxu s oblastmi
    Private Sub cbArea_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbArea.SelectedIndexChanged

        ' The block is skipped when the selection is cleared, but the list or label refresh at the
        ' end still runs.
        If Not IsNothing(cbArea.SelectedItem) Then
            'nacteni dat do comboboxu
            ReadTypMonit(cbArea.SelectedItem)
            ReadAuthor()

            Dim sLabelText As String
            ' Single quotes in the area name are doubled for the DataTable filter syntax, so
            ' O'Hara becomes 'O''Hara'. The code reads row 0 of the result, so dtAreaEPSG must
            ' hold a row for every listed area.
            Dim rowArray1() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")

            ' When the area has no EPSG code, the label falls back to the ESRI code and its
            ' description.
            If IsDBNull(rowArray1(0).Item("epsgE")) Then
                sLabelText = "EPSG: " &
                   rowArray1(0).Item("esriE") &
                   ", Description: " &
                   rowArray1(0).Item("esriD")
            Else
                sLabelText = "EPSG: " &
                   rowArray1(0).Item("epsgE") &
                   ", Description: " &
                   rowArray1(0).Item("epsgD")
            End If
            Label17.Text = "CRS: " & sLabelText

            ' Enables the add-object controls only when a monitoring type is also chosen. Nothing
            ' here disables them again.
            If Not IsNothing(cbMonit.SelectedItem) Then
                For Each ctrl As System.Windows.Forms.Control In tpAddObject.Controls
                    ctrl.Enabled = True
                Next
            End If


        End If

        'update of listviewObjects
        If TabControl2.SelectedTab.Name = "tpExisting" Then
            ' On the existing-objects tab the object list is re-filtered; on any other tab only
            ' the last-record date is refreshed.
            FillListview(ReadObjects(SestavWhere))
        Else
            Label5.Text = "Last record: " & LastRecord()
        End If


    End Sub

    '------------------------------------------------------------------------------------
    'vyber v comboboxu s typem monitoringu
    Private Sub cbMonit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbMonit.SelectedIndexChanged

        ' Uses the same tab-dependent refresh as the area handler, so the list follows the new
        ' monitoring type.
        If TabControl2.SelectedTab.Name = "tpExisting" Then
            FillListview(ReadObjects(SestavWhere))
        Else
            Label5.Text = "Last record: " & LastRecord()
        End If

        ' The empty Then branch leaves the controls untouched unless both selections are present.
        If IsNothing(cbMonit.SelectedItem) Or IsNothing(cbArea.SelectedItem) Then
        Else
            For Each ctrl As System.Windows.Forms.Control In tpAddObject.Controls
                ctrl.Enabled = True
            Next
        End If

    End Sub

    '------------------------------------------------------------------------------------
    'rozkliknti tlacitko pro editaci autora
    Private Sub btEditAuthor_Click(sender As System.Object, e As System.EventArgs) Handles btEditAuthor.Click

        ' With an area selected, the authors dialog is opened for that area, and the chosen author
        ' is selected again after the list is reloaded.
        If Not IsNothing(cbArea.SelectedItem) Then
            Dim fEFM As New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")


            fEFM.ShowDialog()

            'aktualizace comboboxu po uzavreni formu
            Dim codeNow As String = fEFM.sOutputType
            ' sOutputType is read into codeNow before Dispose, so the dialog's result is kept
            ' after the form is released.
            fEFM.Dispose()
            ReadAuthor()
            ' An empty result clears the author selection. Any other code is selected in the
            ' reloaded cbAuthor list.
            If codeNow = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = codeNow
            End If
        Else
            ' With no area, the dialog opens with an empty area name, and the author list is not
            ' reloaded afterwards.
            Dim fEFM As New fAdd_TypMon("", "Authors")


            fEFM.ShowDialog()
            fEFM.Dispose()
        End If


    End Sub

    '---------------------------------------------------------------------------------------------
    'aktualizace listview
    Private Sub tbPointName_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbPointName.TextChanged

        ' Each keystroke in the point-name box re-runs the filtered query on the existing-objects
        ' tab.
        If TabControl2.SelectedTab.Name = "tpExisting" Then
            FillListview(ReadObjects(SestavWhere))
        Else
            Label5.Text = LocRM.GetString("sLbl16_fConvergence") & ": " & LastRecord()
        End If

    End Sub


    Private Sub tpExisting_Enter(sender As System.Object, e As System.EventArgs) Handles tpExisting.Enter

    End Sub

    ''' <summary>
    ''' Shows the date of the last stored record, taken from LastRecord, whenever this tab is
    ''' entered.
    ''' </summary>
    Private Sub tpNew_Enter(sender As System.Object, e As System.EventArgs) Handles tpNew.Enter
        'datum z leve tabulky
        Label5.Text = LocRM.GetString("sLbl16_fConvergence") & ": " & LastRecord()
    End Sub

    '---------------------------------------------------------------------------------------
    'vloz data z clipboardu
    Private Sub btPaste_Click(sender As System.Object, e As System.EventArgs) Handles btPaste.Click
        ' The clipboard reader reports failure with False, and in that case the grid and source
        ' label are left unchanged.
        If Not PasteClipboard() Then
            Exit Sub
        End If

        ' The grid is refilled only when the paste produced a table. The source label then names
        ' the clipboard.
        If Not IsNothing(dtImportTable) Then
            FillDgvImport()
            Me.Refresh()
            Label2.Text = LocRM.GetString("sMsg4_fMeteo") & ": Clipboard"
        End If


    End Sub

    '--------------------------------------------------------------------------------------------
    'vyber source dat a zpristupnit/zneristupnit kopirovani
    Private Sub cbDataSource_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbDataSource.SelectedIndexChanged
        ' ZL6 enables both option panels, Em50G only TableLayoutPanel4, and every other source
        ' neither.
        If cbDataSource.SelectedItem = "ZentraCloud - ZL6" Then
            TableLayoutPanel4.Enabled = True
            TableLayoutPanel17.Enabled = True
        ElseIf cbDataSource.SelectedItem = "ZentraCloud - Em50G" Then
            TableLayoutPanel4.Enabled = True
            TableLayoutPanel17.Enabled = False
        Else
            TableLayoutPanel4.Enabled = False
            TableLayoutPanel17.Enabled = False
        End If
    End Sub

    '------------------------------------------------------------------------------------
    'import CSV nebo XLS
    Private Sub btImportData_Click(sender As System.Object, e As System.EventArgs) Handles btImportData.Click

        ' An import needs a chosen data source and an object selected in ListView1 before the file
        ' dialog opens.
        If cbDataSource.SelectedItem Is Nothing Then
            MsgBox(LocRM.GetString("sMsg6_fMeteo"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fMeteo"))
            Exit Sub
        End If

        If ListView1.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg8_fMeteo"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fMeteo"))
            Exit Sub
        End If

        ' Extensions are later compared in lower case, so .XLSX and .CSV files chosen here are
        ' handled too.
        With OpenFileDialog1
            .FileName = ""
            .Multiselect = False
            .Filter = "Excel file (*.xls, *.xlsx)|*.xls;*.xlsx|Comma Separated Values (*.csv)|*.csv"
        End With

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The import table is replaced before reading, so a read that exits early leaves an
            ' empty table rather than the previous data.
            dtImportTable = New DataTable 'vyprazdnit tabulku import dat

            ''nactu data
            If System.IO.Path.GetExtension(OpenFileDialog1.FileName).ToLowerInvariant() = ".xls" Or System.IO.Path.GetExtension(OpenFileDialog1.FileName).ToLowerInvariant() = ".xlsx" Then
                ' Both ZentraCloud sources are read through the Open XML SDK, which handles only
                ' the .xlsx format.
                If System.IO.Path.GetExtension(OpenFileDialog1.FileName).ToLowerInvariant() = ".xls" And cbDataSource.SelectedItem.ToString.StartsWith("ZentraCloud") Then
                    MsgBox("ZentraCloud data can be read only from .xlsx files.", MsgBoxStyle.Information, LocRM.GetString("sLbl1_fMeteo"))
                    Exit Sub
                End If
                ' DataTrac workbooks are read from the sheet named Processed$, and
                ' OrganizeDataTracTable then reshapes the result.
                If cbDataSource.SelectedItem = "DataTrac" Then
                    dtImportTable = ReadXLS(OpenFileDialog1.FileName, "Processed$")
                    OrganizeDataTracTable()
                ElseIf cbDataSource.SelectedItem = "ZentraCloud - ZL6" Then

                    ' The package is opened read-only only to list sheet names. ReadXLSX then
                    ' reads the chosen sheet.
                    Using myXlDoc As SpreadsheetDocument = SpreadsheetDocument.Open(OpenFileDialog1.FileName, False)
                        'reference to workbookPart
                        Dim myWbPt As WorkbookPart = myXlDoc.WorkbookPart
                        'reference to Workbook
                        Dim myWbk As Workbook = myWbPt.Workbook
                        'retrevieng sheets
                        Dim mySheets As IEnumerable(Of DocumentFormat.OpenXml.Spreadsheet.Sheet)
                        mySheets = myWbk.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Sheet)()

                        Dim sSheet As String
                        ' With more than one sheet, the user picks one in fSelect; cancelling
                        ' stops the import. A single sheet is used without asking.
                        If mySheets.Count > 1 Then
                            Dim sOptionsSheets As New List(Of String)
                            For Each oneSheet As DocumentFormat.OpenXml.Spreadsheet.Sheet In mySheets
                                sOptionsSheets.Add(oneSheet.Name)
                            Next

                            Dim frmSelect As New fSelect(sOptionsSheets.ToArray, LocRM.GetString("sLbl2_fMeteo"), False)
                            If frmSelect.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ' The sheet name is taken from column 1 of the first selected row
                                ' that fSelect returns.
                                sSheet = frmSelect.SelectedItems.Rows(0).Item(1)
                                ' The third argument is nudRow's value less one. For example, 3 in
                                ' nudRow passes 2.
                                dtImportTable = ReadXLSX(OpenFileDialog1.FileName, sSheet, nudRow.Value - 1)
                            Else
                                Exit Sub
                            End If
                        Else
                            sSheet = myWbk.Descendants(Of Sheet).ElementAt(0).Name
                            dtImportTable = ReadXLSX(OpenFileDialog1.FileName, sSheet, nudRow.Value - 1)
                        End If


                        ' The ZL6 reshaping runs after the sheet is read, inside the Using block.
                        OrganizeZentraZL6XLSXTable()

                    End Using
                ElseIf cbDataSource.SelectedItem = "ZentraCloud - Em50G" Then
                    ' Em50G follows the same sheet-selection steps as ZL6 but reshapes the result
                    ' with its own routine.
                    Using myXlDoc As SpreadsheetDocument = SpreadsheetDocument.Open(OpenFileDialog1.FileName, False)
                        'reference to workbookPart
                        Dim myWbPt As WorkbookPart = myXlDoc.WorkbookPart
                        'reference to Workbook
                        Dim myWbk As Workbook = myWbPt.Workbook
                        'retrevieng sheets
                        Dim mySheets As IEnumerable(Of Sheet)
                        mySheets = myWbk.Descendants(Of Sheet)()

                        Dim sSheet As String
                        If mySheets.Count > 1 Then
                            Dim sOptionsSheets As New List(Of String)
                            For Each oneSheet As Sheet In mySheets
                                sOptionsSheets.Add(oneSheet.Name)
                            Next

                            Dim frmSelect As New fSelect(sOptionsSheets.ToArray, LocRM.GetString("sLbl2_fMeteo"), False)
                            If frmSelect.ShowDialog = Windows.Forms.DialogResult.OK Then
                                sSheet = frmSelect.SelectedItems.Rows(0).Item(1)
                                dtImportTable = ReadXLSX(OpenFileDialog1.FileName, sSheet, nudRow.Value - 1)
                            Else
                                Exit Sub
                            End If
                        Else
                            sSheet = myWbk.Descendants(Of Sheet).ElementAt(0).Name
                            dtImportTable = ReadXLSX(OpenFileDialog1.FileName, sSheet, nudRow.Value - 1)
                        End If


                        ' Reshapes the sheet data for the Em50G source.
                        OrganizeZentraEm50GXLSXTable()

                    End Using

                End If

                ' The grid is refilled after every Excel path, including when no source branch
                ' matched.
                FillDgvImport()
                Me.Refresh()

                'CSV
            ElseIf System.IO.Path.GetExtension(OpenFileDialog1.FileName).ToLowerInvariant() = ".csv" Then
                ' ReadCSV may return Nothing, and in that case the grid is left as it was.
                dtImportTable = ReadCSV(OpenFileDialog1.FileName)
                If Not IsNothing(dtImportTable) Then
                    ' Of the CSV sources, only ZL6 is reshaped; the others go to the grid as read.
                    If cbDataSource.SelectedItem = "ZentraCloud - ZL6" Then
                        OrganizeZentraZL6CSVTable()
                    End If

                    FillDgvImport()
                    Me.Refresh()
                End If
            End If

            ' The source label records the selected file path once the dialog has returned OK.
            Label2.Text = LocRM.GetString("sMsg4_fMeteo") & ": " & OpenFileDialog1.FileName

        End If 'cesta


    End Sub
End Class
