' Computes, for one area and monitoring type, how far each survey point has moved between its
' latest zero-flagged reading and its most recent reading, checks the horizontal movement Δp
' against per-object limits, and lets the user email the points that exceed them. Load fills the
' area combo, and selecting the area loads the language, the parameter names and the monitoring
' types; FillOverviewTable then loads the limits into dtLimits. Shown, or a later cbMonit choice,
' starts SestavInput on a worker thread, which reads sArea, sMonit, lOID, dtParameters and
' dtLimits and hands its two result tables to the grids through helpers that marshal onto the UI
' thread. AccessControl then finishes on the UI thread: it names the columns, marks red, builds
' the top-ten grid and clears bNacitani, which keeps cbMonit changes from starting a second
' calculation meanwhile. btAlert turns the red rows into an HTML message, and btSurveySQL writes
' INSERT statements for the points that have no limit.
Imports esymon
Imports MySql.Data.MySqlClient
Public Class fWarningSurvey
    ''' <summary>
    ''' Returns "OK" unless FillOverviewTable found no limits for the area and type, in which case
    ''' it returns "No Limits" and the form closes itself, so a caller can read this after the form
    ''' has gone.
    ''' </summary>
    Public ReadOnly Property ErrorMessage As String
        Get
            Return sError
        End Get
    End Property

    Private sMonit As String
    ''' <summary>
    ''' Set only by the constructor; cbArea is disabled after Load, so it stays equal to the
    ''' selected area, and the queries use this field rather than the combo.
    ''' </summary>
    Private sArea As String = ""
    ''' <summary>
    ''' Optional OID list; when Nothing, every point of the type is evaluated, otherwise both
    ''' reading queries are limited to these OIDs.
    ''' </summary>
    Private lOID As List(Of Integer)
    'Variable that determines whether ComboBoxes cbArea or cbMonit are being filled by data
    Private bNacitani As Boolean = True
    ''' <summary>
    ''' One row per area and monitoring type with its projection and language; cbArea's items and
    ''' the language lookup both come from it.
    ''' </summary>
    Private dtArea As DataTable
    ''' <summary>
    ''' Suffix of the Parameter_ and OrderParam_ table names, taken from the selected area's Lang.
    ''' </summary>
    Private sLang As String
    ''' <summary>
    ''' Rows for the eight Uni_name values that ReadParameters queries; their Param_name values are
    ''' what the readings store in their Parameter column.
    ''' </summary>
    Private dtParameters As DataTable
    ''' <summary>
    ''' Limit rows for the area and type; SestavInput uses them to split points into the warning
    ''' table and the missing-limit table.
    ''' </summary>
    Private dtLimits As DataTable
    Private cColors As Color()
    ''' <summary>
    ''' Worker running SestavInput; it is aborted when the form closes.
    ''' </summary>
    Private thCalc As Threading.Thread
    ''' <summary>
    ''' Copy of the warning grid's table taken in AccessControl, and the source FillTop10Table picks
    ''' from.
    ''' </summary>
    Private dtWarningTable As DataTable
    ''' <summary>
    ''' Holds "OK" unless FillOverviewTable sets "No Limits"; Shown starts no calculation unless it
    ''' is "OK".
    ''' </summary>
    Private sError As String = "OK"

    ''' <summary>
    ''' AreaName must be one of the areas ReadArea lists, or no area gets selected. With an empty
    ''' MonitType nothing is computed on Shown, and the user picks a type in cbMonit; lOIDs limits
    ''' the evaluation to those points.
    ''' </summary>
    Sub New(AreaName As String, Optional MonitType As String = "", Optional lOIDs As List(Of Integer) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sArea = AreaName
        sMonit = MonitType
        lOID = lOIDs
    End Sub

    ''' <summary>
    ''' The order of the steps matters: the area combo must be filled and selected before the type
    ''' combo and the limits can be loaded, and the limits must be in dtLimits before Shown starts
    ''' the worker.
    ''' </summary>
    Private Sub fWarningSurvey_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReadArea()
        ' Assigning SelectedItem raises cbArea_SelectedIndexChanged at once, which loads sLang,
        ' dtParameters and the cbMonit items that the following steps rely on.
        cbArea.SelectedItem = sArea
        ' The area is fixed to the one passed in; only the monitoring type can change later.
        cbArea.Enabled = False

        Me.Text = LocRM.GetString("sLbl1_fWarningSurvey")
        gbAreaMonit.Text = LocRM.GetString("sLbl2_fSearchObject")
        Label4.Text = LocRM.GetString("Area")
        Label5.Text = LocRM.GetString("sLbl3_fSearchObject")
        Label3.Text = LocRM.GetString("sLbl2_fWarningSurvey")
        Label10.Text = LocRM.GetString("sLbl15_fWarningConverg")
        Label11.Text = LocRM.GetString("sLbl16_fWarningConverg")

        gbAlert.Text = LocRM.GetString("Warning")
        btAlert.Text = LocRM.GetString("Warning")
        btEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")
        chbSelectAll.Text = LocRM.GetString("sLbl3_fInklinoEdit")
        tpSurveyLimit.Text = LocRM.GetString("AboveLimitValues")
        tpSurveyMissing.Text = LocRM.GetString("sLbl7_fOverLimit")
        Label34.Text = LocRM.GetString("sLbl7_fOverLimit")
        Label35.Text = LocRM.GetString("Parameter") & ":"
        Label36.Text = LocRM.GetString("sLbl8_fOverLimit") & ":"
        btSurveySQL.Text = LocRM.GetString("sLbl9_fOverLimit")
        ' Minimum is added before Maximum; btSurveySQL tells the two apart by comparing the
        ' selected text with the localized Minimum string.
        cbSurveyLimTyp.Items.Add(LocRM.GetString("Minimum"))
        cbSurveyLimTyp.Items.Add(LocRM.GetString("Maximum"))

        ' This must follow the area selection above. The limits are filtered by cbMonit's
        ' selection: the type passed to the constructor, which Shown calculates, or else the
        ' single type that ReadTypMonit preselected. bNacitani is still True, so selecting it
        ' starts no calculation.
        If sMonit <> "" AndAlso cbMonit.Items.Contains(sMonit) Then cbMonit.SelectedItem = sMonit
        ' Loads dtLimits for the current area and type and binds it to the overview grid; with no
        ' limits it records "No Limits" and closes the form.
        FillOverviewTable(dgvOveview)

        Me.ResumeLayout()
        Me.Refresh()

        ' Every role except "reader", compared case-insensitively, can see and use the alert
        ' group.
        If UserRole.ToLower <> "reader" Then
            gbAlert.Enabled = True
            gbAlert.Visible = True
        Else
            gbAlert.Enabled = False
            gbAlert.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shown fires after Load, so the area, the type and the limits are already loaded; when no
    ''' type was passed, or no limits were found, the user's cbMonit choice starts the calculation
    ''' instead.
    ''' </summary>
    Private Sub fWarningSurvey_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'If predefined monitoring type of module is defined then show results
        If sMonit <> "" AndAlso sError = "OK" Then
            'Compile the recipient list
            ReadRecipients(sArea, sMonit)
            ' Set status bar to information what will program do
            myStatusLabel.Text = LocRM.GetString("sMsg1_fWarningConverg")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.WaitCursor
            ' Set before the worker starts so that cbMonit changes are ignored until AccessControl
            ' clears the flag.
            bNacitani = True

            ' The point count of the area and type only sizes the progress bar. UserName is
            ' spliced into the per-user view names because a table name can't be a parameter.
            Dim sSQL As String = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts INNER JOIN vTypMon_" & UserName & " ON Objects_pnts.Area = vTypMon_" & UserName & ".Area AND Objects_pnts.Type = vTypMon_" & UserName & ".myType WHERE Objects_pnts.Area = @Area AND Type = @Type AND FormWrite = 'fSurveyEdit';"

            Dim da As New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            da.SelectCommand.Parameters.AddWithValue("@Type", sMonit)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)
            tsProgress.Minimum = 0
            ' Each point contributes up to three zero-date rows, X, Y and Z, and the bar receives
            ' row indexes; for example 4 points give a Maximum of 12, and row indexes reach 11 at
            ' most.
            tsProgress.Maximum = dt.Rows.Count * 3
            ' The worker touches controls only through IncProgBar, ChaTeTSS, dgvRead,
            ' dgvMissingRead and AccessControl, each of which switches to the UI thread.
            thCalc = New Threading.Thread(AddressOf SestavInput)
            thCalc.Start()
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    ''' <summary>
    ''' The progress bar fills the right-hand panel less 25 pixels: a container 800 wide with the
    ''' splitter at 300 gives 475.
    ''' </summary>
    Private Sub fWarningSurvey_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim x As Integer = Me.SplitContainer1.Width - Me.SplitContainer1.SplitterDistance - 25
        tsProgress.Width = x
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Same width rule as on resize, so the bar follows the splitter.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Dim x As Integer = Me.SplitContainer1.Width - Me.SplitContainer1.SplitterDistance - 25
        tsProgress.Width = x
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Only the Load selection reaches this handler, because cbArea is disabled right afterwards.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        ' Looks up sArea rather than the selected item; the two match here, and the first matching
        ' row supplies the language because every row of an area carries its Lang.
        Dim drArea As DataRow() = dtArea.Select("Area = '" & sArea & "'")
        sLang = drArea(0)("Lang")
        ' Needs sLang from the line above to pick the language tables; it closes the form if any
        ' of the eight parameters is missing.
        ReadParameters()
        ' Refills cbMonit and preselects the type when the area has only one.
        ReadTypMonit(cbArea.SelectedItem)
    End Sub

    ''' <summary>
    ''' The flag blocks this handler while Load preselects a type and while a calculation runs, so
    ''' each calculation runs to the end before another can start.
    ''' </summary>
    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If bNacitani Then Exit Sub
        If IsNothing(cbArea.SelectedItem) = False AndAlso IsNothing(cbMonit.SelectedItem) = False Then
            ' sMonit must be updated before the thread starts, because SestavInput reads it for
            ' its queries.
            sMonit = cbMonit.SelectedItem
            'Compile the recipient list
            ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
            ' Set status bar to information what will program do
            myStatusLabel.Text = LocRM.GetString("sMsg1_fWarningConverg")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.WaitCursor
            bNacitani = True

            ' Same point count as in Shown, used only to set the progress bar's Maximum for the
            ' new type.
            Dim sSQL As String = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts INNER JOIN vTypMon_" & UserName & " ON Objects_pnts.Area = vTypMon_" & UserName & ".Area AND Objects_pnts.Type = vTypMon_" & UserName & ".myType WHERE Objects_pnts.Area = @Area AND Type = @Type AND FormWrite = 'fSurveyEdit';"

            Dim da As New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            da.SelectCommand.Parameters.AddWithValue("@Type", sMonit)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)
            tsProgress.Minimum = 0
            tsProgress.Maximum = dt.Rows.Count * 3
            thCalc = New Threading.Thread(AddressOf SestavInput)
            thCalc.Start()
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    ''' <summary>
    ''' Sorting reorders the grid rows, so the row numbers, the headers and the red marking are
    ''' applied again.
    ''' </summary>
    Private Sub dgvTop10_Sorted(sender As Object, e As EventArgs) Handles dgvTop10.Sorted
        GenerateNumOfRows(dgvTop10)
        ColumnNamingDGV(dgvTop10)
        ColorAvalues(dgvTop10)
    End Sub

    ''' <summary>
    ''' Same as the top-ten grid; this also resets the status text and cursor that a calculation may
    ''' have left.
    ''' </summary>
    Private Sub dgvWarning_Sorted(sender As Object, e As EventArgs) Handles dgvWarning.Sorted
        Cursor.Current = Cursors.WaitCursor
        GenerateNumOfRows(dgvWarning)
        ColumnNamingDGV(dgvWarning)
        ColorAvalues(dgvWarning)
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The message includes only the dgvWarning rows whose Δp cell ColorAvalues painted red, so it
    ''' reflects the grid's current marking.
    ''' </summary>
    Private Sub btAlert_Click(sender As Object, e As EventArgs) Handles btAlert.Click
        ' Checking whether the person wants to send any notices
        If lvRecipients.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg29_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fWarningSurvey"))
            Exit Sub
        End If
        ' Collect the email addresses of the checked recipients
        Dim slRecipients As New List(Of String)
        ' SubItems(1) is the Email column that ReadRecipients fills.
        For Each oItem As ListViewItem In lvRecipients.CheckedItems
            slRecipients.Add(oItem.SubItems(1).Text)
        Next
        ' Check, whether the logged user has some email adress. If so, add it to adress list
        Dim sSQL As String = "SELECT Email FROM Users WHERE User_name = @UserName;"
        Dim myCMD As New MySqlDataAdapter(sSQL, conn)
        myCMD.SelectCommand.Parameters.AddWithValue("@UserName", UserName)
        Dim dt As New DataTable
        dt.Clear()
        myCMD.Fill(dt)
        ' The logged user's own address, when set, is added so the sender also gets the message.
        If dt.Rows.Count > 0 Then
            If IsDBNull(dt.Rows(0)(0)) = False Then
                slRecipients.Add(dt.Rows(0)(0))
            End If
        End If
        ' Delete all duplicate values
        slRecipients = slRecipients.Distinct.ToList()

        ' The nine columns mirror dgvWarning's columns in the same order, because the loop below
        ' copies cells 0 to 8 by position.
        Dim dtMessage As New DataTable
        dtMessage.Clear()
        Dim column As New DataColumn
        column.ColumnName = LocRM.GetString("myObject")
        column.DataType = Type.GetType("System.String")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = LocRM.GetString("sLbl5_fWarningConverg")
        column.DataType = Type.GetType("System.DateTime")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = LocRM.GetString("sLbl5_fOverLimit")
        column.DataType = Type.GetType("System.DateTime")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Δp (mm)"
        column.DataType = Type.GetType("System.String")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = LocRM.GetString("Azimuth")
        column.DataType = Type.GetType("System.String")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Δh (mm)"
        column.DataType = Type.GetType("System.String")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "3D " & LocRM.GetString("Displacement").ToLower & " (mm)"
        column.DataType = Type.GetType("System.String")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = LocRM.GetString("LimitValue")
        column.DataType = Type.GetType("System.String")
        dtMessage.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = LocRM.GetString("Description")
        column.DataType = Type.GetType("System.String")
        dtMessage.Columns.Add(column)

        ' Cell 3 is Δp; red is the only test for whether a row goes into the message.
        For i As Integer = 0 To dgvWarning.Rows.Count - 1
            If dgvWarning.Rows(i).Cells(3).Style.BackColor = Color.Red Then
                Dim newRow As DataRow = dtMessage.NewRow
                newRow(0) = dgvWarning.Rows(i).Cells(0).Value
                newRow(1) = dgvWarning.Rows(i).Cells(1).Value
                newRow(2) = dgvWarning.Rows(i).Cells(2).Value
                newRow(3) = dgvWarning.Rows(i).Cells(3).Value
                newRow(4) = dgvWarning.Rows(i).Cells(4).Value
                newRow(5) = dgvWarning.Rows(i).Cells(5).Value
                newRow(6) = dgvWarning.Rows(i).Cells(6).Value
                newRow(7) = dgvWarning.Rows(i).Cells(7).Value
                newRow(8) = dgvWarning.Rows(i).Cells(8).Value
                dtMessage.Rows.Add(newRow)
            End If
        Next

        ' Create a HTML code of the message
        dtMessage.TableName = cbArea.SelectedItem
        Dim smessage As String = getHtml(dtMessage)
        ' The deduplicated addresses and the HTML are passed to fWarningMessage, which is shown
        ' modally.
        Dim fMessage As New fWarningMessage(slRecipients, smessage, True)
        fMessage.ShowDialog()
    End Sub

    ''' <summary>
    ''' Needs both an area and a type; the recipient list is reloaded only when the edit dialog
    ''' reports a change.
    ''' </summary>
    Private Sub btEditRecip_Click(sender As Object, e As EventArgs) Handles btEditRecip.Click
        If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then Exit Sub
        Dim fRecipEdit As New fEditRecipient(cbArea.SelectedItem, cbMonit.SelectedItem)
        fRecipEdit.ShowDialog()
        If fRecipEdit.RecipientsEdited = True Then
            ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Checking or unchecking the box sets every recipient to the same state.
    ''' </summary>
    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAll.CheckedChanged
        For Each LV As ListViewItem In lvRecipients.Items
            If chbSelectAll.Checked Then
                LV.Checked = True
            Else
                LV.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stops a running calculation so that it can't update the controls of a closed form.
    ''' </summary>
    Private Sub fWarningSurvey_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not IsNothing(thCalc) Then
            thCalc.Abort()
        End If
    End Sub

    ''' <summary>
    ''' Lists only the areas of the user's per-user view that have a monitoring type written by
    ''' fSurveyEdit; the projection columns come from left joins, so an area with an unknown
    ''' projection still appears.
    ''' </summary>
    Private Sub ReadArea()
        Dim sSQL As String = "SELECT `vUser_areas_" & UserName & "`.Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, myType AS TypMonit, Lang FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG INNER JOIN vTypMon_" & UserName & " ON `vUser_areas_" & UserName & "`.Area = vTypMon_" & UserName & ".Area WHERE FormWrite = 'fSurveyEdit' GROUP BY Area, epsgE, epsgD, esriE, esriD, myType, Lang;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        dtArea = New DataTable
        dtArea.Clear()
        da.Fill(dtArea)
        For i As Integer = 0 To dtArea.Rows.Count - 1
            cbArea.Items.Add(dtArea.Rows(i)("Area").ToString)
        Next
    End Sub

    ''' <summary>
    ''' All eight Uni_name values must be present; fewer than eight rows means one is missing, and
    ''' the form reports it and closes before Label37 is set.
    ''' </summary>
    Private Sub ReadParameters()
        Dim sSQL As String = "SELECT Parameter_" & sLang & ".PID, Param_orig, Parameter_" & sLang & ".Param_name, Uni_name, Unit_soil, Negative FROM Parameter_" & sLang & " INNER JOIN OrderParam_" & sLang & " ON Parameter_" & sLang & ".PID = OrderParam_" & sLang & ".PID WHERE Uni_name In('X_survey', 'Y_survey', 'Z_survey', 'mx_survey', 'my_survey', 'mz_survey', 'Zero_flag', 'displacement') ORDER BY Ord;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        dtParameters = New DataTable
        dtParameters.Clear()
        da.Fill(dtParameters)
        If dtParameters.Rows.Count < 8 Then
            MsgBox(LocRM.GetString("sMsg2_fSurveyEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fWarningSurvey"))
            Me.Close()
            Exit Sub
        End If
        ' Label37 shows the displacement parameter's name followed by its unit in parentheses.
        Dim drDispl() As DataRow = dtParameters.Select("Uni_name = 'displacement'")
        Label37.Text = drDispl(0)("Param_name") & " (" & drDispl(0)("Unit_soil") & ")"
    End Sub

    ''' <summary>
    ''' Lists the area's fSurveyEdit types together with their object counts; the inner join leaves
    ''' out any type that has no objects.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)
        Dim dtTypMon As New DataTable
        Dim sSQL As String = "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs FROM vTypMon_" & UserName & " INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type AND vTypMon_" & UserName & ".Area = Objects_pnts.Area WHERE vTypMon_" & UserName & ".Area = @Area AND FormWrite = 'fSurveyEdit'" &
        "GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"
        dtTypMon = New DataTable
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dtTypMon)
        ' The selection is cleared before the items, so no stale type stays selected while the
        ' list is rebuilt.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        For i As Integer = 0 To dtTypMon.Rows.Count - 1
            cbMonit.Items.Add(dtTypMon.Rows(i)("myType"))
        Next
        ' With exactly one type it is preselected and the combo is locked; with two or more the
        ' user chooses, and with none the combo stays empty.
        If dtTypMon.Rows.Count = 1 Then
            cbMonit.SelectedItem = dtTypMon.Rows(0)("myType")
            cbMonit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the recipient list for the area and type; Clear also removes the columns, which is
    ''' why they are added again on every call.
    ''' </summary>
    Private Sub ReadRecipients(sArea As String, sType As String)
        Dim sSQL As String = "SELECT AlertRecipients.Name, AlertRecipients.Email FROM AlertRecipients WHERE AlertRecipients.Area = @Area AND AlertRecipients.TypMon = @TypMon;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@TypMon", sType)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        Dim smallImageList As New ImageList
        Dim largeImageList As New ImageList
        lvRecipients.Clear()
        lvRecipients.View = View.Details
        lvRecipients.LabelEdit = False
        lvRecipients.AllowColumnReorder = True
        lvRecipients.CheckBoxes = True
        lvRecipients.FullRowSelect = True
        lvRecipients.GridLines = True
        lvRecipients.SmallImageList = smallImageList
        lvRecipients.LargeImageList = largeImageList
        lvRecipients.MultiSelect = True
        ' Add columns
        lvRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvRecipients.Columns.Add("Email")
        ' Each recipient becomes an unchecked item, with the name as its text and the email as its
        ' first subitem.
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim myListItem As New ListViewItem(dt.Rows(i)("Name").ToString())
                Dim myListSubItem As ListViewItem.ListViewSubItem = New ListViewItem.ListViewSubItem()
                myListSubItem.Text = dt.Rows(i)("Email")
                myListItem.SubItems.Add(myListSubItem)
                lvRecipients.Items.AddRange(New ListViewItem() {myListItem})
            Next
        End If
        'Automatic ListView columns size change based on the column header length
        lvRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    ''' <summary>
    ''' Limit_type is matched against the selected monitoring type. The grid shows OID, the object
    ''' name at column 1 and the Max limit at column 2.
    ''' </summary>
    Private Sub FillOverviewTable(dgv As DataGridView)
        'Creation of limits for the object selection
        Dim sSQL As String = "SELECT OID, Short_name, Max FROM ParamObjectLimit WHERE Area = @Area AND Limit_type = @LimitType;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        da.SelectCommand.Parameters.AddWithValue("@LimitType", cbMonit.SelectedItem)
        dtLimits = New DataTable
        dtLimits.Clear()
        da.Fill(dtLimits)
        ' With no limits the error is recorded for Shown and ErrorMessage, and the form closes.
        If dtLimits.Rows.Count = 0 Then
            sError = "No Limits"
            Me.Close()
        End If

        dgv.DataSource = dtLimits
        dgv.Columns(1).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(2).HeaderText = LocRM.GetString("LimitValue")
        dgv.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It loads each point's X, Y and Z at its latest zero-flagged date
    ''' and at its latest date, computes Δp, azimuth, Δh and 3D movement, splits the points by
    ''' whether dtLimits has a row for them, and hands both tables to the UI thread.
    ''' </summary>
    Private Function SestavInput() As DataTable
        Dim drFind() As DataRow

        ' The readings store each parameter under its Param_name, so these names are the values
        ' the queries and the loop match against.
        drFind = dtParameters.Select("Uni_name = 'X_survey'")
        Dim sColumnX As String = drFind(0)("Param_name")
        drFind = dtParameters.Select("Uni_name = 'Y_survey'")
        Dim sColumnY As String = drFind(0)("Param_name")
        drFind = dtParameters.Select("Uni_name = 'Z_survey'")
        Dim sColumnZ As String = drFind(0)("Param_name")
        drFind = dtParameters.Select("Uni_name = 'Zero_flag'")
        Dim sColumnZero_flag As String = drFind(0)("Param_name")
        Dim sObjSelect As String = ""
        ' For OIDs 5 and 8 this builds "AND vSampleValue_<user>.OID In (5, 8) "; Left drops the
        ' trailing comma and space before the closing bracket.
        If IsNothing(lOID) = False Then
            sObjSelect = "AND vSampleValue_" & UserName & ".OID In ("
            For Each iOID As Integer In lOID
                sObjSelect &= iOID & ", "
            Next
            sObjSelect = Strings.Left(sObjSelect, Len(sObjSelect) - 2) & ") "
        End If
        ' FirstDate holds, for each OID, the latest date on which the Zero_flag parameter equals
        ' 1; the outer query returns X, Y and Z at that date. A point that has never been
        ' zero-flagged isn't returned, so it appears in neither result table.
        Dim sSQL As String = "SELECT vSampleValue_" & UserName & ".SID, vSampleValue_" & UserName & ".OID, vSampleValue_" &
        UserName & ".Object, vSampleValue_" & UserName & ".myDate, vSampleValue_" & UserName & ".myType, vSampleValue_" & UserName & ".Area, vSampleValue_" &
        UserName & ".Parameter, vSampleValue_" & UserName & ".ValPar, Objects_pnts.Tube, Objects_pnts.Mouth, Objects_pnts.MetricPoint FROM vSampleValue_" &
        UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName &
        ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType INNER JOIN Objects_pnts ON vSampleValue_" & UserName & ".OID = Objects_pnts.OID" &
        ", (SELECT OID, Max(myDate) AS Prvni, Parameter, ValPar FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName &
        ".Area = vTypMon_" & UserName & ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType WHERE vTypMon_" & UserName & ".FormWrite = 'fSurveyEdit' AND Parameter = @ZeroFlag AND ValPar = 1 AND vSampleValue_" &
        UserName & ".Area = @Area AND vSampleValue_" & UserName & ".myType = @Monit " & sObjSelect & "GROUP BY OID, Parameter, ValPar) AS FirstDate WHERE (vTypMon_" & UserName &
        ".FormWrite = 'fSurveyEdit') AND (vSampleValue_" & UserName & ".Parameter = @ParX OR vSampleValue_" & UserName &
        ".Parameter = @ParY OR vSampleValue_" & UserName & ".Parameter = @ParZ" &
        ") AND vSampleValue_" & UserName & ".myDate = FirstDate.Prvni AND vSampleValue_" & UserName &
        ".OID = FirstDate.OID ORDER BY vSampleValue_" & UserName & ".Object, vSampleValue_" & UserName & ".myDate;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@ZeroFlag", sColumnZero_flag)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Monit", sMonit)
        da.SelectCommand.Parameters.AddWithValue("@ParX", sColumnX)
        da.SelectCommand.Parameters.AddWithValue("@ParY", sColumnY)
        da.SelectCommand.Parameters.AddWithValue("@ParZ", sColumnZ)
        Dim dtFirst As New DataTable
        dtFirst.Clear()
        da.Fill(dtFirst)
        ' Sorted by object and OID, so the rows of one point are consecutive even when two points
        ' share a name.
        dtFirst.DefaultView.Sort = "Object, OID, myDate"
        ' ToTable turns the view's sort into the actual row order that the index-based loop below
        ' relies on.
        dtFirst = dtFirst.DefaultView.ToTable()

        ' The LastDate subquery takes each OID's latest date for any parameter. A coordinate
        ' missing on that date stays NaN below, and so do the displacements that need it.
        sSQL = "SELECT vSampleValue_" & UserName & ".SID, vSampleValue_" & UserName & ".OID, vSampleValue_" &
        UserName & ".Object, vSampleValue_" & UserName & ".myDate, vSampleValue_" & UserName & ".myType, vSampleValue_" & UserName & ".Area, vSampleValue_" &
        UserName & ".Parameter, vSampleValue_" & UserName & ".ValPar, Objects_pnts.Tube, Objects_pnts.Mouth, Objects_pnts.MetricPoint FROM vSampleValue_" &
        UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName &
        ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType INNER JOIN Objects_pnts ON vSampleValue_" & UserName & ".OID = Objects_pnts.OID" &
        ", (SELECT OID, Max(myDate) AS Posledni FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName &
        ".Area = vTypMon_" & UserName & ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType WHERE vTypMon_" & UserName & ".FormWrite = " &
        "'fSurveyEdit' AND vSampleValue_" & UserName & ".Area = @Area AND vSampleValue_" & UserName & ".myType = @Monit " & sObjSelect &
        "GROUP BY OID) AS LastDate WHERE vTypMon_" & UserName & ".FormWrite = 'fSurveyEdit' AND (vSampleValue_" & UserName & ".Parameter = @ParX" &
        " OR vSampleValue_" & UserName & ".Parameter = @ParY OR vSampleValue_" & UserName & ".Parameter = @ParZ) AND vSampleValue_" &
        UserName & ".myDate = LastDate.Posledni AND vSampleValue_" & UserName & ".OID = LastDate.OID ORDER BY vSampleValue_" & UserName & ".Object, vSampleValue_" &
        UserName & ".myDate;"

        ' The same parameters as the first query except @ZeroFlag, which this query doesn't use.
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Monit", sMonit)
        da.SelectCommand.Parameters.AddWithValue("@ParX", sColumnX)
        da.SelectCommand.Parameters.AddWithValue("@ParY", sColumnY)
        da.SelectCommand.Parameters.AddWithValue("@ParZ", sColumnZ)
        Dim dtLast As New DataTable
        dtLast.Clear()
        da.Fill(dtLast)

        ' The order of these nine columns is fixed: ColumnNamingDGV names them by position,
        ' ColorAvalues reads cells 3 and 7, and btAlert copies cells 0 to 8; Warn_status, column
        ' 7, receives the limit value.
        Dim dtWarnTable As New DataTable
        dtWarnTable.Clear()
        Dim column As New DataColumn
        column.ColumnName = "Point"
        column.DataType = Type.GetType("System.String")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Install_date"
        column.DataType = Type.GetType("System.DateTime")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Last_meas_date"
        column.DataType = Type.GetType("System.DateTime")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Delta_p"
        column.DataType = Type.GetType("System.Double")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Azimuth"
        column.DataType = Type.GetType("System.Double")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Delta_h"
        column.DataType = Type.GetType("System.Double")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Delta_3D"
        column.DataType = Type.GetType("System.Double")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Warn_status"
        column.DataType = Type.GetType("System.String")
        dtWarnTable.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Description"
        column.DataType = Type.GetType("System.String")
        dtWarnTable.Columns.Add(column)

        ' Points that have no limit row; the third column starts empty for the user to type a
        ' limit into, which btSurveySQL then reads.
        Dim dtSurveyMiss As New DataTable
        dtSurveyMiss.Clear()
        column = New DataColumn
        column.ColumnName = "OID"
        column.DataType = Type.GetType("System.Double")
        dtSurveyMiss.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = LocRM.GetString("myName")
        column.DataType = Type.GetType("System.String")
        dtSurveyMiss.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = LocRM.GetString("LimitValue")
        column.DataType = Type.GetType("System.String")
        dtSurveyMiss.Columns.Add(column)

        ' The rows of one point at its zero date are consecutive. A point is handled at its first
        ' row, which also supplies the OID, name and date.
        For i As Integer = 0 To dtFirst.Rows.Count - 1
            ' Skips every row after the first of a point, since the inner loop already handled
            ' them.
            If i > 0 AndAlso dtFirst.Rows(i)("OID").Equals(dtFirst.Rows(i - 1)("OID")) Then Continue For
            ' A coordinate missing from the zero reading stays NaN, and so do the displacements
            ' that need it.
            Dim dX As Double = Double.NaN, dY As Double = Double.NaN, dZ As Double = Double.NaN
            ' The bound keeps i + j within the table; for 7 rows and i = 5, j runs over 0 and 1
            ' unless the OID changes first.
            For j As Integer = 0 To dtFirst.Rows.Count - 1 - i
                If Not dtFirst.Rows(i + j)("OID").Equals(dtFirst.Rows(i)("OID")) Then Exit For
                ' A row whose parameter matches none of the three names leaves all coordinates
                ' unchanged.
                If CBool(dtFirst.Rows(i + j)("Parameter") = sColumnX) = True Then
                    dX = dtFirst.Rows(i + j)("ValPar")
                ElseIf CBool(dtFirst.Rows(i + j)("Parameter") = sColumnY) = True Then
                    dY = dtFirst.Rows(i + j)("ValPar")
                ElseIf CBool(dtFirst.Rows(i + j)("Parameter") = sColumnZ) = True Then
                    dZ = dtFirst.Rows(i + j)("ValPar")
                End If
            Next
            ' The same OID's latest X, Y and Z come from dtLast; a coordinate without a row
            ' becomes NaN.
            Dim drDispFirstX() As DataRow = dtLast.Select("OID = '" & dtFirst.Rows(i)("OID") & "' AND Parameter = '" & sColumnX & "'")
            Dim dXlast As Double = If(drDispFirstX.Length > 0, CDbl(drDispFirstX(0)("ValPar")), Double.NaN)
            Dim drDispFirstY() As DataRow = dtLast.Select("OID = '" & dtFirst.Rows(i)("OID") & "' AND Parameter = '" & sColumnY & "'")
            Dim dYlast As Double = If(drDispFirstY.Length > 0, CDbl(drDispFirstY(0)("ValPar")), Double.NaN)
            Dim drDispFirstZ() As DataRow = dtLast.Select("OID = '" & dtFirst.Rows(i)("OID") & "' AND Parameter = '" & sColumnZ & "'")
            Dim dZlast As Double = If(drDispFirstZ.Length > 0, CDbl(drDispFirstZ(0)("ValPar")), Double.NaN)
            ' The multiplication by 1000 gives the millimetres shown in the headers, rounded to
            ' whole numbers: zero X 100.000, Y 50.000 and latest X 100.003, Y 50.004 give the root
            ' of 0.000009 + 0.000016, which is 0.005, so 5.
            Dim dDeltaP As Double = Math.Round(((dX - dXlast) ^ 2 + (dY - dYlast) ^ 2) ^ 0.5 * 1000, 0)
            ' Δh is signed as zero minus latest, so a Z that rises from 10.000 to 10.002 gives -2.
            Dim dDeltaH As Double = Math.Round((dZ - dZlast) * 1000, 0)
            ' Adds the vertical difference under the same root: horizontal 3 and 4 with a vertical
            ' 12 give 13.
            Dim dDeltaABS As Double = Math.Round(((dX - dXlast) ^ 2 + (dY - dYlast) ^ 2 + (dZ - dZlast) ^ 2) ^ 0.5 * 1000, 0)

            ' This is the bearing of the (zero − latest) vector, clockwise from the +Y axis, in
            ' degrees 0–360. Atan of the absolute ratio gives a first-quadrant angle, and each
            ' case shifts it into its quadrant: ΔX = 1, ΔY = 1 gives 45; ΔX = 1, ΔY = -1 gives
            ' 135; ΔX = -1, ΔY = -1 gives 225; ΔX = -1, ΔY = 1 gives 315. No movement reports 0,
            ' the same as due +Y. A NaN displacement matches no case and leaves dAzimuth NaN.
            Dim dAzimuth As Double = Double.NaN
            Select Case True
                Case (dX - dXlast) = 0 And (dY - dYlast) > 0
                    dAzimuth = 0
                Case (dX - dXlast) = 0 And (dY - dYlast) < 0
                    dAzimuth = 180
                Case (dX - dXlast) > 0 And (dY - dYlast) = 0
                    dAzimuth = 90
                Case (dX - dXlast) < 0 And (dY - dYlast) = 0
                    dAzimuth = 270
                Case (dX - dXlast) = 0 And (dY - dYlast) = 0
                    dAzimuth = 0
                Case (dX - dXlast) > 0 And (dY - dYlast) > 0
                    dAzimuth = Math.Abs(Math.Atan((dX - dXlast) / (dY - dYlast))) * 180 / Math.PI
                Case (dX - dXlast) < 0 And (dY - dYlast) > 0
                    dAzimuth = 360 - Math.Abs(Math.Atan((dX - dXlast) / (dY - dYlast))) * 180 / Math.PI
                Case (dX - dXlast) > 0 And (dY - dYlast) < 0
                    dAzimuth = 180 - Math.Abs(Math.Atan((dX - dXlast) / (dY - dYlast))) * 180 / Math.PI
                Case (dX - dXlast) < 0 And (dY - dYlast) < 0
                    dAzimuth = 180 + Math.Abs(Math.Atan((dX - dXlast) / (dY - dYlast))) * 180 / Math.PI
            End Select

            ' The latest-measurement date is taken from any of the point's rows at that date.
            Dim drLast() As DataRow = dtLast.Select("OID = '" & dtFirst.Rows(i)("OID") & "'")
            ' Without any latest rows the last-measurement date stays DBNull.
            Dim dLastMeas As Object = If(drLast.Length > 0, drLast(0)("myDate"), DBNull.Value)
            ' A point without a limit row goes to the missing-limit table, and one with a limit
            ' row goes to the warning table; only the first limit row is used.
            Dim drLimits() As DataRow = dtLimits.Select("OID =  '" & dtFirst.Rows(i)("OID") & "'")
            If drLimits.Length = 0 Then
                Dim newSurvMissRow As DataRow = dtSurveyMiss.NewRow()
                newSurvMissRow(0) = dtFirst.Rows(i)("OID")
                newSurvMissRow(1) = dtFirst.Rows(i)("Object")
                dtSurveyMiss.Rows.Add(newSurvMissRow)
            Else
                Dim newRow As DataRow = dtWarnTable.NewRow
                newRow(0) = dtFirst.Rows(i)("Object")
                newRow(1) = dtFirst.Rows(i)("myDate")
                newRow(2) = dLastMeas
                newRow(3) = dDeltaP
                newRow(4) = dAzimuth
                newRow(5) = dDeltaH
                newRow(6) = dDeltaABS
                ' A null Max is kept as DBNull, so ColorAvalues never marks that row.
                If IsDBNull(drLimits(0)("Max")) Then
                    newRow(7) = DBNull.Value
                Else
                    newRow(7) = drLimits(0)("Max")
                End If
                dtWarnTable.Rows.Add(newRow)
            End If

            ' The bar receives the row index, which grows by the rows of each point. The Maximum
            ' of point count × 3, set before the thread started, keeps it in range as long as each
            ' point has at most three rows.
            IncProgBar(tsProgress, i)
        Next
        ' Marks all the added rows as unchanged before the tables are bound.
        dtWarnTable.AcceptChanges()
        dtSurveyMiss.AcceptChanges()

        ' Both helpers bind on the UI thread, waiting until the binding is done.
        dgvRead(dgvWarning, dtWarnTable)
        dgvMissingRead(dgvSurveyMissing, dtSurveyMiss)

        ' Sets the bar back to zero once every point has been processed.
        IncProgBar(tsProgress, 0)
        ChaTeTSS(StatusStrip1, LocRM.GetString("Ready"))

        ' Finishes on the UI thread: formatting, colouring, the top-ten grid and clearing
        ' bNacitani.
        AccessControl()
        ' The result is also bound to dgvWarning; AccessControl reads the table from there.
        Return dtWarnTable
    End Function

    ''' <summary>
    ''' Expects the nine columns of the warning table in their fixed order; it serves both
    ''' dgvWarning and dgvTop10.
    ''' </summary>
    Private Sub ColumnNamingDGV(dgv As DataGridView)
        dgv.Columns(0).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(1).HeaderText = LocRM.GetString("sLbl5_fWarningConverg")
        dgv.Columns(2).HeaderText = LocRM.GetString("sLbl5_fOverLimit")
        dgv.Columns(3).HeaderText = "Δp (mm)"
        dgv.Columns(4).HeaderText = LocRM.GetString("Azimuth") & " (°)"
        dgv.Columns(5).HeaderText = "Δh (mm)"
        dgv.Columns(6).HeaderText = "3D " & LocRM.GetString("Displacement").ToLower & " (mm)"
        dgv.Columns(7).HeaderText = LocRM.GetString("LimitValue")
        dgv.Columns(8).HeaderText = LocRM.GetString("Description")
        For i As Integer = 0 To dgv.Columns.Count - 1
            dgv.Columns(i).ReadOnly = True
        Next
    End Sub

    ''' <summary>
    ''' Resets the cell styles, unbinds the grid and removes its rows and columns, then binds a new
    ''' table that holds at most ten rows of dtWarningTable in descending Δp order.
    ''' </summary>
    Private Sub FillTop10Table(dgv As DataGridView)
        'Clear the datagridview for fill in new data for mapping
        VycistitDGV(dgv)
        dgv.DataSource = Nothing
        dgv.Rows.Clear()
        dgv.Columns.Clear()
        dgv.Invalidate()
        dgv.Refresh()

        'Select the top 10 most changing points from the warning table
        Dim dtTmp2 As DataTable = dtWarningTable.Copy
        ' Clone copies the schema without rows, so ImportRow keeps every column of the warning
        ' table.
        Dim dtTmp10 As DataTable = dtWarningTable.Clone
        Dim drTmp() As DataRow = dtWarningTable.Select("", "Delta_p DESC")
        ' At most ten rows are taken: with 4 rows, X becomes 3 and all 4 are copied. With no rows
        ' X is -1 and nothing is copied.
        Dim X As Integer = 9
        If X > dtTmp2.Rows.Count - 1 Then
            X = dtTmp2.Rows.Count - 1
        End If
        For j As Integer = 0 To X
            dtTmp10.ImportRow(drTmp(j))
        Next
        dgv.DataSource = dtTmp10
    End Sub

    ''' <summary>
    ''' Sets every cell's background to white and clears its tooltip, removing the red marks before
    ''' the grid is rebound.
    ''' </summary>
    Private Sub VycistitDGV(dgv As DataGridView)
        For i As Integer = 0 To dgv.Columns.Count - 1
            For j As Integer = 0 To dgv.Rows.Count - 1
                dgv.Rows(j).Cells(i).Style.BackColor = Color.White
                dgv.Rows(j).Cells(i).ToolTipText = ""
            Next
        Next
        dgv.Refresh()
    End Sub

    ''' <summary>
    ''' Only ever sets red, so any earlier marking stays until the grid is cleared or rebound.
    ''' </summary>
    Private Sub ColorAvalues(dgv As DataGridView)
        For i As Integer = 0 To dgv.Rows.Count - 1
            ' Both values are compared as Double, so a Δp of 5 is above a limit of 4.6. Only a
            ' strictly greater value is marked red, and a row with no limit never.
            If Not IsDBNull(dgv.Rows(i).Cells(7).Value) AndAlso checkSituation(dgv.Rows(i).Cells(3).Value, ">", dgv.Rows(i).Cells(7).Value) = True Then
                dgv.Rows(i).Cells(3).Style.BackColor = Color.Red
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any operator other than "&gt;", "&lt;" or "=" returns False; a NaN operand makes every
    ''' comparison False.
    ''' </summary>
    Private Function checkSituation(val1 As Double, inputOperator As String, val2 As Double) As Boolean
        Select Case inputOperator
            Case ">"
                Return val1 > val2
            Case "<"
                Return val1 < val2
            Case "="
                Return val1 = val2
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Steps along a line in RGB space from source toward target: for black to R 30, G 0, B 40 the
    ''' distance is 50, and with an increment of 10 it returns six colours, from black through R 6,
    ''' B 8 up to R 30, B 40.
    ''' </summary>
    Public Shared Function GetColorSequence(source As Color, target As Color, increment As Integer) As Color()
        Dim lst As New List(Of Color)

        Dim azimuth As Double = GetAzimuthTo(source, target)
        Dim elevation As Double = GetElevationTo(source, target)
        Dim distance As Double = GetDistance(source, target)

        For i As Integer = 0 To CInt(distance) Step increment
            lst.Add(GetColorFrom(source, azimuth, elevation, i))
        Next

        Return lst.ToArray()
    End Function

    ''' <summary>
    ''' Moves distance units away from source in the given direction, sets any NaN offset to 0 and
    ''' clamps each channel to 0–255; CInt rounds to the nearest whole number, sending halves to the
    ''' even one.
    ''' </summary>
    Public Shared Function GetColorFrom(source As Color, azimuth As Double, elevation As Double, distance As Double) As Color
        Dim dr = distance * Math.Cos(azimuth) * Math.Cos(elevation)
        Dim dg = distance * Math.Sin(elevation)
        Dim db = distance * Math.Sin(azimuth) * Math.Cos(elevation)

        If Double.IsNaN(dr) Then dr = 0
        If Double.IsNaN(dg) Then dg = 0
        If Double.IsNaN(db) Then db = 0

        Return Color.FromArgb(
            CInt(Math.Max(Math.Min(CDbl(source.R) + dr, 255), 0)),
            CInt(Math.Max(Math.Min(CDbl(source.G) + dg, 255), 0)),
            CInt(Math.Max(Math.Min(CDbl(source.B) + db, 255), 0))
           )
    End Function

    ''' <summary>
    ''' Euclidean distance between the colours' RGB values, for example 50 between black and R 30, G
    ''' 0, B 40.
    ''' </summary>
    Public Shared Function GetDistance(source As Color, target As Color) As Double
        Dim r As Double = CDbl(target.R) - CDbl(source.R)
        r *= r

        Dim g As Double = CDbl(target.G) - CDbl(source.G)
        g *= g

        Dim b As Double = CDbl(target.B) - CDbl(source.B)
        b *= b

        Return Math.Sqrt(r + g + b)
    End Function

    ''' <summary>
    ''' The direction in the red–blue plane, measured from the red axis toward blue.
    ''' </summary>
    Protected Shared Function GetAzimuthTo(source As Color, target As Color) As Double
        Return WrapAngle(Math.Atan2(CDbl(target.B) - CDbl(source.B), CDbl(target.R) - CDbl(source.R)))
    End Function

    ''' <summary>
    ''' The green difference is set against a fixed 255 rather than the red–blue distance: a green
    ''' difference of 255 gives π/4, and 0 gives 0.
    ''' </summary>
    Protected Shared Function GetElevationTo(source As Color, target As Color) As Double
        Return WrapAngle(Math.Atan2(CDbl(target.G) - CDbl(source.G), 255))
    End Function

    ''' <summary>
    ''' Brings an angle into the range from -π to π; Atan2 already returns values in that range, so
    ''' for these callers the loops don't run.
    ''' </summary>
    Protected Shared Function WrapAngle(radians As Double) As Double
        While radians < -Math.PI
            radians += 2 * Math.PI
        End While

        While radians > Math.PI
            radians -= 2 * Math.PI
        End While

        Return radians
    End Function

    ''' <summary>
    ''' From another thread it re-invokes itself on the bar's thread through the delegate and waits;
    ''' the value must lie between Minimum and Maximum, or ProgressBar throws.
    ''' </summary>
    Public Shared Sub IncProgBar(ctrl As Object, value As Integer)
        Dim strip = CType(ctrl, ToolStripProgressBar)
        If strip.ProgressBar.InvokeRequired Then
            Dim I As New IncreaseProgressBar(AddressOf IncProgBar)
            strip.ProgressBar.Invoke(I, ctrl, value)
        Else
            strip.ProgressBar.Value = value
        End If
    End Sub
    ''' <summary>
    ''' Matches IncProgBar's signature so IncProgBar can re-invoke itself through it.
    ''' </summary>
    Public Delegate Sub IncreaseProgressBar(ctrl As Object, value As Integer)

    ''' <summary>
    ''' Passing the Text property ByRef to InlineAssignHelper makes VB write the value back after
    ''' the call, so the lambda performs the assignment on the UI thread; the status item is found
    ''' by its name, "myStatusLabel".
    ''' </summary>
    Public Shared Sub ChaTeTSS(ctrl As System.Windows.Forms.StatusStrip, text As String)
        If ctrl.InvokeRequired Then
            ctrl.Invoke(New MethodInvoker(Function() InlineAssignHelper(ctrl.Items.Item("myStatusLabel").Text, text)))
        Else
            ctrl.Items.Item("myStatusLabel").Text = text
        End If
    End Sub
    Public Delegate Sub ChangeTextTSS(ctrl As System.Windows.Forms.StatusStrip, text As String)

    ''' <summary>
    ''' Binds the warning table to the grid on the grid's thread, with the same ByRef write-back as
    ''' ChaTeTSS.
    ''' </summary>
    Public Shared Sub dgvRead(ctrl As System.Windows.Forms.DataGridView, dTable As System.Data.DataTable)
        If ctrl.InvokeRequired Then
            ctrl.Invoke(New MethodInvoker(Function() InlineAssignHelper(ctrl.DataSource, dTable)))
        Else
            ctrl.DataSource = dTable
        End If
    End Sub
    Public Delegate Sub DgvWarnTblRead(ctrl As System.Windows.Forms.DataGridView, dtable As System.Data.DataTable)

    ''' <summary>
    ''' Same as dgvRead, for the grid of points that have no limit.
    ''' </summary>
    Public Shared Sub dgvMissingRead(ctrl As System.Windows.Forms.DataGridView, dTable As System.Data.DataTable)
        If ctrl.InvokeRequired Then
            ctrl.Invoke(New MethodInvoker(Function() InlineAssignHelper(ctrl.DataSource, dTable)))
        Else
            ctrl.DataSource = dTable
        End If
    End Sub

    ''' <summary>
    ''' Assigns and returns the value, which lets an assignment serve as the expression of a
    ''' single-line lambda.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Called from the worker, it re-invokes itself on the UI thread and then does all the grid
    ''' formatting there.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            dtWarningTable = New DataTable
            ' The copy keeps the top-ten selection apart from the bound table that the user can
            ' sort.
            dtWarningTable = TryCast(dgvWarning.DataSource, DataTable).Copy
            GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)
            If dtWarningTable Is Nothing Then
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                bNacitani = False
            Else
                FillTop10Table(dgvTop10)
                GenerateNumOfRows(dgvTop10)
                ColumnNamingDGV(dgvTop10)
                ColorAvalues(dgvTop10)
                ' The missing-limits tab is selected while its grid is formatted, and then the
                ' limits tab is selected again so that it is the one left showing.
                If Not IsNothing(dgvSurveyMissing.DataSource) Then
                    TabControl1.SelectTab(tpSurveyMissing)
                    GenerateNumOfRows(dgvSurveyMissing)
                    dgvSurveyMissing.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                    dgvSurveyMissing.Columns(0).ReadOnly = True
                    dgvSurveyMissing.Columns(1).ReadOnly = True
                    TabControl1.SelectTab(tpSurveyLimit)
                End If
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                ' Clearing the flag lets a new cbMonit choice start the next calculation.
                bNacitani = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a heading with the table name, and when there are rows, a table with nine fixed
    ''' captions followed by each row's values in column order. An empty table gives the heading
    ''' alone, and any exception gives Nothing.
    ''' </summary>
    Public Shared Function getHtml(dt As DataTable) As String
        Try
            Dim sHtml As String = "<font>" & LocRM.GetString("sMsg6_fWarningConverg") & " " & dt.TableName & ": </font><br><br>"
            If dt.Rows.Count = 0 Then
                Return sHtml
            End If
            Dim sTableStart As String = "<table style=""border-collapse:collapse; text-align:center;"" >"
            Dim sTableEnd As String = "</table>"
            Dim sHeaderStart As String = "<tr style =""background-color:#6FA1D2; color:#ffffff;"">"
            Dim sHeaderEnd As String = "</tr>"
            Dim sRowStart As String = "<tr style =""color:#555555;"">"
            Dim sRowEnd As String = "</tr>"
            Dim sTdStart As String = "<td style="" border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;"">"
            Dim sTdEnd As String = "</td>"
            sHtml &= sTableStart
            sHtml &= sHeaderStart
            sHtml = sHtml & sTdStart & LocRM.GetString("myObject") & sTdEnd
            sHtml = sHtml & sTdStart & LocRM.GetString("sLbl5_fWarningConverg") & sTdEnd
            sHtml = sHtml & sTdStart & LocRM.GetString("sLbl5_fOverLimit") & sTdEnd
            sHtml = sHtml & sTdStart & "Δp (mm)" & sTdEnd
            sHtml = sHtml & sTdStart & LocRM.GetString("Azimuth") & sTdEnd
            sHtml = sHtml & sTdStart & "Δh (mm)" & sTdEnd
            sHtml = sHtml & sTdStart & "3D " & LocRM.GetString("Displacement").ToLower & " (mm)" & sTdEnd
            sHtml = sHtml & sTdStart & LocRM.GetString("LimitValue") & sTdEnd
            sHtml = sHtml & sTdStart & LocRM.GetString("Description") & sTdEnd
            sHtml &= sHeaderEnd
            ' Values are written by column position, so the input must keep the dtMessage column
            ' order that the captions follow.
            For Each row As DataRow In dt.Rows
                sHtml &= sRowStart
                For i As Integer = 0 To dt.Columns.Count - 1
                    sHtml = sHtml & sTdStart & row(i) & sTdEnd
                Next
                sHtml &= sRowEnd
            Next
            sHtml &= sTableEnd
            Return sHtml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes INSERT statements into the text box without running them, one for each missing-limit
    ''' row whose third column holds a numeric value; rows with no value or a non-numeric one are
    ''' skipped.
    ''' </summary>
    Private Sub btSurveySQL_Click(sender As Object, e As EventArgs) Handles btSurveySQL.Click
        rtbSurveySQL.Text = ""
        If IsNothing(dgvSurveyMissing.DataSource) = True Then Exit Sub
        Dim dtSurvey As DataTable = TryCast(dgvSurveyMissing.DataSource, DataTable)
        If IsNothing(dtSurvey) OrElse dtSurvey.Rows.Count = 0 Then Exit Sub
        If IsNothing(cbSurveyLimTyp.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg6_fOverLimit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fWarningSurvey"))
            Exit Sub
        End If
        Dim sSQL As String
        ' Each limit is stored under the displacement parameter's PID and name.
        Dim drDispl() As DataRow = dtParameters.Select("Uni_name = 'displacement'")
        Dim iPID As Integer = drDispl(0)("PID")
        Dim sParamName As String = drDispl(0)("Param_name")
        For Each drWarn As DataRow In dtSurvey.Rows
            If IsNothing(drWarn(2)) = False AndAlso IsNumeric(drWarn(2)) = True Then
                ' Minimum puts the value in Min with Max null, and otherwise it goes in Max with
                ' Min null; for OID 12 named P1 with 25 under Maximum, the values end with 12,
                ' 'P1', null, the area, the type, null, 25.
                If cbSurveyLimTyp.SelectedItem = LocRM.GetString("Minimum") Then
                    sSQL = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max) VALUES (" &
                iPID & ", '" & sParamName & "', " & drWarn(0) & ", '" &
                drWarn(1) & "', null, '" & cbArea.SelectedItem & "', '" &
                cbMonit.SelectedItem & "', " & drWarn(2) & ", null);"
                Else
                    sSQL = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max) VALUES (" &
                    iPID & ", '" & sParamName & "', " & drWarn(0) & ", '" &
                    drWarn(1) & "', null, '" & cbArea.SelectedItem & "', '" &
                    cbMonit.SelectedItem & "', null, " & drWarn(2) & ");"
                End If

                ' The first statement goes in without a leading line break, and each later one on
                ' a new line.
                If rtbSurveySQL.TextLength = 0 Then
                    rtbSurveySQL.Text = sSQL
                Else
                    rtbSurveySQL.Text = rtbSurveySQL.Text & vbNewLine & sSQL
                End If
            End If

        Next
    End Sub
End Class
