' Drives the diagram tabs of the form. Entering a tab narrows the parameters offered and sets
' button captions, and the Piper and Durov tabs draw an empty frame until data exists. The
' show-data button either queries one object on one date for the Lange tab, or builds the
' geochemistry table for all checked dates and stores the dates, aggregate mode and table in form
' fields. The Piper and Durov resize handlers read those fields to fit the picture box and plot
' one series per object and date, or per object when aggregating. The Lange tab loads a localized
' reference table that btCalcLange_Click highlights from a computed value.
Imports System.Globalization
Imports System.Xml
Imports ZedGraph
Imports MySql.Data.MySqlClient

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills a preview table in one of two ways depending on the selected diagram tab. On the Lange
    ''' tab it queries the database for one object on one sampled date. Otherwise it builds the
    ''' geochemistry data for all checked dates and stores it in form fields that the Piper and
    ''' Durov resize handlers later plot. Both paths end by showing a sorted table with renamed
    ''' columns in a modal viewer.
    ''' </summary>
    Private Sub btShowGeochemData_Click(sender As Object, e As EventArgs) Handles btShowGeochemData.Click
        If tcDiagrams.SelectedTab.Name = "tpLange" Then
            ' The Lange tab turns list checkboxes off on entry, so this branch reads the selected
            ' row rather than checked rows. With nothing selected it warns and stops before the
            ' cursor is changed.
            If lvDates.SelectedItems.Count = 0 Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg26_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
                Exit Sub
            End If
            ' Column 1 of a date row may list several object names separated by commas. Column 0
            ' holds the date text, which CDate parses with the current culture.
            Dim strBHs As String() = lvDates.SelectedItems(0).SubItems(1).Text.Split(CChar(","))
            Dim strBH As String
            Dim strDate As String = lvDates.SelectedItems(0).SubItems(0).Text

            ' With several names the user picks one in a selection dialog, and the second column
            ' of its first selected row supplies the name; cancelling leaves the handler without
            ' querying. With a single name the whole column text is used, which equals the one
            ' split element.
            If strBHs.Length > 1 Then
                Dim fSel As New fSelect(strBHs, PublicSubsFcsVars.LocRM.GetString("sMsg27_fBHinfo"), False)
                If fSel.ShowDialog() = DialogResult.OK Then
                    strBH = CStr(fSel.SelectedItems.Rows(0).Item(1))
                Else
                    Exit Sub
                End If
            Else
                strBH = lvDates.SelectedItems(0).SubItems(1).Text
            End If
            Label12.Text = PublicSubsFcsVars.LocRM.GetString("sLbl29_fBHinfo") & " " & strBH
            Label14.Text = PublicSubsFcsVars.LocRM.GetString("sLbl36_fBHinfo") & " " & CDate(strDate).ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)

            Cursor.Current = Cursors.WaitCursor
            ' The view and parameter table names are built from the user and language names, since
            ' table names cannot be bound as parameters; the filter values are bound below. The
            ' join replaces the stored parameter code with its Uni_name, aliased as Parameter so
            ' the sort and rename below find it.
            Dim sqlComm As String = "SELECT Object, myDate, Uni_name AS Parameter, Operator, ValPar, Unit_water " &
                                    "FROM `vSampleValue_" & PublicSubsFcsVars.UserName &
                                    "` INNER JOIN Parameter_" & PublicSubsFcsVars.LangName &
                                    " ON `vSampleValue_" & PublicSubsFcsVars.UserName &
                                    "`.Parameter = Parameter_" & PublicSubsFcsVars.LangName & ".Param_name " &
                                    "WHERE (Object = @Object And Area = @Area And myDate = @myDate);"
            Dim da As New MySqlDataAdapter(sqlComm, conn)
            da.SelectCommand.Parameters.AddWithValue("@Object", strBH)
            da.SelectCommand.Parameters.AddWithValue("@Area", strArea)
            ' The date is sent as a fixed yyyy-MM-dd HH:mm:ss string, so the comparison with
            ' myDate does not depend on the display culture used to parse the list text.
            da.SelectCommand.Parameters.AddWithValue("@myDate", CDate(strDate).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim dtSamples As New DataTable
            dtSamples.Clear()
            da.Fill(dtSamples)

            Dim dv As New DataView(dtSamples)
            ' Sorting through a DataView and copying with ToTable gives a new table in object,
            ' date, parameter order. Its columns are then renamed to localized captions for
            ' display, while Unit_water keeps its database name.
            dv.Sort = "Object ASC, myDate ASC, Parameter ASC"
            Dim dt As New DataTable
            dt = dv.ToTable
            dt.Columns("Object").ColumnName = PublicSubsFcsVars.LocRM.GetString("Object")
            dt.Columns("myDate").ColumnName = PublicSubsFcsVars.LocRM.GetString("myDate")
            If dt.Columns.Contains("MinOfDate") Then
                dt.Columns("MinOfDate").ColumnName = PublicSubsFcsVars.LocRM.GetString("myDate") & " - " & PublicSubsFcsVars.LocRM.GetString("Min")
            End If
            If dt.Columns.Contains("MaxOfDate") Then
                dt.Columns("MaxOfDate").ColumnName = PublicSubsFcsVars.LocRM.GetString("myDate") & " - " & PublicSubsFcsVars.LocRM.GetString("Max")
            End If
            dt.Columns("Parameter").ColumnName = PublicSubsFcsVars.LocRM.GetString("Parameter")
            dt.Columns("Operator").ColumnName = PublicSubsFcsVars.LocRM.GetString("myOperator")
            dt.Columns("ValPar").ColumnName = PublicSubsFcsVars.LocRM.GetString("myValue")

            Dim fData As New fViewTable_mini(dt)
            fData.ShowDialog()
        Else
            ' Outside the Lange tab the dates come from checked items. Several checked dates need
            ' an aggregate choice before anything is computed; with no selection at all,
            ' SelectedIndex stays at -1.
            If lvDates.CheckedItems.Count = 0 Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg24_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
                Exit Sub
            Else
                If lvDates.CheckedItems.Count > 1 And IsNothing(cbAggregate.SelectedItem) Then
                    MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg25_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
                    Exit Sub
                End If
            End If

            Cursor.Current = Cursors.WaitCursor
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing")
            Dim intj As Integer = 0
            Dim strDatesAll As String = ""
            Dim strDatesAgg As String = ""

            Dim rnd As New Random
            Dim dFrom, dTill As Date
            ' The first checked date seeds both bounds, so the loop only has to widen them, and
            ' the result does not depend on the order of items in the list.
            dFrom = CDate(lvDates.CheckedItems(0).Text)
            dTill = CDate(lvDates.CheckedItems(0).Text)
            For Each item As ListViewItem In lvDates.CheckedItems
                ' dDatesGeochem is a form field read by both resize handlers. Growing it from
                ' index 0 with ReDim Preserve leaves exactly one element per checked date, so a
                ' longer array from an earlier run is cut down to the current count.
                ReDim Preserve dDatesGeochem(intj)
                dDatesGeochem(intj) = CDate(item.SubItems(0).Text)
                intj = intj + 1
                If dFrom > CDate(item.SubItems(0).Text) Then
                    dFrom = CDate(item.SubItems(0).Text)
                End If
                If dTill < CDate(item.SubItems(0).Text) Then
                    dTill = CDate(item.SubItems(0).Text)
                End If
                strDatesAll = strDatesAll & Format(CDate(item.SubItems(0).Text), CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & ", "
            Next
            strDatesAll = Strings.Left(strDatesAll, Len(strDatesAll) - 2)
            ' For several dates the subtitle is the earliest and latest date joined by " - " in
            ' the short date pattern; for one date it is that date alone. It is stored in
            ' strDatePiper and strDateDurov and becomes the date line of both diagrams.
            If lvDates.CheckedItems.Count > 1 Then
                strDatesAgg = Format(dFrom, CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & " - " & Format(dTill, CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            Else
                strDatesAgg = Format(dFrom, CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            End If
            Dim iIndex As Integer = dDatesGeochem.Length - 1
            ' Index 0 and any unlisted index, including -1, leave sAggregate empty, which makes
            ' the resize handlers plot one series per date. The other indexes name an aggregate,
            ' which makes them plot one series per object.
            Select Case cbAggregate.SelectedIndex
                Case 0
                    sAggregate = ""
                Case 1
                    sAggregate = "Min"
                    iIndex = 0
                Case 2
                    sAggregate = "Avg"
                    iIndex = 0
                Case 3
                    sAggregate = "Max"
                    iIndex = 0
                Case 4
                    sAggregate = "First"
                    iIndex = 0
                Case 5
                    sAggregate = "Last"
                    iIndex = 0
                Case Else
                    sAggregate = ""
            End Select
            PublicSubsFcsVars.strDatePiper = strDatesAgg
            PublicSubsFcsVars.strDateDurov = strDatesAgg
            ' CreateTab4GeochemVse builds the dataset from the stored dates, and its Geochemie
            ' table goes into dtData4Geochem. Whether that field is Nothing decides if the Piper
            ' and Durov handlers draw points or only the empty diagram.
            dsData4Geochem = New DataSet
            dsData4Geochem.Clear()
            dsData4Geochem = CreateTab4GeochemVse(dDatesGeochem)
            dtData4Geochem = New DataTable
            dtData4Geochem.Clear()
            dtData4Geochem = dsData4Geochem.Tables("Geochemie")
            Dim dv As New DataView(dtData4Geochem)
            dv.Sort = "Object ASC, myDate ASC, Parameter ASC"
            Dim dt As New DataTable
            dt = dv.ToTable
            dt.Columns("Object").ColumnName = PublicSubsFcsVars.LocRM.GetString("myObject")
            dt.Columns("myDate").ColumnName = PublicSubsFcsVars.LocRM.GetString("myDate")
            ' Unlike in the Lange branch, these renames are unconditional, so the Geochemie table
            ' must contain MinOfDate and MaxOfDate or indexing the missing column fails.
            dt.Columns("MinOfDate").ColumnName = PublicSubsFcsVars.LocRM.GetString("myDate") & " - " & PublicSubsFcsVars.LocRM.GetString("Min")
            dt.Columns("MaxOfDate").ColumnName = PublicSubsFcsVars.LocRM.GetString("myDate") & " - " & PublicSubsFcsVars.LocRM.GetString("Max")
            dt.Columns("Parameter").ColumnName = PublicSubsFcsVars.LocRM.GetString("Parameter")
            dt.Columns("Operator").ColumnName = PublicSubsFcsVars.LocRM.GetString("myOperator")
            dt.Columns("ValPar").ColumnName = PublicSubsFcsVars.LocRM.GetString("myValue")

            Dim fData As New fViewTable_mini(dt)
            fData.ShowDialog()
        End If

        ' Reached after either branch. The early Exit Sub paths skip this reset, but each of them
        ' returns before the wait cursor is set.
        ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
        Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' On entering the Stiff tab, the parameters offered for selection are limited to the major
    ''' ions below and the buttons get their diagram captions; nothing is drawn here.
    ''' </summary>
    Private Sub tpStiff_Enter(sender As Object, e As EventArgs) Handles tpStiff.Enter
        Cursor.Current = Cursors.WaitCursor
        ' Status text is touched only when bAssociatedFiles is False. At the end, "Ready" does not
        ' overwrite the sMsg32 message if that message is currently showing.
        If bAssociatedFiles = False Then
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing")
        End If
        Dim strAvailablePar() As String = {"Na", "K", "Ca", "Mg", "SO4", "HCO3", "Cl", "NO3-N", "NO3"}
        CreateTabAvail4Geochem(strAvailablePar)


        'no need to worry too much - this could be crossed with what is obove
        btCreateGeochem.Text = PublicSubsFcsVars.LocRM.GetString("sLbl16_fBHinfo")


        btClear.Text = PublicSubsFcsVars.LocRM.GetString("sLbl19_fBHinfo")
        If bAssociatedFiles = False Then
            If ToolStripStatusLabel1.Text <> PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo") Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does the same preparation as the Stiff tab and draws the bare Piper frame while no data has
    ''' been built. Once dtData4Geochem exists, the points are drawn by tpPiper_SizeChanged instead.
    ''' </summary>
    Private Sub tpPiper_Enter(sender As Object, e As EventArgs) Handles tpPiper.Enter
        Cursor.Current = Cursors.WaitCursor
        If bAssociatedFiles = False Then
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing")
        End If
        Dim strAvailablePar() As String = {"Na", "K", "Ca", "Mg", "SO4", "HCO3", "Cl", "NO3-N", "NO3"}
        CreateTabAvail4Geochem(strAvailablePar)
        If IsNothing(dtData4Geochem) Then
            DrawPiper(PublicSubsFcsVars.strTitlePiper, PublicSubsFcsVars.strDatePiper, PublicSubsFcsVars.fntTitlePiper, PublicSubsFcsVars.fntDatePiper, PublicSubsFcsVars.fntIonPiper, PublicSubsFcsVars.fntPercentPiper)
        End If

        'no need to worry too much - this could be crossed with what is obove
        btCreateGeochem.Text = PublicSubsFcsVars.LocRM.GetString("sLbl16_fBHinfo")


        btClear.Text = PublicSubsFcsVars.LocRM.GetString("sLbl19_fBHinfo")
        If bAssociatedFiles = False Then
            If ToolStripStatusLabel1.Text <> PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo") Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resizes pbPiper to the largest rectangle that fits inside the tab, less a 9 pixel margin,
    ''' with a height-to-width ratio of pnlRat. It then redraws the frame and, when data exists, the
    ''' point series.
    ''' </summary>
    Private Sub tpPiper_SizeChanged(sender As Object, e As EventArgs) Handles tpPiper.SizeChanged
        Dim pnlRat As Double = 0.8657142857142858
        Dim wdt As Integer = tpPiper.Width - 9
        Dim hgt As Integer = tpPiper.Height - 9
        ' The angle shown is computed from the picture box size before it is resized: the
        ' arctangent of its height over half its width, converted to degrees.
        ToolStripStatusLabel1.Text = "Angle: " & RadiansToDegrees(Math.Atan(pbPiper.Height / (pbPiper.Width * 0.5))) & ", Width: " & wdt & ", Height: " & hgt
        ' Example: a 509 by 409 tab gives wdt 500 and hgt 400. With a 400 by 300 box, the ratio
        ' 0.75 is below pnlRat, and 400 is less than 500 * pnlRat (about 432.9), so the box
        ' becomes CInt(400 / pnlRat) = 462 wide and 400 high, which fits both limits.
        If pbPiper.Height / pbPiper.Width > pnlRat Then
            If wdt < hgt / pnlRat Then
                pbPiper.Size = New Size(wdt, CInt(wdt * pnlRat))
            Else
                pbPiper.Size = New Size(CInt(hgt / pnlRat), hgt)
            End If
        Else
            If hgt < wdt * pnlRat Then
                pbPiper.Size = New Size(CInt(hgt / pnlRat), hgt)
            Else
                pbPiper.Size = New Size(wdt, CInt(wdt * pnlRat))
            End If
        End If
        DrawPiper(PublicSubsFcsVars.strTitlePiper, PublicSubsFcsVars.strDatePiper, PublicSubsFcsVars.fntTitlePiper, PublicSubsFcsVars.fntDatePiper, PublicSubsFcsVars.fntIonPiper, PublicSubsFcsVars.fntPercentPiper)

        If Not IsNothing(dtData4Geochem) Then
            Dim iCount As Integer = 0
            Dim iCountAll As Integer = 0
            ' Without aggregation each stored date is plotted separately; with an aggregate only
            ' one pass is made and the date argument is Nothing. For example, three dates and two
            ' objects give six calls, or two when aggregating.
            Dim iAggr As Integer = dDatesGeochem.Length - 1
            If sAggregate <> "" Then
                iAggr = 0
            End If
            ' iShape is a form field reset to 1 here and advanced once per drawn series. iCount,
            ' also counted per drawn series, is the number passed to DrawPiperPnts.
            iShape = 1
            For iDate = 0 To iAggr
                ' strBHs here is the form-level array of objects, not the local of the same name
                ' in btShowGeochemData_Click.
                For BH = 1 To strBHs.Length
                    Dim dtAggregated As New DataTable
                    dtAggregated.Clear()
                    If sAggregate = "" Then
                        dtAggregated = CreateTab4GeochemVrt(strBHs(BH - 1), sAggregate, dDatesGeochem(iDate))
                    Else
                        dtAggregated = CreateTab4GeochemVrt(strBHs(BH - 1), sAggregate, Nothing)
                    End If
                    ' When CreateTab4GeochemVrt returns Nothing for an object and date, nothing is
                    ' drawn and neither counter advances, so the next drawn series takes the
                    ' unused number.
                    If Not IsNothing(dtAggregated) Then 'at this point we need to create the DT which will have agregated data AVL, MIN, MAX, FIRST, LAST and same basic structure
                        iCount += 1
                        DrawPiperPnts(dtAggregated, PublicSubsFcsVars.iSizePiper, iCount, PublicSubsFcsVars.fntLegendPiper, True)
                        iShape += 1
                        iCountAll += 1
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Prepares the Durov tab like the Piper tab, with a wider parameter list that also offers the
    ''' pH and TDS variants. The bare frame is drawn only while no data exists.
    ''' </summary>
    Private Sub tpDurov_Enter(sender As Object, e As EventArgs) Handles tpDurov.Enter
        Cursor.Current = Cursors.WaitCursor
        If bAssociatedFiles = False Then
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing")
        End If
        Dim strAvailablePar() As String = {"Na", "K", "Ca", "Mg", "SO4", "HCO3", "Cl", "NO3-N", "NO3", "pH", "pH_lab", "pH_field", "TDS", "TDS_lab", "TDS_field"}
        CreateTabAvail4Geochem(strAvailablePar)
        If IsNothing(dtData4Geochem) Then
            DrawDurov(PublicSubsFcsVars.strTitleDurov, PublicSubsFcsVars.strDateDurov, PublicSubsFcsVars.fntTitleDurov, PublicSubsFcsVars.fntDateDurov, PublicSubsFcsVars.fntIonDurov, PublicSubsFcsVars.fntPercentDurov)
        End If

        btCreateGeochem.Text = PublicSubsFcsVars.LocRM.GetString("sLbl16_fBHinfo")

        btClear.Text = PublicSubsFcsVars.LocRM.GetString("sLbl19_fBHinfo")
        If bAssociatedFiles = False Then
            If ToolStripStatusLabel1.Text <> PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo") Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fits pbDurov with the same ratio and margin as tpPiper_SizeChanged, then draws the Durov
    ''' frame and its series through DrawDurovPnts. It uses the same per-date or per-object looping
    ''' and skips tables that come back as Nothing.
    ''' </summary>
    Private Sub tpDurov_SizeChanged(sender As Object, e As EventArgs) Handles tpDurov.SizeChanged
        Dim pnlRat As Double = 0.8657142857142858
        Dim wdt As Integer = tpDurov.Width - 9
        Dim hgt As Integer = tpDurov.Height - 9
        ToolStripStatusLabel1.Text = "Angle: " & RadiansToDegrees(Math.Atan(pbDurov.Height / (pbDurov.Width * 0.5))) & ", Width: " & wdt & ", Height: " & hgt
        If pbDurov.Height / pbDurov.Width > pnlRat Then
            If wdt < hgt / pnlRat Then
                pbDurov.Size = New Size(wdt, CInt(wdt * pnlRat))
            Else
                pbDurov.Size = New Size(CInt(hgt / pnlRat), hgt)
            End If
        Else
            If hgt < wdt * pnlRat Then
                pbDurov.Size = New Size(CInt(hgt / pnlRat), hgt)
            Else
                pbDurov.Size = New Size(wdt, CInt(wdt * pnlRat))
            End If
        End If
        DrawDurov(PublicSubsFcsVars.strTitleDurov, PublicSubsFcsVars.strDateDurov, PublicSubsFcsVars.fntTitleDurov, PublicSubsFcsVars.fntDateDurov, PublicSubsFcsVars.fntIonDurov, PublicSubsFcsVars.fntPercentDurov)

        If Not IsNothing(dtData4Geochem) Then
            Dim iCount As Integer = 0
            Dim iAggr As Integer = dDatesGeochem.Length - 1
            If sAggregate <> "" Then
                iAggr = 0
            End If
            iShape = 1
            For iDate = 0 To iAggr
                For BH = 1 To strBHs.Length
                    Dim dtAggregated As New DataTable
                    dtAggregated.Clear()
                    If sAggregate = "" Then
                        dtAggregated = CreateTab4GeochemVrt(strBHs(BH - 1), sAggregate, dDatesGeochem(iDate))
                    Else
                        dtAggregated = CreateTab4GeochemVrt(strBHs(BH - 1), sAggregate, Nothing)
                    End If
                    If Not IsNothing(dtAggregated) Then 'at this point we need to create the DT which will have agregated data AVL, MIN, MAX, FIRST, LAST and same basic structure
                        iCount += 1
                        DrawDurovPnts(dtAggregated, PublicSubsFcsVars.iSizeDurov, iCount, PublicSubsFcsVars.fntLegendDurov, True)
                        iShape += 1
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Schoeller entry only narrows the parameter list, adding the ammonium entries, and sets
    ''' captions; it draws nothing.
    ''' </summary>
    Private Sub tpSchoeller_Enter(sender As Object, e As EventArgs) Handles tpSchoeller.Enter
        Cursor.Current = Cursors.WaitCursor
        If bAssociatedFiles = False Then
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing")
        End If
        Dim strAvailablePar() As String = {"Na", "K", "Ca", "Mg", "SO4", "HCO3", "Cl", "NO3-N", "NO3", "N_Ammonium", "NH4"}
        CreateTabAvail4Geochem(strAvailablePar)

        btCreateGeochem.Text = PublicSubsFcsVars.LocRM.GetString("sLbl16_fBHinfo")


        btClear.Text = PublicSubsFcsVars.LocRM.GetString("sLbl19_fBHinfo")
        If bAssociatedFiles = False Then
            If ToolStripStatusLabel1.Text <> PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo") Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The Lange tab works on one date at a time, so checkboxes are turned off and the show-data
    ''' button reads the selected row instead. The buttons get their own captions, and a reference
    ''' table is loaded into dgvLange.
    ''' </summary>
    Private Sub tpLange_Enter(sender As Object, e As EventArgs) Handles tpLange.Enter
        Cursor.Current = Cursors.WaitCursor
        If bAssociatedFiles = False Then
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing")
        End If
        Dim strAvailablePar() As String = {"Ca", "TDS", "TDS_lab", "TDS_field", "pH", "pH_lab", "pH_field", "HCO3"}
        CreateTabAvail4Geochem(strAvailablePar)
        lvDates.CheckBoxes = False

        btCreateGeochem.Text = PublicSubsFcsVars.LocRM.GetString("sLbl27_fBHinfo")


        btClear.Text = PublicSubsFcsVars.LocRM.GetString("sLbl28_fBHinfo")

        Dim reader As XmlReader
        ' The XML file is chosen by the upper-cased language name among CZ, EN, SK and BG, and any
        ' other language falls back to the English file. The file name is relative, so it is
        ' resolved against the current directory.
        If PublicSubsFcsVars.LangName.ToUpper = "CZ" Then
            reader = XmlReader.Create("Langelier_cz.xml", New XmlReaderSettings())
        Else
            If PublicSubsFcsVars.LangName.ToUpper = "EN" Then
                reader = XmlReader.Create("Langelier_en.xml", New XmlReaderSettings())
            Else
                If PublicSubsFcsVars.LangName.ToUpper = "SK" Then
                    reader = XmlReader.Create("Langelier_sk.xml", New XmlReaderSettings())
                Else
                    If PublicSubsFcsVars.LangName.ToUpper = "BG" Then
                        reader = XmlReader.Create("Langelier_bg.xml", New XmlReaderSettings())
                    Else
                        reader = XmlReader.Create("Langelier_en.xml", New XmlReaderSettings())
                    End If
                End If
            End If
        End If
        Dim ds As New DataSet

        ' ReadXml builds tables from the file, and the second table is shown after its first
        ' column is removed. btCalcLange_Click colours columns 0 to 2 of rows 0 to 10, so this
        ' table must keep at least three columns and eleven rows.
        ds.ReadXml(reader)
        reader.Close()
        ds.Tables(1).Columns.RemoveAt(0)
        dgvLange.DataSource = ds.Tables(1)
        If bAssociatedFiles = False Then
            If ToolStripStatusLabel1.Text <> PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo") Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Ready")
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks that all five inputs are numeric, selecting and focusing the first bad box. It then
    ''' computes dSH from them, highlights the matching band row in dgvLange and shows the value in
    ''' Label13.
    ''' </summary>
    Private Sub btCalcLange_Click(sender As Object, e As EventArgs) Handles btCalcLange.Click
        If Not IsNumeric(tbCa.Text) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg28_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
            tbCa.SelectAll()
            tbCa.Focus()
            Exit Sub
        End If
        If Not IsNumeric(tbMALK.Text) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg28_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
            tbMALK.SelectAll()
            tbMALK.Focus()
            Exit Sub
        End If
        If Not IsNumeric(tbpH.Text) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg28_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
            tbpH.SelectAll()
            tbpH.Focus()
            Exit Sub
        End If
        If Not IsNumeric(tbTDS.Text) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg28_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
            tbTDS.SelectAll()
            tbTDS.Focus()
            Exit Sub
        End If
        If Not IsNumeric(tbTemp.Text) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg28_fBHinfo"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sMsgTitle_fBHinfo"))
            tbTemp.SelectAll()
            tbTemp.Focus()
            Exit Sub
        End If
        Dim dSH As Double
        Dim dD, dK, dR As Double
        ' dPH = 9.3 + dD + dK - (dR + dSI), and dSH is the measured pH minus dPH. Example: TDS 100
        ' gives dD 0.1, temperature 25 gives dK about 2.088, Ca 100 gives dR 1.6 and MALK 100
        ' gives dSI 2, so dPH is about 7.888 and pH 8 gives dSH about 0.112. A zero or negative
        ' input passes IsNumeric but makes Log10 return -Infinity or NaN.
        dD = (Math.Log10(CDbl(tbTDS.Text)) - 1) / 10
        dK = -13.12 * Math.Log10(CDbl(tbTemp.Text) + 273) + 34.55
        dR = Math.Log10(CDbl(tbCa.Text)) - 0.4
        Dim dSI = Math.Log10(CDbl(tbMALK.Text))
        Dim dPH As Double = 9.3 + dD + dK - (dR + dSI)
        dSH = CDbl(tbpH.Text) - dPH
        Dim iR As Integer
        ' All rows are reset to white first, so only the newly matched row stays highlighted
        ' across repeated calculations.
        For iR = 0 To dgvLange.RowCount - 1
            For iC = 0 To 2
                dgvLange.Rows(iR).Cells(iC).Style.BackColor = Color.White
            Next
        Next
        Dim iR1 As Integer
        ' Bands run from row 0, for dSH of -5 or less, to row 10, for 4 or more. The middle band
        ' is open at both ends, so exactly -0.5 falls in row 4 and exactly 0.5 in row 6, while the
        ' example value 0.112 lands in row 5. A NaN value matches no case and leaves iR1 at 0.
        Select Case True
            Case dSH >= 4
                iR1 = 10
            Case dSH >= 3 And dSH < 4
                iR1 = 9
            Case dSH >= 2 And dSH < 3
                iR1 = 8
            Case dSH >= 1 And dSH < 2
                iR1 = 7
            Case dSH >= 0.5 And dSH < 1
                iR1 = 6
            Case dSH > -0.5 And dSH < 0.5
                iR1 = 5
            Case dSH > -1 And dSH <= -0.5
                iR1 = 4
            Case dSH > -2 And dSH <= -1
                iR1 = 3
            Case dSH > -3 And dSH <= -2
                iR1 = 2
            Case dSH > -5 And dSH <= -3
                iR1 = 1
            Case dSH <= -5
                iR1 = 0
        End Select
        For iC = 0 To 2
            dgvLange.Rows(iR1).Cells(iC).Style.BackColor = Color.LightSalmon
        Next
        Label13.Text = PublicSubsFcsVars.LocRM.GetString("sLbl34_fBHinfo") & ": " & dSH
    End Sub

    ''' <summary>
    ''' Opens fChartEditValue for the clicked point with its SID, the edited column name, the
    ''' current cell value and the area. The edit table is reloaded through ReadEditTable only when
    ''' the dialog reports that a redraw is needed.
    ''' </summary>
    Private Function zg1_PointEditEvent(sender As ZedGraph.ZedGraphControl, pane As GraphPane, curve As CurveItem, iPt As Integer) As Object Handles zg1.PointEditEvent
        ' The context menu is switched off here. After the dialog closes, bEditSave is cleared,
        ' selection and vertical editing are re-enabled, and Nothing is returned to ZedGraph.
        zg1.IsShowContextMenu = False
        ' The point's Z value holds the row's SID and the curve Tag names the column being edited.
        ' A row with that SID must exist, or drEditRows(0) fails.
        Dim drEditRows() As DataRow = dtEditTable.Select("SID = " & curve(iPt).Z)
        Dim fEdit As New fChartEditValue(CLng(curve(iPt).Z), curve.Tag.ToString, CStr(drEditRows(0).Item(curve.Tag.ToString)), strArea)

        fEdit.ShowDialog()
        If fEdit.ReDraw Then
            ReadEditTable()
        End If
        bEditSave = False
        zg1.IsEnableSelection = True
        zg1.IsEnableVEdit = True
        Return Nothing
    End Function

End Class
