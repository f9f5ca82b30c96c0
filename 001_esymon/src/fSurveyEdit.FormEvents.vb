' Drives the survey edit form. On load it sets every caption from localized resources, fills the
' area list, locks the area combo to a preset AreaName, and hides the single and batch add tabs.
' Choosing an area loads monitoring types, the CRS label, authors and parameters. Choosing a
' monitoring type then loads objects and limits. New data can come from the clipboard or from a
' tab-separated text file, and both are refused while dtParameters is Nothing.
Imports System.ComponentModel
Imports System.IO
Imports DocumentFormat.OpenXml.Drawing.Diagrams

Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            ' Distinct compares the inner lists by reference, so it removes only repeats of the
            ' same list instance; two separate lists with equal strings both stay.
            Return sAreasEdited.Distinct.ToList
        End Get
    End Property


    Private Sub fSurveyEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each caption is fetched from LocRM by resource key, and labels get a trailing colon
        ' appended.
        Me.Text = LocRM.GetString("sLbl1_fSurveyEdit")
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit") & ":"
        tpData.Text = LocRM.GetString("sLbl2_fSurveyEdit") & ":"
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":"
        btViewWarn.Text = LocRM.GetString("sLbl19_fConvergence")
        chbWarnEditObjs.Text = LocRM.GetString("sLbl20_fConvergence")
        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        tpLimits.Text = LocRM.GetString("LimitValues")
        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":"
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":"
        ' Builds a caption from several keys, in the form "<label> (<unit>)  (<optional>):".
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") &
                      ")  (" & LocRM.GetString("myOptional") & "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & " (" & LocRM.GetString("myOptional") & "):"
        Label10.Text = LocRM.GetString("Depth") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label13.Text = LocRM.GetString("Stationing") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label6.Text = LocRM.GetString("Description") & " (" & LocRM.GetString("myOptional") & "):"

        Label20.Text = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("sLbl3_fDynamoEdit") & " (" & LocRM.GetString("myOptional") & "):"

        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")

        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        btPasteNewData.Text = LocRM.GetString("Paste")
        btOpenFile.Text = LocRM.GetString("sLbl3_fSurveyEdit")
        btClearNewData.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheckNewData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveNewData.Text = LocRM.GetString("sMsg20_fInklinoEdit")

        chbFirstDate.Text = LocRM.GetString("sLbl18_fConvergence")

        tpAddNewInclino.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        tpDelInclino.Text = LocRM.GetString("sLbl5_fInklinoEdit")
        Label15.Text = LocRM.GetString("myObject") & ":"
        Label16.Text = LocRM.GetString("myDate") & ":"
        btDeleteData.Text = LocRM.GetString("Delete") & " data"
        btSaveDatalog.Text = LocRM.GetString("sLbl3_fTiltEdit")

        myStatusLabel.Text = LocRM.GetString("Ready")
        ReadArea()
        ' When a preset area name is found among the items, it is selected and the combo is
        ' disabled, so the form stays on that area. Selecting it runs cbArea_SelectedIndexChanged.
        If Not IsNothing(AreaName) Or AreaName <> "" Then
            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items(i)
                    cbArea.Enabled = False
                End If
            Next i
        End If

        ' These pages are removed from the tab control, but the page objects still exist.
        TabControl2.TabPages.Remove(tpAddSingle)
        TabControl2.TabPages.Remove(tpAddBatch)
    End Sub

    Private Sub fSurveyEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' The bar fills the right panel less a 25 px margin. For example, a width of 800 with the
        ' splitter at 300 gives 475. The same formula runs when the splitter moves.
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ReadTypMonit(cbArea.SelectedItem)
            ' Single quotes are doubled to escape them inside the DataTable.Select filter, so a'b
            ' becomes a''b. The code reads epsg(0) without checking, so it expects a matching row.
            Dim epsg() As DataRow = dtAreaEPSG.Select("Area = '" & Replace(cbArea.SelectedItem.ToString, "'", "''") & "'")
            Dim crs As String
            ' When epsgE is DBNull, the esriE and esriD columns are shown instead.
            If IsDBNull(epsg(0).Item("epsgE")) Then
                crs = "EPSG: " & epsg(0).Item("esriE") & ", Description: " & epsg(0).Item("esriD")
            Else
                crs = "EPSG: " & epsg(0).Item("epsgE") & ", Description: " & epsg(0).Item("epsgD")
            End If
            Label11.Text = "CRS: " & crs
            ReadAuthor()
            ReadParameters()

            myStatusLabel.Text = LocRM.GetString("Ready")
            StatusStrip1.Refresh()
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

            myStatusLabel.Text = LocRM.GetString("Ready")
            StatusStrip1.Refresh()

            ' bUploadLimits is True only during this block, so code reading it can tell these
            ' programmatic tab switches from the user's. Visiting each page lets WinForms create
            ' its controls. The form ends on tpData, with TabControl2 on tpDelete.
            bUploadLimits = True
            ReadLimits()
            TabControl1.SelectedTab = tpEditBHs
            TabControl2.SelectedTab = tpLimits
            TabControl2.SelectedTab = tpDelete
            TabControl1.SelectedTab = tpData
            bUploadLimits = False
        End If
    End Sub

    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        If Not IsNothing(cbArea.SelectedItem) Then
            ' The author dialog is opened for the selected area. Its sOutputType is read after it
            ' closes, and the author list is reloaded first so a newly added author can be
            ' selected.
            Dim aForm As New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            aForm.ShowDialog()
            Dim sAuthor As String = aForm.sOutputType
            ReadAuthor()
            ' An empty result clears the author selection.
            If sAuthor = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = sAuthor
            End If
        Else
            ' With no area selected, the dialog opens with an empty area and its result is not
            ' used.
            Dim tAuthorForm As New fAdd_TypMon("", "Authors")
            tAuthorForm.ShowDialog()
        End If

    End Sub

    Private Sub btPasteNewData_Click(sender As Object, e As EventArgs) Handles btPasteNewData.Click
        If IsNothing(dtParameters) Then
            MsgBox(LocRM.GetString("sLbl17_fASCIIDataImportOption"), MsgBoxStyle.Exclamation,
                   LocRM.GetString("sLbl1_fSurveyEdit"))
            Exit Sub
        End If

        ' PasteClipboard returning Nothing leaves the grid untouched.
        Dim dt As DataTable = PasteClipboard()
        If Not IsNothing(dt) Then
            FillDgvImportSurvey(dgvNewData, dt)
            dgvNewData.Refresh()
        End If
    End Sub

    Private Sub btOpenFile_Click(sender As Object, e As EventArgs) Handles btOpenFile.Click
        If IsNothing(dtParameters) Then
            MsgBox(LocRM.GetString("sLbl17_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
            Exit Sub
        End If
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "Text file (*.txt)|*.txt"
        OpenFileDialog1.FileName = ""
        ' The file is split on tabs and read with code page 65001, which is UTF-8.
        Dim sep() As Char = {CChar(vbTab)}
        Dim dt As DataTable
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            dt = ReadText(OpenFileDialog1.FileName, sep, StringSplitOptions.None, 1, 65001, True)
            If Not IsNothing(dt) Then
                FillDgvImport(dt)
                Me.Refresh()
            End If
            ' Both flags are reset after any confirmed file choice, even when ReadText returns
            ' Nothing, so the start-date handling they record begins again.
            bKontrolaPocatecniDatumProbehla = False
            bFixPocatecniDatum = False
        End If
    End Sub

    Private Sub btClearNewData_Click(sender As Object, e As EventArgs) Handles btClearNewData.Click
        ' The grid is unbound before Rows.Clear, because WinForms does not allow clearing rows of
        ' a data-bound DataGridView.
        VycistitDGV(dgvNewData)
        dgvNewData.DataSource = Nothing
        dgvNewData.Rows.Clear()
        dgvNewData.Columns.Clear()
        dgvNewData.Refresh()
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
    End Sub

End Class
