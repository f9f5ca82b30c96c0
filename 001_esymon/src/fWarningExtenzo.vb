' Shows, for one monitoring area and type, how far each measured point has moved between its
' latest zero-flagged reading and its newest reading, compares that movement with per-point
' limits, and lets the user e-mail the points that exceed them. Load fills the area, parameter,
' type and limit tables from the database. Shown, or a later type selection, starts SestavInput on
' a worker thread, which queries readings, builds the warning table and hands it back to the UI
' thread through Invoke-based helpers. AccessControl then copies the bound table, labels and
' colours both grids and clears the bNacitani flag. The alert button turns the red-marked rows of
' the warning grid into HTML for the message dialog.
Imports MySql.Data.MySqlClient
Imports System.Threading

Public Class fWarningExtenzo
    ''' <summary>
    ''' sMonit is the monitoring type the worker queries; when it is empty at Shown, no computation
    ''' starts. sArea is fixed by the constructor, and the area combo is locked to it.
    ''' </summary>
    Dim sMonit As String, sArea As String = ""
    ''' <summary>
    ''' Point IDs that both reading queries are restricted to; Nothing means every point of the area
    ''' and type.
    ''' </summary>
    Private lOID As List(Of Integer)
    ''' <summary>
    ''' True while a computation is pending or running; cbMonit changes are ignored until
    ''' AccessControl sets it back to False.
    ''' </summary>
    Dim bNacitani As Boolean = True
    Private dtArea As DataTable
    Private sLang As String
    Private dtParameters As DataTable
    ''' <summary>
    ''' Per-point limits (OID, Short_name, Max), read in FillOverviewTable during Load and looked up
    ''' by OID in SestavInput.
    ''' </summary>
    Private dtLimits As DataTable
    Private cColors() As Color
    ''' <summary>
    ''' Worker running SestavInput, kept so FormClosing can abort it.
    ''' </summary>
    Private thCalc As Thread
    ''' <summary>
    ''' Snapshot of the bound warning table, taken by AccessControl and used as the source of the
    ''' top-ten grid.
    ''' </summary>
    Private dtWarningTable As DataTable
    ''' <summary>
    ''' Only stores the arguments; all database work waits for Load and Shown.
    ''' </summary>
    Public Sub New(AreaName As String, Optional MonitType As String = "", Optional lOIDs As List(Of Integer) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sArea = AreaName
        sMonit = MonitType
        lOID = lOIDs
    End Sub

    Private Sub fWarningExtenzo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReadArea()
        ' ReadArea must run first: setting SelectedItem raises cbArea_SelectedIndexChanged, which
        ' needs dtArea for the language and then loads parameters and monitoring types, possibly
        ' selecting the only type.
        cbArea.SelectedItem = sArea
        cbArea.Enabled = False
        Me.Text = LocRM.GetString("sLbl1_fWarningExtenzo")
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

        ' Runs after the combos are filled, so the limit query uses the type chosen by
        ' ReadTypMonit; if none was selected, the empty string is passed and dtLimits stays empty.
        FillOverviewTable(dgvOveview)
        Me.ResumeLayout()
        Refresh()

        ' Any role other than reader, compared case-insensitively, gets the alert and recipient
        ' controls.
        If UserRole.ToLower <> "reader" Then
            gbAlert.Enabled = True
            gbAlert.Visible = True
        Else
            gbAlert.Enabled = False
            gbAlert.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shown rather than Load, so the form is already painted when the status text and wait cursor
    ''' appear and the worker starts.
    ''' </summary>
    Private Sub fWarningExtenzo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If sMonit <> "" Then
            ReadRecipients(sArea, sMonit)

            myStatusLabel.Text = LocRM.GetString("sMsg1_fWarningConverg")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.WaitCursor
            ' Blocks cbMonit_SelectedIndexChanged until AccessControl finishes this run.
            bNacitani = True

            Dim sql As String = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts INNER JOIN vTypMon_" & UserName & " ON Objects_pnts.Area = vTypMon_" & UserName & ".Area AND Objects_pnts.Type = vTypMon_" & UserName & ".myType WHERE Objects_pnts.Area = @Area AND Type = @Type AND FormWrite = 'fExtenzoEdit';"
            Dim da As New MySqlDataAdapter(sql, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            da.SelectCommand.Parameters.AddWithValue("@Type", sMonit)
            Dim dtTemp As New DataTable
            dtTemp.Clear()
            da.Fill(dtTemp)

            tsProgress.Minimum = 0
            ' The object count only sizes the progress bar, at three steps per point, so 10 points
            ' give a maximum of 30.
            tsProgress.Maximum = dtTemp.Rows.Count * 3

            ' The lambda discards SestavInput's return value; results reach the form only through
            ' dgvRead and AccessControl, both marshalled to the UI thread.
            thCalc = New Thread(Sub() SestavInput())
            thCalc.Start()
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub fWarningExtenzo_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' The progress bar follows the right-hand panel minus a 25-pixel margin; with a 900-pixel
        ' container and the splitter at 300 it becomes 575 wide.
        Dim iWidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        tsProgress.Width = iWidth
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Dim iWidth As Integer = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        tsProgress.Width = iWidth
        StatusStrip1.Refresh()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ' Looks up the language by the constructor's area, not the combo text; a matching row
            ' must exist, or dr(0) fails. sLang selects which Parameter_ and OrderParam_ tables
            ' ReadParameters reads.
            Dim dr As DataRow() = dtArea.Select("Area = '" & sArea & "'")
            sLang = dr(0)("Lang")
            ReadParameters()
            ' ReadTypMonit may select the only type, which re-enters cbMonit_SelectedIndexChanged;
            ' during Load that is ignored because bNacitani is still True.
            ReadTypMonit(cbArea.SelectedItem)
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        ' Acts only after a previous run has finished, so selection changes made by code during
        ' loading or computing start nothing.
        If bNacitani = False Then
            If Not IsNothing(cbArea.SelectedItem) Then
                If Not IsNothing(cbMonit.SelectedItem) Then
                    ' sMonit is updated before the worker starts because SestavInput reads the
                    ' field, not the combo.
                    sMonit = cbMonit.SelectedItem
                    ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)

                    myStatusLabel.Text = LocRM.GetString("sMsg1_fWarningConverg")
                    StatusStrip1.Refresh()
                    Cursor.Current = Cursors.WaitCursor
                    bNacitani = True

                    Dim sql As String = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts INNER JOIN vTypMon_" & UserName & " ON Objects_pnts.Area = vTypMon_" & UserName & ".Area AND Objects_pnts.Type = vTypMon_" & UserName & ".myType WHERE Objects_pnts.Area = @Area AND Type = @Type AND FormWrite = 'fExtenzoEdit';"
                    Dim da As New MySqlDataAdapter(sql, conn)
                    da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
                    da.SelectCommand.Parameters.AddWithValue("@Type", sMonit)
                    Dim dtTemp As New DataTable
                    dtTemp.Clear()
                    da.Fill(dtTemp)

                    tsProgress.Minimum = 0
                    tsProgress.Maximum = dtTemp.Rows.Count * 3

                    thCalc = New Thread(Sub() SestavInput())
                    thCalc.Start()
                    Cursor.Current = Cursors.WaitCursor
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After each sort, the row numbering, header texts and red marking are applied again over the
    ''' new row order.
    ''' </summary>
    Private Sub dgvTop10_Sorted(sender As Object, e As EventArgs) Handles dgvTop10.Sorted
        GenerateNumOfRows(dgvTop10)
        ColumnNamingDGV(dgvTop10)
        ColorAvalues(dgvTop10)
    End Sub

    Private Sub dgvWarning_Sorted(sender As Object, e As EventArgs) Handles dgvWarning.Sorted
        Cursor.Current = Cursors.WaitCursor
        GenerateNumOfRows(dgvWarning)
        ColumnNamingDGV(dgvWarning)
        ColorAvalues(dgvWarning)

        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btAlert_Click(sender As Object, e As EventArgs) Handles btAlert.Click
        ' At least one checked recipient is required; the current user's own address alone does
        ' not count.
        If lvRecipients.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg29_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fWarningExtenzo"))
            Return
        End If

        Dim lRecipients As New List(Of String)
        For Each item As ListViewItem In lvRecipients.CheckedItems
            ' The e-mail address is the second subitem, as laid out by ReadRecipients.
            lRecipients.Add(item.SubItems(1).Text)
        Next

        Dim sUserMail As String = "SELECT Email FROM Users WHERE User_name = @UserName;"
        Dim da2 As New MySqlDataAdapter(sUserMail, conn)
        da2.SelectCommand.Parameters.AddWithValue("@UserName", UserName)
        Dim dtEmail As New DataTable
        dtEmail.Clear()
        da2.Fill(dtEmail)

        ' The sender's own address is added when Users holds a non-null one, so they get a copy.
        If dtEmail.Rows.Count > 0 Then
            If Not IsDBNull(dtEmail.Rows(0)(0)) Then
                lRecipients.Add(dtEmail.Rows(0)(0))
            End If
        End If

        ' Removes repeats, for example when the user is also a checked recipient; the comparison
        ' is exact, so addresses differing only in letter case both stay.
        lRecipients = lRecipients.Distinct.ToList


        ' Columns mirror the six grid columns in order, with localised names, so getHtml can emit
        ' cells by position.
        Dim dtAlert As New DataTable
        dtAlert.Clear()
        Dim cl As New DataColumn
        cl.ColumnName = LocRM.GetString("myObject")
        cl.DataType = System.Type.GetType("System.String")
        dtAlert.Columns.Add(cl)

        cl = New DataColumn
        cl.ColumnName = LocRM.GetString("sLbl5_fWarningConverg")
        cl.DataType = System.Type.GetType("System.DateTime")
        dtAlert.Columns.Add(cl)
        cl = New DataColumn
        cl.ColumnName = LocRM.GetString("sLbl5_fOverLimit")
        cl.DataType = System.Type.GetType("System.DateTime")
        dtAlert.Columns.Add(cl)

        cl = New DataColumn
        cl.ColumnName = "Δp (mm)"
        cl.DataType = System.Type.GetType("System.String")
        dtAlert.Columns.Add(cl)

        cl = New DataColumn
        cl.ColumnName = LocRM.GetString("LimitValue")
        cl.DataType = System.Type.GetType("System.String")
        dtAlert.Columns.Add(cl)

        cl = New DataColumn
        cl.ColumnName = LocRM.GetString("Description")
        cl.DataType = System.Type.GetType("System.String")
        dtAlert.Columns.Add(cl)

        For i = 0 To dgvWarning.Rows.Count - 1
            ' Red marks a Δp over its limit, as painted by ColorAvalues, and only those rows are
            ' sent. With no red rows, dtAlert stays empty and getHtml returns just the heading.
            If dgvWarning.Rows(i).Cells(3).Style.BackColor = Color.Red Then
                Dim row As DataRow = dtAlert.NewRow

                row(0) = dgvWarning.Rows(i).Cells(0).Value
                row(1) = dgvWarning.Rows(i).Cells(1).Value
                row(2) = dgvWarning.Rows(i).Cells(2).Value
                row(3) = dgvWarning.Rows(i).Cells(3).Value
                row(4) = dgvWarning.Rows(i).Cells(4).Value
                row(5) = dgvWarning.Rows(i).Cells(5).Value
                dtAlert.Rows.Add(row)
            End If
        Next

        ' getHtml prints the table name in the message heading.
        dtAlert.TableName = cbArea.SelectedItem

        Dim tableHtml As String = getHtml(dtAlert)

        Dim fAlert As New fWarningMessage(lRecipients, tableHtml, True)
        fAlert.ShowDialog()
    End Sub

    Private Sub btEditRecip_Click(sender As Object, e As EventArgs) Handles btEditRecip.Click
        ' Both combos need a selection, because the recipient list belongs to an area and type
        ' pair.
        If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then Return
        Dim fRecip As New fEditRecipient(cbArea.SelectedItem, cbMonit.SelectedItem)
        fRecip.ShowDialog()
        ' Reloads only when the editor reports a change; the reload also drops any ticks the user
        ' had set.
        If fRecip.RecipientsEdited = True Then
            ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAll.CheckedChanged
        ' Every recipient's tick follows the box, both when it is checked and when it is cleared.
        For Each item As ListViewItem In lvRecipients.Items
            If chbSelectAll.Checked = True Then
                item.Checked = True
            Else
                item.Checked = False
            End If
        Next
    End Sub

    Private Sub fWarningExtenzo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stops a running computation so it cannot later Invoke onto controls of a closed form.
        If Not IsNothing(thCalc) Then thCalc.Abort()

    End Sub

    Private Sub ReadArea()
        ' Areas come from per-user views named after UserName, limited to types edited with
        ' fExtenzoEdit; Lang is kept in dtArea for the area combo handler.
        Dim sSQL As String = "SELECT `vUser_areas_" & UserName & "`.Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, myType AS TypMonit, Lang FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG INNER JOIN vTypMon_" & UserName & " ON `vUser_areas_" & UserName & "`.Area = vTypMon_" & UserName & ".Area WHERE FormWrite = 'fExtenzoEdit' GROUP BY Area, epsgE, epsgD, esriE, esriD, myType, Lang;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        dtArea = New DataTable
        dtArea.Clear()
        da.Fill(dtArea)

        For i As Integer = 0 To dtArea.Rows.Count - 1
            cbArea.Items.Add(dtArea.Rows(i)("Area").ToString)
        Next
    End Sub

    Private Sub ReadParameters()
        ' The language suffix picks the localised parameter tables; only the displacement and
        ' Zero_flag parameters are read, ordered by Ord.
        Dim sSQL As String = "SELECT Param_orig, Parameter_" & sLang & ".Param_name, Uni_name, Unit_soil, Negative FROM Parameter_" & sLang & " INNER JOIN OrderParam_" & sLang & " ON Parameter_" & sLang & ".PID = OrderParam_" & sLang & ".PID WHERE Uni_name In('displacement', 'Zero_flag') ORDER BY Ord;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        dtParameters = New DataTable
        dtParameters.Clear()
        da.Fill(dtParameters)
        ' Fewer than two rows means the two parameters are not both defined, so the form warns and
        ' closes. SestavInput later takes the first row for each Uni_name.
        If dtParameters.Rows.Count < 2 Then
            MsgBox(LocRM.GetString("sMsg2_fExtenzoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fWarningExtenzo"))
            Close()
            Return
        End If
    End Sub

    Private Sub ReadTypMonit(sArea As String)
        ' Counts points per type and keeps only types that have points in this area, since the
        ' inner join drops the rest. The sArea parameter here shadows the field.
        Dim sSQL As String = "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs FROM vTypMon_" & UserName & " INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type AND vTypMon_" & UserName & ".Area = Objects_pnts.Area WHERE vTypMon_" & UserName & ".Area = @Area AND FormWrite = 'fExtenzoEdit'GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim dt As New DataTable
        da.Fill(dt)
        ' The selection is cleared before the items, so no stale type stays selected.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        For i As Integer = 0 To dt.Rows.Count - 1
            cbMonit.Items.Add(dt.Rows(i)("myType"))
        Next

        ' With exactly one type, it is selected and the combo is locked; with several, the user
        ' must choose.
        If dt.Rows.Count = 1 Then
            cbMonit.SelectedItem = dt.Rows(0)("myType")
            cbMonit.Enabled = False
        End If
    End Sub

    Private Sub ReadRecipients(sArea As String, sType As String)
        Dim sSQL As String = "SELECT AlertRecipients.Name, AlertRecipients.Email  
                FROM AlertRecipients WHERE AlertRecipients.Area = @Area AND AlertRecipients.TypMon = @TypMon;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@TypMon", sType)
        Dim dtRecipients As New DataTable
        dtRecipients.Clear()
        da.Fill(dtRecipients)

        Dim _smallImgLst As New ImageList()
        Dim _largeImgLst As New ImageList()
        ' Clear removes columns as well as items, so the list is rebuilt completely on each call,
        ' including after recipients are edited.
        lvRecipients.Clear()
        lvRecipients.View = View.Details ' Zpusob zobrazeni
        lvRecipients.LabelEdit = False ' zda je umozneno editovat pripadne zmenit nazev
        lvRecipients.AllowColumnReorder = True ' zda je umozneno presouvat jednotlive sloupce
        lvRecipients.CheckBoxes = True ' zda budou v seznamu zaskrtavaci policka
        lvRecipients.FullRowSelect = True ' zda se bude oznacovat pouze text nebo pres cely radek
        lvRecipients.GridLines = True ' zda budou kolem jednotlivych policek v seznamu videt cary
        lvRecipients.SmallImageList = _smallImgLst
        lvRecipients.LargeImageList = _largeImgLst
        lvRecipients.MultiSelect = True ' Definuje zda bude mozne vybrat v seznamu vic zaznamu

        ' Column order matters: btAlert reads the address from subitem 1.
        lvRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvRecipients.Columns.Add("Email")

        If dtRecipients.Rows.Count > 0 Then
            For i As Integer = 0 To dtRecipients.Rows.Count - 1
                Dim item As ListViewItem = New ListViewItem(dtRecipients.Rows(i)("Name").ToString)
                Dim itemName As ListViewItem.ListViewSubItem = New ListViewItem.ListViewSubItem()
                itemName.Text = dtRecipients.Rows(i)("Email")
                item.SubItems.Add(itemName)
                lvRecipients.Items.AddRange(New ListViewItem() {item})
            Next
        End If

        ' Column widths are fitted to the filled-in names and addresses.
        lvRecipients.AutoResizeColumns(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    Private Sub FillOverviewTable(dgv As DataGridView)
        ' Limit_type is matched against the monitoring type name.
        Dim sSQL As String = "SELECT OID, Short_name, Max FROM ParamObjectLimit WHERE Area = @Area AND Limit_type = @LimitType;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", If(cbArea.SelectedItem, ""))
        da.SelectCommand.Parameters.AddWithValue("@LimitType", If(cbMonit.SelectedItem, ""))
        dtLimits = New DataTable
        dtLimits.Clear()
        da.Fill(dtLimits)

        ' udělám kontrolu, přes to jestli ten typ monitoringu má definované nějaké limity aspoň u jediného pozorování
        If dtLimits.Rows.Count = 0 Then
            Return
        End If

        ' The grid is bound only when at least one limit exists. dtLimits stays set either way, so
        ' SestavInput can still look it up; when it is empty, every limit comes out DBNull.
        dgv.DataSource = dtLimits
        'Přejmenování sloupců v DataGridView
        dgv.Columns(1).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(2).HeaderText = LocRM.GetString("LimitValue")
        dgv.ReadOnly = True
    End Sub

    Private Function SestavInput() As DataTable
        ' Runs on the worker thread. It reads fields set on the UI thread (dtParameters, dtLimits,
        ' sArea, sMonit, lOID) and touches controls only through IncProgBar, dgvRead, ChaTeTSS and
        ' AccessControl.
        Dim dr As DataRow() = dtParameters.Select("Uni_name = 'displacement'")
        Dim sPar As String = dr(0)("Param_name")

        dr = dtParameters.Select("Uni_name = 'Zero_flag'")
        Dim sPar02 As String = dr(0)("Param_name")
        Dim sOID As String = ""

        ' Builds an IN clause from the integer IDs: for example, {5, 7} gives "AND
        ' vSampleValue_<user>.OID In (5, 7) ", with Left dropping the trailing comma and space.
        If Not IsNothing(lOID) Then
            sOID = "AND vSampleValue_" & UserName & ".OID In ("
            For Each item As Integer In lOID
                sOID &= item & ", "
            Next
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ") "
        End If

        ' First query: for each point, the latest date at which the Zero_flag parameter equals 1,
        ' and the displacement value recorded at that date. That date becomes the install date and
        ' that value the reference.
        Dim sSQL As String = "SELECT vSampleValue_" & UserName & ".SID, vSampleValue_" & UserName & ".OID, vSampleValue_" & UserName & ".Object, vSampleValue_" & UserName & ".myDate, vSampleValue_" & UserName & ".myType, vSampleValue_" & UserName & ".Area, vSampleValue_" & UserName & ".Parameter, vSampleValue_" & UserName & ".ValPar, Objects_pnts.Tube, Objects_pnts.Mouth, Objects_pnts.MetricPoint FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType INNER JOIN Objects_pnts ON vSampleValue_" & UserName & ".OID = Objects_pnts.OID, (SELECT OID, Max(myDate) AS Prvni, Parameter, ValPar FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType WHERE vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit' AND Parameter = @ZeroFlag AND ValPar = 1 AND vSampleValue_" & UserName & ".Area = @Area AND vSampleValue_" & UserName & ".myType = @Type " & sOID & "GROUP BY OID, Parameter, ValPar) AS FirstDate WHERE (vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit') AND (vSampleValue_" & UserName & ".Parameter = @Param) AND vSampleValue_" & UserName & ".myDate = FirstDate.Prvni AND vSampleValue_" & UserName & ".OID = FirstDate.OID ORDER BY vSampleValue_" & UserName & ".Object, vSampleValue_" & UserName & ".myDate;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@ZeroFlag", sPar02)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sMonit)
        da.SelectCommand.Parameters.AddWithValue("@Param", sPar)
        Dim dtFirstDate As New DataTable
        dtFirstDate.Clear()
        da.Fill(dtFirstDate)

        ' Second query: each point's newest reading date of any parameter, with the displacement
        ' value recorded at that date.
        sSQL = "SELECT vSampleValue_" & UserName & ".SID, vSampleValue_" & UserName & ".OID, vSampleValue_" & UserName & ".Object, vSampleValue_" & UserName & ".myDate, vSampleValue_" & UserName & ".myType, vSampleValue_" & UserName & ".Area, vSampleValue_" & UserName & ".Parameter, vSampleValue_" & UserName & ".ValPar, Objects_pnts.Tube, Objects_pnts.Mouth, Objects_pnts.MetricPoint FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType INNER JOIN Objects_pnts ON vSampleValue_" & UserName & ".OID = Objects_pnts.OID, (SELECT OID, Max(myDate) AS Posledni FROM vSampleValue_" & UserName & " INNER JOIN vTypMon_" & UserName & " ON vSampleValue_" & UserName & ".Area = vTypMon_" & UserName & ".Area AND vSampleValue_" & UserName & ".myType = vTypMon_" & UserName & ".myType WHERE vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit' AND vSampleValue_" & UserName & ".Area = @Area AND vSampleValue_" & UserName & ".myType = @Type " & sOID & "GROUP BY OID) AS LastDate WHERE vTypMon_" & UserName & ".FormWrite = 'fExtenzoEdit' AND (vSampleValue_" & UserName & ".Parameter = @Param) AND vSampleValue_" & UserName & ".myDate = LastDate.Posledni AND vSampleValue_" & UserName & ".OID = LastDate.OID ORDER BY vSampleValue_" & UserName & ".Object, vSampleValue_" & UserName & ".myDate;"
        da = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sMonit)
        da.SelectCommand.Parameters.AddWithValue("@Param", sPar)
        Dim dtLastDate As New DataTable
        dtLastDate.Clear()
        da.Fill(dtLastDate)

        'V dtWarning vytvořím tabulku se sloupci [Bod, Datum_instalace, Datum_posledniho_odečtu, Rozdil_stareho_a_noveho(Dpom), Status_varovani, Popis_stavu_a_opatreni]
        Dim dtWarning As New DataTable()
        dtWarning.Clear()
        Dim cl As New DataColumn()
        cl.ColumnName = "Point"
        cl.DataType = System.Type.GetType("System.String")
        dtWarning.Columns.Add(cl)
        cl = New DataColumn()
        cl.ColumnName = "Install_date"
        cl.DataType = System.Type.GetType("System.DateTime")
        dtWarning.Columns.Add(cl)
        cl = New DataColumn()
        cl.ColumnName = "Last_meas_date"
        cl.DataType = System.Type.GetType("System.DateTime")
        dtWarning.Columns.Add(cl)
        cl = New DataColumn()
        cl.ColumnName = "Delta_p"
        cl.DataType = System.Type.GetType("System.String")
        dtWarning.Columns.Add(cl)
        cl = New DataColumn()
        cl.ColumnName = "Warn_status"
        cl.DataType = System.Type.GetType("System.String")
        dtWarning.Columns.Add(cl)
        cl = New DataColumn()
        cl.ColumnName = "Description"
        cl.DataType = System.Type.GetType("System.String")
        dtWarning.Columns.Add(cl)

        For i = 0 To dtFirstDate.Rows.Count - 1
            Dim iFirstDisp As Double = dtFirstDate.Rows(i)("ValPar")
            ' Each point from the first query is expected to have a displacement row at its newest
            ' date; OID and parameter are matched as quoted literals.
            dr = dtLastDate.Select("OID = '" & dtFirstDate.Rows(i)("OID") & "' AND Parameter = '" & sPar & "'")
            Dim iLastDisp As Double = dr(0)("ValPar")

            Dim row As DataRow = dtWarning.NewRow

            row(0) = dtFirstDate.Rows(i)("Object")
            row(1) = dtFirstDate.Rows(i)("myDate")
            row(2) = dr(0)("myDate")


            ' Δp is reference minus newest, positive when the reading decreased: 12.5 then 10.1
            ' gives 2.4. The Double is stored in a String column.
            row(3) = iFirstDisp - iLastDisp

            ' The limit is looked up in dtLimits, which is filled only at Load, for the type
            ' selected then. Column 4 (Warn_status) holds the limit shown under the limit header,
            ' or DBNull when the point has no limit row or none is set.
            dr = dtLimits.Select("OID =  '" & dtFirstDate.Rows(i)("OID") & "'")
            If dr.Length = 0 OrElse IsDBNull(dr(0)("Max")) Then
                row(4) = DBNull.Value
            Else
                row(4) = dr(0)("Max")
            End If

            dtWarning.Rows.Add(row)

            ' Progress equals the row index and is marshalled to the UI thread.
            IncProgBar(tsProgress, i)
        Next

        ' Rows are committed before binding, so the grid starts from an unchanged table.
        dtWarning.AcceptChanges()
        ' Binding happens before AccessControl, which reads the table back from
        ' dgvWarning.DataSource.
        dgvRead(dgvWarning, dtWarning)

        ' Resets the bar to zero once all rows are built.
        IncProgBar(tsProgress, 0)
        ChaTeTSS(StatusStrip1, LocRM.GetString("Ready"))
        ' Marshals to the UI thread for the final grid styling and for re-enabling type changes.
        AccessControl()
        Return dtWarning
    End Function

    ''' <summary>
    ''' Expects the six columns of the warning table in order; the same layout serves dgvWarning and
    ''' dgvTop10.
    ''' </summary>
    Private Sub ColumnNamingDGV(dgv As DataGridView)
        dgv.Columns(0).HeaderText = LocRM.GetString("myObject")
        dgv.Columns(1).HeaderText = LocRM.GetString("sLbl5_fWarningConverg")
        dgv.Columns(2).HeaderText = LocRM.GetString("sLbl5_fOverLimit")
        dgv.Columns(3).HeaderText = "Δp (mm)"
        dgv.Columns(4).HeaderText = LocRM.GetString("LimitValue")
        dgv.Columns(5).HeaderText = LocRM.GetString("Description")

        For c As Integer = 0 To dgv.Columns.Count - 1
            dgv.Columns(c).ReadOnly = True
        Next
    End Sub

    Private Sub FillTop10Table(dgv As DataGridView)
        ' Works on rows sorted by Delta_p, descending. dtProv takes the schema only, so ImportRow
        ' can copy rows into it.
        Dim dtTemp As DataTable = dtWarningTable.Copy()
        Dim dtProv As DataTable = dtWarningTable.Clone()
        Dim dr As DataRow() = dtWarningTable.Select("", "Delta_p DESC")
        Dim iRows As Integer = 9

        ' Caps the last index at nine, giving at most ten rows; with four rows, iRows becomes 3
        ' and indexes 0 to 3 are copied.
        If iRows > dtTemp.Rows.Count - 1 Then iRows = dtTemp.Rows.Count - 1

        For i = 0 To iRows
            dtProv.ImportRow(dr(i))
        Next

        dgv.DataSource = dtProv

    End Sub

    Private Sub ColorAvalues(dgv As DataGridView)
        For i = 0 To dgv.Rows.Count - 1
            ' Both cells are compared as Double, so fractions count: Δp 2.4 against a limit of 2 is
            ' painted. A row with no limit is never painted.
            If Not IsDBNull(dgv.Rows(i).Cells(4).Value) AndAlso checkSituation(dgv.Rows(i).Cells(3).Value, ">", dgv.Rows(i).Cells(4).Value) = True Then
                dgv.Rows(i).Cells(3).Style.BackColor = Color.Red
            End If
        Next
    End Sub

    ''' <summary>
    ''' The cell values are converted to Double when passed in; any operator other than &gt;, &lt;
    ''' or = yields False.
    ''' </summary>
    Private Function checkSituation(val1 As Double, inputOperator As String, val2 As Double) As Boolean
        Select Case inputOperator
            Case ">"
                Return val1 > val2
            Case "<"
                Return val1 < val2
            Case "="
                Return val1 = val2
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Treats colours as points in RGB space and returns colours stepping from source towards
    ''' target. Black to pure red gives azimuth 0, elevation 0 and distance 255; with increment 85,
    ''' i takes 0, 85, 170 and 255, giving reds of those values. Increment must be positive for the
    ''' loop to advance.
    ''' </summary>
    Public Shared Function GetColorSequence(source As Color, target As Color, increment As Integer) As Color()
        Dim colors As New List(Of Color)()

        Dim azimuth As Double = GetAzimuthTo(source, target)
        Dim elevation As Double = GetElevationTo(source, target)
        Dim distance As Double = GetDistance(source, target)

        ' CInt rounds the distance, so the last step lands on or short of the target.
        For i As Integer = 0 To CInt(distance) Step increment
            colors.Add(GetColorFrom(source, azimuth, elevation, i))
        Next

        Return colors.ToArray()
    End Function

    ''' <summary>
    ''' Converts spherical offsets back into channel deltas: the azimuth splits the horizontal part
    ''' between red and blue, and the elevation gives the green part.
    ''' </summary>
    Public Shared Function GetColorFrom(source As Color, azimuth As Double, elevation As Double, distance As Double) As Color
        Dim theta As Double = azimuth
        Dim phi As Double = elevation

        Dim r As Double = distance * Math.Cos(theta) * Math.Cos(phi)
        Dim g As Double
        Dim b As Double = distance * Math.Sin(theta) * Math.Cos(phi)
        g = distance * Math.Sin(phi)

        ' A NaN, such as an infinite distance times a zero cosine, becomes no change in that
        ' channel.
        If [Double].IsNaN(r) Then
            r = 0
        End If

        If [Double].IsNaN(g) Then
            g = 0
        End If

        If [Double].IsNaN(b) Then
            b = 0
        End If

        ' Each channel is offset from the source and clamped to 0 to 255 before CInt, so FromArgb
        ' never gets an out-of-range value; alpha is 255.
        Return Color.FromArgb(CInt(Math.Max(Math.Min(source.R + r, 255), 0)), CInt(Math.Max(Math.Min(source.G + g, 255), 0)), CInt(Math.Max(Math.Min(source.B + b, 255), 0)))
    End Function

    ''' <summary>
    ''' Euclidean distance in RGB: from (0,0,0) to (3,4,0) it is 5.
    ''' </summary>
    Public Shared Function GetDistance(source As Color, target As Color) As Double
        Dim a As Double = CDbl(target.R) - CDbl(source.R)
        a *= a

        Dim b As Double = CDbl(target.G) - CDbl(source.G)
        b *= b

        Dim c As Double = CDbl(target.B) - CDbl(source.B)
        c *= c

        Return Math.Sqrt(a + b + c)
    End Function

    Protected Shared Function GetAzimuthTo(source As Color, target As Color) As Double
        ' Angle of the red and blue difference in the plane of those two channels.
        Return WrapAngle(Math.Atan2(CDbl(target.B) - CDbl(source.B), CDbl(target.R) - CDbl(source.R)))
    End Function

    Protected Shared Function GetElevationTo(source As Color, target As Color) As Double
        ' Measures the green difference against a fixed run of 255, so a green rise of 255 gives
        ' π/4.
        Return WrapAngle(Math.Atan2(CDbl(target.G) - CDbl(source.G), 255))
    End Function

    ''' <summary>
    ''' Shifts an angle by whole turns into the range −π to π; for example, 4 becomes about −2.28.
    ''' </summary>
    Protected Shared Function WrapAngle(radians As Double) As Double
        While radians < -Math.PI
            radians += 2.0 * Math.PI
        End While

        While radians > Math.PI
            radians -= 2.0 * Math.PI
        End While

        Return radians
    End Function

    ''' <summary>
    ''' Any thread may call it; off the UI thread it calls itself again, through the
    ''' IncreaseProgressBar delegate, on the bar's thread. The value must lie within the bar's
    ''' Minimum and Maximum.
    ''' </summary>
    Public Shared Sub IncProgBar(ctrl As Object, value As Integer)
        Dim bar As ToolStripProgressBar = CType(ctrl, ToolStripProgressBar)
        If bar.ProgressBar.InvokeRequired Then
            Dim d As New IncreaseProgressBar(AddressOf IncProgBar)
            bar.ProgressBar.Invoke(d, New Object() {ctrl, value})
        Else
            bar.ProgressBar.Value = value
        End If
    End Sub

    Public Shared Sub ChaTeTSS(ctrl As StatusStrip, text As String)
        If ctrl.InvokeRequired Then
            ' The ToolStrip item must be named myStatusLabel. InlineAssignHelper takes Text ByRef,
            ' and Visual Basic passes a property ByRef by copying in and writing back, so the
            ' assignment reaches the label.
            ctrl.Invoke(New MethodInvoker(Function() InlineAssignHelper(ctrl.Items("myStatusLabel").Text, text)))
        Else
            ctrl.Items("myStatusLabel").Text = text
        End If
    End Sub

    ''' <summary>
    ''' The signature IncProgBar uses to re-invoke itself.
    ''' </summary>
    Delegate Sub IncreaseProgressBar(ctrl As Object, value As Integer)
    Delegate Sub ChangeTextTSS(ctrl As StatusStrip, text As String)
    Delegate Sub DgvWarnTblRead(ctrl As DataGridView, dtable As DataTable)

    Public Shared Sub dgvRead(ctrl As DataGridView, dTable As DataTable)
        If ctrl.InvokeRequired Then
            ' Same ByRef write-back as in ChaTeTSS, here on DataSource; the Function lambda is
            ' accepted as a MethodInvoker and its return value is dropped.
            ctrl.Invoke(New MethodInvoker(Function() InlineAssignHelper(ctrl.DataSource, dTable)))
        Else
            ctrl.DataSource = dTable
        End If
    End Sub

    ''' <summary>
    ''' Assigns and returns the value, so an assignment can appear inside a lambda expression.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function

    Private Sub AccessControl()
        ' Called from the worker; re-enters on the UI thread before touching the grids or the
        ' flag.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            dtWarningTable = New DataTable()
            ' A copy, so later changes to the bound table do not alter the top-ten source.
            dtWarningTable = TryCast(dgvWarning.DataSource, DataTable).Copy()

            GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)

            ' With no rows, the top-ten grid is left as it was; both paths reset the status, the
            ' cursor and bNacitani.
            If dtWarningTable Is Nothing OrElse dtWarningTable.Rows.Count = 0 Then
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                bNacitani = False
            Else
                FillTop10Table(dgvTop10)
                GenerateNumOfRows(dgvTop10)
                ColumnNamingDGV(dgvTop10)
                ColorAvalues(dgvTop10)
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                bNacitani = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes a heading naming the table, which is the area, then a fixed six-cell header and one
    ''' row per DataRow with every column in order, so the input must have the dtAlert column
    ''' layout. Any exception returns Nothing.
    ''' </summary>
    Public Shared Function getHtml(dt As DataTable) As String
        Try
            'Get Contact List Table with inline style into html .
            Dim html As String = "<font>" & LocRM.GetString("sMsg6_fWarningConverg") & " " & dt.TableName & ": </font><br>" & "<br>"

            ' An empty table yields only the heading and no table markup.
            If dt.Rows.Count = 0 Then Return html

            'Build the HTML Table
            Dim tableStart As String = "<table style=""border-collapse:collapse; text-align:center;"" >"
            Dim tableEnd As String = "</table>"
            Dim headerRowStart As String = "<tr style =""background-color:#6FA1D2; color:#ffffff;"">"
            Dim headerRowEnd As String = "</tr>"
            Dim rowStart As String = "<tr style =""color:#555555;"">"
            Dim rowEnd As String = "</tr>"
            Dim columnStart As String = "<td style="" border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;"">"
            Dim columnEnd As String = "</td>"

            html &= tableStart
            html &= headerRowStart
            html &= columnStart & LocRM.GetString("myObject") & columnEnd
            html &= columnStart & LocRM.GetString("sLbl5_fWarningConverg") & columnEnd
            html &= columnStart & LocRM.GetString("sLbl5_fOverLimit") & columnEnd
            html &= columnStart & "Δp (mm)" & columnEnd
            html &= columnStart & LocRM.GetString("LimitValue") & columnEnd
            html &= columnStart & LocRM.GetString("Description") & columnEnd

            html &= headerRowEnd

            ' Body cells are written by column position; the header row above is fixed text and is
            ' not taken from the DataTable's column names.
            For Each dr As DataRow In dt.Rows
                html &= rowStart
                For i As Integer = 0 To dt.Columns.Count - 1
                    html &= columnStart & dr(i) & columnEnd
                Next
                html &= rowEnd
            Next
            html &= tableEnd

            Return html
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
