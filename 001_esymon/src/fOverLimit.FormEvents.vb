' Event handlers for a five-tab form (environment, inclinometry, convergence, survey and
' extensometry) that shows above-limit measurement values and sends warning messages about them.
' Load fills each tab's captions through LocRM, fills the area combos, locks them to sLocArea when
' it is set, presets a one-month date range and shows or hides the alert group according to
' UserRole. On the environment tab, choosing an area loads monitoring types, choosing a type loads
' limit types and recipients, btView fills the grid, and btAlert sends the checked objects' grid
' rows as HTML to the checked recipients. The splitter and resize handlers keep the shared
' ProgressBar1 sized to the visible tab, and FormClosing aborts the background calculation
' threads.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.Text


Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the tabs one after another with the same pattern: captions, date controls disabled,
    ''' area list read, area locked to sLocArea, alert group gated by role. The date range computed
    ''' at the start is reused by every tab that has date pickers.
    ''' </summary>
    Private Sub fOverLimit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtFrom As DateTime
        Dim dtTo As DateTime

        Me.Text = LocRM.GetString("sLbl1_fOverLimit")

        '---Enviro
        tpEnviro.Text = LocRM.GetString("sLbl36_fMap")

        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label4.Text = LocRM.GetString("sLbl48_fHGEdit") & ":"

        chbDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label7.Text = LocRM.GetString("From") & ":"
        Label6.Text = LocRM.GetString("myTo") & ":"

        btView.Text = LocRM.GetString("sLbl2_fOverLimit") & " ->>"

        gbAlert.Text = LocRM.GetString("Warning")
        btAlert.Text = LocRM.GetString("sLbl3_fOverLimit")
        btEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")

        chbSelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")

        tpLimit.Text = LocRM.GetString("sLbl1_fOverLimit")

        ' The date labels and pickers start disabled; chbDate_CheckedChanged enables them only
        ' while the date filter box is checked.
        Label7.Enabled = False
        Label6.Enabled = False
        dtpFrom.Enabled = False
        dtpTo.Enabled = False

        '---Polohopis
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()

        ' ReadArea must run before the sLocArea loop below, because that loop only scans the items
        ' already in cbArea.
        ReadArea()

        ' When a location area is set, the matching item is selected (which raises
        ' cbArea_SelectedIndexChanged and loads monitoring types) and the combo is disabled so the
        ' user cannot switch area. If no item matches, the combo stays enabled with nothing
        ' selected.
        If sLocArea <> "" Then
            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = sLocArea Then
                    cbArea.SelectedItem = cbArea.Items(i)
                    cbArea.Enabled = False
                End If
            Next i
        End If

        ' To is today at midnight and From is one calendar month earlier; for example, a To of the
        ' 15th at 00:00 gives a From of the 15th of the previous month at 00:00. AddMonths clamps
        ' the day, so a To on the 31st gives a From on the last day of a shorter previous month.
        dtTo = New DateTime(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtFrom = dtTo.AddMonths(-1)

        dtpFrom.Value = dtFrom
        dtpTo.Value = dtTo

        ' Any role other than "reader" (case-insensitive) gets the alert group. For readers the
        ' group is hidden, and the second-to-last row of TableLayoutPanel1 is set to height 0 so
        ' the hidden group leaves no empty band.
        If UserRole.ToLower <> "reader" Then gbAlert.Enabled = True : gbAlert.Visible = True Else gbAlert.Enabled = False : gbAlert.Visible = False : TableLayoutPanel1.RowStyles(TableLayoutPanel1.RowCount - 2).Height = 0

        '---Inklino
        tpInclino.Text = LocRM.GetString("sLbl35_fMap")

        Label15.Text = LocRM.GetString("Area") & ":"
        Label19.Text = LocRM.GetString("TypMon") & ":"

        chbInclinoDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label21.Text = LocRM.GetString("From") & ":"
        Label20.Text = LocRM.GetString("myTo") & ":"

        btInclinoView.Text = LocRM.GetString("sLbl4_fOverLimit") & " ->>"

        gbInclinoAlert.Text = LocRM.GetString("Warning")
        btInclinoAlert.Text = LocRM.GetString("sLbl3_fOverLimit")
        btInclinoEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")

        chbInclinoSelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")

        tpInclinoLimit.Text = LocRM.GetString("AboveLimitValues")

        Label21.Enabled = False
        Label20.Enabled = False
        dtpInclinoFrom.Enabled = False
        dtpInclinoTo.Enabled = False

        ' If the box was unchecked, checking it here raises chbInclinoDate_CheckedChanged, which
        ' re-enables the date controls just disabled. The inclinometry tab therefore opens with
        ' the date filter active.
        chbInclinoDate.Checked = True

        ' Only finds a match if cbInclinoArea already holds items at this point; a match also
        ' raises cbInclinoArea_SelectedIndexChanged, which sets sLangInclino.
        If sLocArea <> "" Then
            For i = 0 To cbInclinoArea.Items.Count - 1
                If cbInclinoArea.Items(i).ToString = sLocArea Then
                    cbInclinoArea.SelectedItem = cbInclinoArea.Items(i)
                    cbInclinoArea.Enabled = False
                End If
            Next i
        End If

        dtpInclinoFrom.Value = dtFrom
        dtpInclinoTo.Value = dtTo

        If UserRole.ToLower <> "reader" Then gbInclinoAlert.Enabled = True : gbInclinoAlert.Visible = True Else gbInclinoAlert.Enabled = False : gbInclinoAlert.Visible = False : TableLayoutPanel8.RowStyles(TableLayoutPanel8.RowCount - 2).Height = 0

        '---Konvergencie
        tpConverg.Text = LocRM.GetString("Convergence")

        gbAreaMonit.Text = LocRM.GetString("sLbl2_fSearchObject")

        Label3.Text = LocRM.GetString("Area")
        Label5.Text = LocRM.GetString("sLbl3_fSearchObject")

        chbConvergDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label23.Text = LocRM.GetString("From") & ":"
        Label22.Text = LocRM.GetString("myTo") & ":"

        gbGTM.Text = LocRM.GetString("sLbl4_fSearchObject")

        Label13.Text = LocRM.GetString("sLbl5_fSearchObject")
        Label14.Text = LocRM.GetString("sLbl6_fSearchObject")

        chbMP.Text = LocRM.GetString("sLbl8_fSearchObject")
        Label11.Text = LocRM.GetString("sLbl9_fSearchObject")
        Label10.Text = LocRM.GetString("sLbl10_fSearchObject")

        Label16.Text = LocRM.GetString("sLbl14_fWarningConverg")
        Label17.Text = LocRM.GetString("sLbl15_fWarningConverg")
        Label18.Text = LocRM.GetString("sLbl16_fWarningConverg")

        Label12.Text = LocRM.GetString("sLbl18_fWarningConverg") & ":"
        chbRecalculate.Text = LocRM.GetString("sLbl6_fOverLimit")

        btConvergView.Text = LocRM.GetString("sLbl17_fWarningConverg") & " ->"

        gbConvergAlert.Text = LocRM.GetString("Warning")
        btConvergAlert.Text = LocRM.GetString("Warning")
        btConvergEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")

        chbConvergSelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")

        ' The measuring-point range fields and their labels start disabled, like the date controls
        ' on the other tabs.
        Label8.Enabled = False
        Label9.Enabled = False
        Label10.Enabled = False
        Label11.Enabled = False
        tbMPFrom.Enabled = False
        tbMPTo.Enabled = False

        tpConvergLimit.Text = LocRM.GetString("AboveLimitValues")

        ' The convergence area list is filled here, before the role check and the sLocArea loop
        ' further down that depend on it.
        ConvergReadArea()

        Me.ResumeLayout()
        Me.Refresh()

        ' Unlike the environment and inclinometry tabs, this collapses the last row (RowCount - 1)
        ' of TableLayoutPanel4 for readers, not the second-to-last.
        If UserRole.ToLower <> "reader" Then gbConvergAlert.Enabled = True : gbConvergAlert.Visible = True Else gbConvergAlert.Enabled = False : gbConvergAlert.Visible = False : TableLayoutPanel4.RowStyles(TableLayoutPanel4.RowCount - 1).Height = 0

        ' The flag is raised only while the code itself sets the two convergence pickers and is
        ' lowered straight after. This lets other handlers that read it tell these assignments
        ' apart from user edits.
        bZmenaDataZKodu = True
        dtpConvergFrom.Value = dtFrom
        dtpConvergTo.Value = dtTo
        bZmenaDataZKodu = False

        ' The convergence tab opens with both the date filter and the recalculate option checked.
        chbConvergDate.Checked = True
        chbRecalculate.Checked = True

        If sLocArea <> "" Then
            For i = 0 To cbConvergArea.Items.Count - 1
                If cbConvergArea.Items(i).ToString = sLocArea Then
                    cbConvergArea.SelectedItem = cbConvergArea.Items(i)
                    cbConvergArea.Enabled = False
                End If
            Next i
        End If

        '---Zamerania
        tpSurvey.Text = LocRM.GetString("sLbl1_fSurveyEdit")

        gbSurveyAreaMonit.Text = LocRM.GetString("sLbl2_fSearchObject")
        Label24.Text = LocRM.GetString("Area") & ":"
        Label25.Text = LocRM.GetString("sLbl3_fSearchObject")

        btSurveyView.Text = LocRM.GetString("sLbl17_fWarningConverg") & " ->"

        gbSurveyAlert.Text = LocRM.GetString("Warning")
        btSurveyAlert.Text = LocRM.GetString("Warning")
        btSurveyEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")

        chbSurveySelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")

        Label26.Text = LocRM.GetString("sLbl2_fWarningSurvey")
        Label27.Text = LocRM.GetString("sLbl15_fWarningConverg")
        Label28.Text = LocRM.GetString("sLbl16_fWarningConverg")

        tpSurveyLimit.Text = LocRM.GetString("AboveLimitValues")
        tpSurveyMissing.Text = LocRM.GetString("sLbl7_fOverLimit")

        Label34.Text = LocRM.GetString("sLbl7_fOverLimit")
        Label35.Text = LocRM.GetString("Parameter") & ":"
        Label36.Text = LocRM.GetString("sLbl8_fOverLimit") & ":"
        btSurveySQL.Text = LocRM.GetString("sLbl9_fOverLimit")

        ' The two limit-type items are appended in this order, so Minimum has index 0 and Maximum
        ' has index 1.
        cbSurveyLimTyp.Items.Add(LocRM.GetString("Minimum"))
        cbSurveyLimTyp.Items.Add(LocRM.GetString("Maximum"))

        SurveyReadArea()

        Me.ResumeLayout()
        Me.Refresh()

        ' For readers the survey alert group is only hidden; no layout row is collapsed, unlike
        ' the first three tabs.
        If UserRole.ToLower <> "reader" Then gbSurveyAlert.Enabled = True : gbSurveyAlert.Visible = True Else gbSurveyAlert.Enabled = False : gbSurveyAlert.Visible = False

        If sLocArea <> "" Then
            For i = 0 To cbSurveyArea.Items.Count - 1
                If cbSurveyArea.Items(i).ToString = sLocArea Then
                    cbSurveyArea.SelectedItem = cbSurveyArea.Items(i)
                    cbSurveyArea.Enabled = False
                End If
            Next i
        End If

        '---Extenzometria
        tpExtensometry.Text = LocRM.GetString("sLbl1_fExtenzoEdit")

        gbExtensoAreaMonit.Text = LocRM.GetString("sLbl2_fSearchObject")
        Label29.Text = LocRM.GetString("Area") & ":"
        Label30.Text = LocRM.GetString("sLbl3_fSearchObject")

        btExtensoView.Text = LocRM.GetString("sLbl17_fWarningConverg") & " ->"

        gbExtensoAlert.Text = LocRM.GetString("Warning")
        btExtensoAlert.Text = LocRM.GetString("Warning")
        btExtensoEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")

        chbExtensoSelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")

        Label31.Text = LocRM.GetString("sLbl2_fWarningSurvey")
        Label32.Text = LocRM.GetString("sLbl15_fWarningConverg")
        Label33.Text = LocRM.GetString("sLbl16_fWarningConverg")

        tpExtensoLimit.Text = LocRM.GetString("AboveLimitValues")

        ExtensoReadArea()

        Me.ResumeLayout()
        Me.Refresh()

        If UserRole.ToLower <> "reader" Then gbExtensoAlert.Enabled = True : gbExtensoAlert.Visible = True Else gbExtensoAlert.Enabled = False : gbExtensoAlert.Visible = False

        If sLocArea <> "" Then
            For i = 0 To cbExtensoArea.Items.Count - 1
                If cbExtensoArea.Items(i).ToString = sLocArea Then
                    cbExtensoArea.SelectedItem = cbExtensoArea.Items(i)
                    cbExtensoArea.Enabled = False
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Sizes the shared ProgressBar1 from the SplitContainer of the selected tab: container width
    ''' minus splitter distance minus 25. For example, 1000 - 300 - 25 gives 675. Tab names not
    ''' listed leave the width unchanged.
    ''' </summary>
    Private Sub fOverLimit_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        Select Case TabControl2.SelectedTab.Name
            Case "tpEnviro"
                ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
                StatusStrip1.Refresh()
            Case "tpInclino"
                ProgressBar1.Width = SplitContainer2.Width - SplitContainer2.SplitterDistance - 25
                StatusStrip1.Refresh()
            Case "tpConverg"
                ProgressBar1.Width = SplitContainer3.Width - SplitContainer3.SplitterDistance - 25
                StatusStrip1.Refresh()
            Case "tpSurvey"
                ProgressBar1.Width = SplitContainer4.Width - SplitContainer4.SplitterDistance - 25
                StatusStrip1.Refresh()
            Case "tpExtensometry"
                ProgressBar1.Width = SplitContainer5.Width - SplitContainer5.SplitterDistance - 25
                StatusStrip1.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same width formula when the user drags the environment splitter; the next four
    ''' handlers do the same for the other tabs' containers.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer2_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        ProgressBar1.Width = SplitContainer2.Width - SplitContainer2.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer3_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer3.SplitterMoved
        ProgressBar1.Width = SplitContainer3.Width - SplitContainer3.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer4_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer4.SplitterMoved
        ProgressBar1.Width = SplitContainer4.Width - SplitContainer4.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer5_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer5.SplitterMoved
        ProgressBar1.Width = SplitContainer5.Width - SplitContainer5.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub


    ''' <summary>
    ''' Aborts each of the three calculation threads that has been created, so the calculations do
    ''' not keep running against a closed form. Only a Nothing check guards each call.
    ''' </summary>
    Private Sub fOverLimit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not IsNothing(thCalc) Then
            thCalc.Abort()
        End If

        If Not IsNothing(thSurveyCalc) Then
            thSurveyCalc.Abort()
        End If

        If Not IsNothing(thExtensoCalc) Then
            thExtensoCalc.Abort()
        End If

    End Sub

    '---Polohopis
    Private Sub cbArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbArea.SelectedIndexChanged
        ' Looks up the selected area in dtAreaEPSG. Single quotes are doubled for the
        ' DataTable.Select filter syntax, so an area named A'B becomes 'A''B'. The code reads the
        ' first returned row. The CRS text uses the EPSG columns, falling back to the ESRI columns
        ' when epsgE is DBNull. The monitoring types are then reloaded for the area.
        Dim drAreaEPSG As DataRow()

        If IsNothing(cbArea.SelectedItem) Then Exit Sub

        drAreaEPSG = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")

        Dim sCRS As String

        If IsDBNull(drAreaEPSG(0)("epsgE")) Then
            sCRS = "EPSG: " & drAreaEPSG(0)("esriE") & ", Description: " & drAreaEPSG(0)("esriD")
        Else
            sCRS = "EPSG: " & drAreaEPSG(0)("epsgE") & ", Description: " & drAreaEPSG(0)("epsgD")
        End If

        ReadTypMonit(cbArea.SelectedItem)
    End Sub

    ''' <summary>
    ''' Changing the monitoring type reloads both the limit types and the recipient list for the
    ''' current area and type pair. Clearing the selection does nothing.
    ''' </summary>
    Private Sub cbMonit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMonit.SelectedIndexChanged
        If IsNothing(cbMonit.SelectedItem) Then Exit Sub

        ReadLimitTypes(cbArea.SelectedItem, cbMonit.SelectedItem)
        ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
    End Sub

    ''' <summary>
    ''' Keeps the date pickers and their labels enabled only while the date filter is checked.
    ''' </summary>
    Private Sub chbDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbDate.CheckedChanged
        If chbDate.Checked Then
            dtpFrom.Enabled = True
            dtpTo.Enabled = True

            Label6.Enabled = True
            Label7.Enabled = True
        Else
            dtpFrom.Enabled = False
            dtpTo.Enabled = False

            Label6.Enabled = False
            Label7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The query needs an area; without one the click is ignored. The filter text comes from
    ''' SestavWhere.
    ''' </summary>
    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click
        If IsNothing(cbArea.SelectedItem) Then Exit Sub

        GetAboveLimitValues(SestavWhere)
    End Sub

    ''' <summary>
    ''' Sets every recipient's check box to match chbSelectAll, so unchecking it clears every
    ''' individual selection as well.
    ''' </summary>
    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged
        Dim lvItem As ListViewItem

        For Each lvItem In lvRecipients.Items
            If chbSelectAll.Checked Then
                lvItem.Checked = True
            Else
                lvItem.Checked = False
            End If
        Next
    End Sub


    ''' <summary>
    ''' Builds the warning from what the grid currently shows: the grid's DataTable is filtered to
    ''' the checked objects, copied, rendered as HTML and passed with the checked recipients to a
    ''' modal fWarningMessage. If the grid's source is not a DataTable, nothing happens.
    ''' </summary>
    Private Sub btAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAlert.Click
        Dim dtOverLimit As New DataTable
        Dim sMessage As String
        Dim lvItem As ListViewItem
        Dim lRecipients As List(Of String)
        Dim sWhere As String
        Dim drOverLimit As DataRow()
        Dim dtSendData As DataTable
        Dim sHTML As String

        dtOverLimit = TryCast(dgvMinMax.DataSource, DataTable)

        'Data tabulky 
        If IsNothing(dtOverLimit) Then Exit Sub

        '---Kontrola vybratych objektov
        If lvObjekty.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg28_fInklinoEdit"), vbExclamation, LocRM.GetString("sLbl1_fOverLimit"))
            Exit Sub
        End If

        '---Kontrola vybratych prijemcov
        If lvRecipients.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg29_fInklinoEdit"), vbExclamation, LocRM.GetString("sLbl1_fOverLimit"))
            Exit Sub
        End If

        '---Zostavenie prijemcov
        lRecipients = New List(Of String)

        ' The recipient address is read from the second column (SubItems(1)) of each checked row.
        For Each lvItem In lvRecipients.CheckedItems
            lRecipients.Add(lvItem.SubItems(1).Text)
        Next

        '---Sostavenie poziadavky
        sWhere = "In ("

        ' Builds an IN list from the object names in the first column, with single quotes doubled.
        ' For objects A and B this gives "In ('A', 'B', ".
        For Each lvItem In lvObjekty.CheckedItems
            sWhere = sWhere & "'" & lvItem.SubItems(0).Text.Replace("'", "''") & "', "
        Next

        ' Removes the final ", " and closes the list, so "In ('A', 'B', " becomes "In ('A', 'B')".
        ' The checks above guarantee at least one entry, so the trim never cuts into "In (".
        sWhere = Microsoft.VisualBasic.Left(sWhere, Microsoft.VisualBasic.Len(sWhere) - 2) & ")"

        ' Selects the rows whose Object column is in the list; objects with no rows in the grid
        ' add nothing.
        drOverLimit = dtOverLimit.Select("Object " & sWhere)

        'Vytvorenie datatabulky
        dtSendData = New DataTable

        ' Clone copies only the schema, so dtSendData starts empty with the grid's columns, and
        ' ImportRow then adds each matched row with its values.
        dtSendData = dtOverLimit.Clone

        For Each dr As DataRow In drOverLimit
            dtSendData.ImportRow(dr)
        Next

        '---Html format pre mailovu spravu
        sHTML = getHtml(dtSendData)

        Dim myNewForm As fWarningMessage
        myNewForm = New fWarningMessage(lRecipients, sHTML, True)
        myNewForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the recipient editor for the current area and monitoring type, passing empty strings
    ''' when either is unselected. The recipient list is reloaded only if the editor reports that
    ''' recipients were changed.
    ''' </summary>
    Private Sub btEditRecip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditRecip.Click
        Dim sArea As String
        Dim sMonit As String


        sArea = ""
        If Not IsNothing(cbArea.SelectedItem) Then
            sArea = cbArea.SelectedItem
        End If

        sMonit = ""
        If Not IsNothing(cbMonit.SelectedItem) Then
            sMonit = cbMonit.SelectedItem
        End If

        Dim myNewForm As fEditRecipient
        myNewForm = New fEditRecipient(sArea, sMonit)
        myNewForm.ShowDialog()

        If myNewForm.RecipientsEdited Then
            ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    '---Inklino
    Private Sub cbInclinoArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInclinoArea.SelectedIndexChanged
        ' Besides loading the monitoring types, sets the shared sLangInclino from the Lang column
        ' of the first matching area row.
        Dim drAreaEPSG As DataRow()

        If IsNothing(cbInclinoArea.SelectedItem) Then Exit Sub

        drAreaEPSG = dtAreaEPSG.Select("Area = '" & cbInclinoArea.SelectedItem.ToString.Replace("'", "''") & "'")
        sLangInclino = drAreaEPSG(0)("Lang")

        ReadTypMonitInclino(cbInclinoArea.SelectedItem)
    End Sub


    ''' <summary>
    ''' Only the recipient list is reloaded here; this tab reads no limit types when the type
    ''' changes.
    ''' </summary>
    Private Sub cbInclinoMonit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInclinoMonit.SelectedIndexChanged
        If IsNothing(cbInclinoMonit.SelectedItem) Then Exit Sub

        ReadRecipientsInclino(cbInclinoArea.SelectedItem, cbInclinoMonit.SelectedItem)
    End Sub


    ''' <summary>
    ''' Keeps the inclinometry date pickers and their labels enabled only while the date filter is
    ''' checked.
    ''' </summary>
    Private Sub chbInclinoDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbInclinoDate.CheckedChanged
        If chbInclinoDate.Checked Then
            Label21.Enabled = True
            Label20.Enabled = True
            dtpInclinoFrom.Enabled = True
            dtpInclinoTo.Enabled = True
        Else
            Label21.Enabled = False
            Label20.Enabled = False
            dtpInclinoFrom.Enabled = False
            dtpInclinoTo.Enabled = False
        End If
    End Sub

End Class
