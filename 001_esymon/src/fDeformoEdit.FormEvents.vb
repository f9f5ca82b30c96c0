' Handles the form-level events of the deformation editing form and exposes the edited areas as a
' de-duplicated list. On load, every caption is set from localized resource strings, then ReadArea
' and ReadParameters run before any preselection of AreaName, so the area combo must be filled
' first. Picking an area drives the chain: ReadTypMonit fills monitoring types, the CRS label is
' built from dtAreaEPSG, and ReadAuthor reloads authors. Picking a monitoring type then calls
' ReadObject with both the area and type selections. The author button opens an fAdd_TypMon dialog
' and reselects its result after the author list is reloaded.
Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            ' Inner lists are compared by joining their items with tabs, and the first of each
            ' group is kept in first-seen order, e.g. [["A","x"],["B"],["A","x"]] gives
            ' [["A","x"],["B"]].
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
        End Get
    End Property

    Private Sub fDeformoEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fDeformoEdit")

        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit") & ":"
        tpData.Text = LocRM.GetString("sLbl2_fDeformoEdit") & ":"
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":"

        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        tpProfile.Text = LocRM.GetString("sLbl10_fInklinoEdit")

        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":"
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":"
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & ":"
        Label10.Text = LocRM.GetString("Depth") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label13.Text = LocRM.GetString("Stationing") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label6.Text = LocRM.GetString("Description") & " (" & LocRM.GetString("myOptional") & "):"

        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")

        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")
        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"

        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiInsertRow.Text = LocRM.GetString("sLbl65_fGTMGeolDok")
        tsmiDeleteRow.Text = LocRM.GetString("sLbl64_fGTMGeolDok")

        Label14.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label17.Text = LocRM.GetString("myDate") & ":"
        Label19.Text = LocRM.GetString("Geology") & " (" & LocRM.GetString("myOptional") & "):"

        btPasteNewData.Text = LocRM.GetString("Paste")
        btClearNewData.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheckNewData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveNewData.Text = LocRM.GetString("sMsg20_fInklinoEdit")

        tpAddNewInclino.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        tpDelInclino.Text = LocRM.GetString("sLbl5_fInklinoEdit")

        Label15.Text = LocRM.GetString("myObject") & ":"
        Label16.Text = LocRM.GetString("myDate") & ":"
        btDeleteData.Text = LocRM.GetString("Delete") & " data"
        Label9.Text = LocRM.GetString("myObject") & ":"
        btSaveDatalog.Text = LocRM.GetString("sLbl11_fInklinoEdit")

        myStatusLabel.Text = LocRM.GetString("Ready")


        ' ReadArea must run before the loop below, which searches cbArea's items for AreaName.
        Call ReadArea()

        Call ReadParameters()

        Dim myItem As Integer
        ' When an item's text equals AreaName, it is selected and the combo is locked so the area
        ' cannot be changed.
        If Not IsNothing(AreaName) Or AreaName <> "" Then
            For myItem = 0 To cbArea.Items.Count - 1
                If cbArea.Items(myItem).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items(myItem)
                    cbArea.Enabled = False
                End If
            Next
        End If

        ' Starts the new-data date at midnight of today, dropping the current time.
        dtpNewData.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)

        ' All four new-data buttons start disabled at load.
        btPasteNewData.Enabled = False
        btClearNewData.Enabled = False
        btCheckNewData.Enabled = False
        btSaveNewData.Enabled = False

    End Sub

    Private Sub fDeformoEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Sizes the bar to the panel right of the splitter less a 25 px margin, e.g. 1000 − 300 −
        ' 25 = 675; the same formula is used in SplitterMoved.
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

            ' Single quotes are doubled so the filter literal stays valid, e.g. O'Brien becomes
            ' 'O''Brien'; row(0) is read without a check, so dtAreaEPSG needs a row for every
            ' listed area.
            Dim row = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")

            Dim mySRS As String

            ' When epsgE is DBNull, the label uses the esriE and esriD columns instead.
            If IsDBNull(row(0).Item("epsgE")) Then
                mySRS = "EPSG: " & row(0).Item("esriE") & ", Description: " & row(0).Item("esriD")
            Else
                mySRS = "EPSG: " & row(0).Item("epsgE") & ", Description: " & row(0).Item("epsgD")
            End If

            Label11.Text = "CRS: " & mySRS

            ReadAuthor()

        End If

    End Sub


    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            ' The object list depends on both selections, so it is reloaded only once a monitoring
            ' type is chosen.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

        End If

    End Sub

    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        Dim myForm As fAdd_TypMon
        Dim myTypMon As String

        If Not IsNothing(cbArea.SelectedItem) Then
            myForm = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            myForm.ShowDialog()

            ' sOutputType is read after the modal dialog closes but before Dispose.
            myTypMon = myForm.sOutputType
            myForm.Dispose()

            ' Authors are reloaded first so a newly added name exists in cbAuthor before it is
            ' selected.
            Call ReadAuthor()

            ' An empty result clears the author selection rather than keeping the old one.
            If myTypMon = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = myTypMon
            End If

        Else
            ' With no area selected, the dialog opens with an empty area and its result is not
            ' used.
            myForm = New fAdd_TypMon("", "Authors")
            myForm.ShowDialog()
            myForm.Dispose()
        End If

    End Sub

End Class
