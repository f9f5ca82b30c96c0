' Fills the hydrochemistry diagram tabs of the form from water-sample data for the dates listed in
' lvDates, and empties the active tab again on request. On the tpLange tab, one selected date and
' one well are read straight from MySQL into five text boxes. Every other tab uses the checked
' dates and an optional aggregate mode: CreateTab4GeochemVse builds a table covering all wells,
' and then CreateTab4GeochemVrt fetches each well's data for plotting as Stiff pictures, Piper or
' Durov points, or Schoeller curves. The two handlers share form fields such as dDatesGeochem,
' sAggregate, the title and date strings, iShape and the geochem dataset and table.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Geochem"
    ''' <summary>
    ''' Branches on the active diagram tab. tpLange reads only the single selected list item, while
    ''' every other tab works from the checked items. An empty selection or check list shows a
    ''' warning and returns before the wait cursor is set.
    ''' </summary>
    Private Sub btCreateGeochem_Click(sender As Object, e As EventArgs) Handles btCreateGeochem.Click
        If tcDiagrams.SelectedTab.Name = "tpLange" Then
            If Me.lvDates.SelectedItems.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg26_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                Exit Sub
            End If

            ' The second column may hold several well names separated by commas. When it does, the
            ' user picks one in fSelect, and the chosen name is taken from column 1 of the first
            ' row of its SelectedItems table. Cancelling the dialog leaves the labels and text
            ' boxes untouched.
            Dim strWell_Channels() As String = Me.lvDates.SelectedItems(0).SubItems(1).Text.Split(",")
            Dim strWell As String
            Dim strDate As String = Me.lvDates.SelectedItems(0).SubItems(0).Text
            If strWell_Channels.Length > 1 Then
                Dim frmSelect As New fSelect(strWell_Channels, LocRM.GetString("sMsg27_fBHinfo"), False)
                If frmSelect.ShowDialog = DialogResult.OK Then
                    strWell = frmSelect.SelectedItems.Rows(0).Item(1)
                Else
                    Exit Sub
                End If
            Else
                strWell = Me.lvDates.SelectedItems(0).SubItems(1).Text
            End If

            Me.Label12.Text = LocRM.GetString("sLbl29_fBHinfo") & " " & strWell
            ' CDate parses the list text with the current culture, and the label shows it again as
            ' the culture's short date.
            Me.Label14.Text = LocRM.GetString("sLbl36_fBHinfo") & " " & CDate(strDate).ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The view and parameter table names are built from UserName and LangName, so each
            ' user and language reads its own objects. Well, area and date are passed as command
            ' parameters. The join replaces the stored parameter code with Uni_name, which the
            ' DataTable.Select filters below match against.
            Dim sSelect As String = "SELECT Object, myDate, Uni_name AS Parameter, Operator, ValPar, Unit_water FROM `vSampleValue_" & UserName & "` INNER JOIN Parameter_" & LangName & " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & LangName & ".Param_name WHERE (Object = @Object And Area = @Area And myDate = @myDate);"
            Dim adapter As New MySqlDataAdapter(sSelect, conn)
            adapter.SelectCommand.Parameters.AddWithValue("@Object", strWell)
            adapter.SelectCommand.Parameters.AddWithValue("@Area", strArea)
            ' Formats the date as a MySQL-style datetime literal so the equality test against
            ' myDate compares the full timestamp.
            adapter.SelectCommand.Parameters.AddWithValue("@myDate", CDate(strDate).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim dt1 As New DataTable
            dt1.Clear()
            adapter.Fill(dt1)
            Dim drow() As DataRow

            ' Only the first matching row is used for each parameter. A parameter with no row
            ' leaves its text box with whatever it held before.
            drow = dt1.Select("Parameter = 'Ca'")
            If drow.Length > 0 Then
                Dim d As Double = drow(0).Item("ValPar")
                ' Values stored in mg/l are multiplied by 2.5, which is roughly the molar mass
                ' ratio of CaCO3 to Ca (about 100/40). So 40 mg/l Ca is shown as 100. Any other
                ' unit is shown unchanged.
                If drow(0).Item("Unit_water") = "mg/l" Then
                    d *= 2.5
                End If
                ' A non-"=" operator such as "<" is prefixed to the number, so a value 0.5 with
                ' "<" appears as "<0.5". Plain values are shown as the number alone.
                If Not drow(0).Item("Operator") = "=" Then
                    Me.tbCa.Text = drow(0).Item("Operator") & d
                Else
                    Me.tbCa.Text = d
                End If
            End If

            drow = dt1.Select("Parameter = 'HCO3'")
            If drow.Length > 0 Then
                Dim d As Double = drow(0).Item("ValPar")
                ' Dividing by 1.22, roughly the ratio of HCO3 (61) to half of CaCO3 (50), turns
                ' 122 mg/l HCO3 into 100. Other units pass through unchanged.
                If drow(0).Item("Unit_water") = "mg/l" Then
                    d /= 1.22
                End If
                If Not drow(0).Item("Operator") = "=" Then
                    Me.tbMALK.Text = drow(0).Item("Operator") & d
                Else
                    Me.tbMALK.Text = d
                End If
            End If

            ' pH is looked up in priority order: "pH" first, then "pH_lab", then "pH_field". Only
            ' the first name that has a row is used, and TDS and Temp below follow the same
            ' fallback pattern.
            drow = dt1.Select("Parameter = 'pH'")
            If drow.Length > 0 Then
                If Not drow(0).Item("Operator") = "=" Then
                    Me.tbpH.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                Else
                    Me.tbpH.Text = drow(0).Item("ValPar")
                End If
            Else
                drow = dt1.Select("Parameter = 'pH_lab'")
                If drow.Length > 0 Then
                    If Not drow(0).Item("Operator") = "=" Then
                        Me.tbpH.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                    Else
                        Me.tbpH.Text = drow(0).Item("ValPar")
                    End If
                Else
                    drow = dt1.Select("Parameter = 'pH_field'")
                    If drow.Length > 0 Then
                        If Not drow(0).Item("Operator") = "=" Then
                            Me.tbpH.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                        Else
                            Me.tbpH.Text = drow(0).Item("ValPar")
                        End If
                    End If
                End If
            End If

            drow = dt1.Select("Parameter = 'TDS'")
            If drow.Length > 0 Then
                If Not drow(0).Item("Operator") = "=" Then
                    Me.tbTDS.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                Else
                    Me.tbTDS.Text = drow(0).Item("ValPar")
                End If
            Else
                drow = dt1.Select("Parameter = 'TDS_lab'")
                If drow.Length > 0 Then
                    If Not drow(0).Item("Operator") = "=" Then
                        Me.tbTDS.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                    Else
                        Me.tbTDS.Text = drow(0).Item("ValPar")
                    End If
                Else
                    drow = dt1.Select("Parameter = 'TDS_field'")
                    If drow.Length > 0 Then
                        If Not drow(0).Item("Operator") = "=" Then
                            Me.tbTDS.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                        Else
                            Me.tbTDS.Text = drow(0).Item("ValPar")
                        End If
                    End If
                End If
            End If

            drow = dt1.Select("Parameter = 'Temp'")
            If drow.Length > 0 Then
                If Not drow(0).Item("Operator") = "=" Then
                    Me.tbTemp.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                Else
                    Me.tbTemp.Text = drow(0).Item("ValPar")
                End If
            Else
                drow = dt1.Select("Parameter = 'Temp_lab'")
                If drow.Length > 0 Then
                    If Not drow(0).Item("Operator") = "=" Then
                        Me.tbTemp.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                    Else
                        Me.tbTemp.Text = drow(0).Item("ValPar")
                    End If
                Else
                    drow = dt1.Select("Parameter = 'Temp_field'")
                    If drow.Length > 0 Then
                        If Not drow(0).Item("Operator") = "=" Then
                            Me.tbTemp.Text = drow(0).Item("Operator") & drow(0).Item("ValPar")
                        Else
                            Me.tbTemp.Text = drow(0).Item("ValPar")
                        End If
                    End If
                End If
            End If

        Else
            ' Graph tabs need at least one checked date. More than one checked date also needs an
            ' aggregate choice, because without one the per-date passes below would each redraw
            ' every well.
            If Me.lvDates.CheckedItems.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg24_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                Exit Sub
            End If
            If Me.lvDates.CheckedItems.Count > 1 And IsNothing(Me.cbAggregate.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg25_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
                Exit Sub
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Me.ToolStripStatusLabel1.Text = LocRM.GetString("Processing")

            Dim iDate As Integer = 0
            Dim strSelectedDates As String = ""
            Dim strTitleDate As String = ""

            ' Both bounds start at the first checked date and are widened in the loop to the
            ' earliest and latest checked dates, which form the title range.
            Dim Date1 As Date = Me.lvDates.CheckedItems.Item(0).Text
            Dim Date2 As Date = Me.lvDates.CheckedItems.Item(0).Text

            For Each itmDate As ListViewItem In Me.lvDates.CheckedItems
                ' Grows the shared date array one slot at a time. After the loop its upper bound
                ' is the checked count minus one, even if an earlier click left it longer.
                ReDim Preserve Me.dDatesGeochem(iDate)
                Me.dDatesGeochem(iDate) = CDate(itmDate.SubItems(0).Text)
                iDate += 1

                If Date1 > CDate(itmDate.SubItems(0).Text) Then
                    Date1 = CDate(itmDate.SubItems(0).Text)
                End If
                If Date2 < CDate(itmDate.SubItems(0).Text) Then
                    Date2 = CDate(itmDate.SubItems(0).Text)
                End If

                strSelectedDates &= Format(CDate(itmDate.SubItems(0).Text), CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & ", "
            Next
            ' Removes the trailing ", " from the joined list, so two dates give "d1, d2". At least
            ' one item is guaranteed here, so the string is never shorter than two characters.
            strSelectedDates = Strings.Left(strSelectedDates, Len(strSelectedDates) - 2)

            If Me.lvDates.CheckedItems.Count > 1 Then
                strTitleDate = Format(Date1, CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & " - " & Format(Date2, CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            Else
                strTitleDate = Format(Date1, CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            End If

            ' Without aggregation there is one pass per checked date. Every aggregate mode
            ' collapses this to a single pass, because the aggregated query spans all dates at
            ' once. A SelectedIndex of -1, which is allowed only with one checked date, falls to
            ' Case Else and gives one pass.
            Dim Loop_End As Integer = Me.dDatesGeochem.Length - 1
            Select Case Me.cbAggregate.SelectedIndex
                Case 0
                    sAggregate = ""
                Case 1
                    sAggregate = "Min"
                    Loop_End = 0
                Case 2
                    sAggregate = "Avg"
                    Loop_End = 0
                Case 3
                    sAggregate = "Max"
                    Loop_End = 0
                Case 4
                    sAggregate = "First"
                    Loop_End = 0
                Case 5
                    sAggregate = "Last"
                    Loop_End = 0
                Case Else
                    sAggregate = ""
            End Select

            ' Piper and Durov get the overall date range as their date line, while each Stiff
            ' picture gets its own date text below.
            strDatePiper = strTitleDate
            strDateDurov = strTitleDate

            'формуємо таблицю з даними по усіх свердловинах
            dsData4Geochem = New DataSet
            dsData4Geochem.Clear()
            ' Queries all wells for all checked dates and keeps the "Geochemie" table. If that
            ' table is missing, nothing is drawn and only the status text is reset.
            dsData4Geochem = CreateTab4GeochemVse(Me.dDatesGeochem)
            dtData4Geochem = New DataTable
            dtData4Geochem.Clear()
            dtData4Geochem = dsData4Geochem.Tables("Geochemie")

            If Not IsNothing(dtData4Geochem) Then
                Dim Nr As Integer = 0

                ' Piper and Durov draw their base diagram once, before any points, so the points
                ' of every well land on one shared diagram. Stiff and Schoeller draw per well
                ' inside the loop.
                If tcDiagrams.SelectedTab.Name = "tpPiper" Then
                    DrawPiper(strTitlePiper, strDatePiper, fntTitlePiper, fntDatePiper, fntIonPiper, fntPercentPiper)
                ElseIf tcDiagrams.SelectedTab.Name = "tpDurov" Then
                    DrawDurov(strTitleDurov, strDateDurov, fntTitleDurov, fntDateDurov, fntIonDurov, fntPercentDurov)
                End If


                'знаходимо різні свердловини, що потрапили в таблицю
                Dim lWellCollection As New List(Of String)
                ' Gathers the Object value of every row and then keeps each well name once. A well
                ' with several samples still gets a single picture or point per pass.
                For i As Integer = 0 To dtData4Geochem.Rows.Count - 1
                    Dim Well As String = dtData4Geochem.Rows(i).Item("Object")
                    lWellCollection.Add(Well)
                Next

                Dim WellCollection(-1) As String
                Dim WellCounter As Integer = 0
                For Each str As String In lWellCollection.Distinct.ToList
                    ReDim Preserve WellCollection(WellCounter)
                    WellCollection(WellCounter) = str
                    WellCounter += 1
                Next

                ' The iShape field restarts at 1 on each click and grows by one per Piper or Durov
                ' point, alongside the local counter Nr. A second click therefore numbers its
                ' points from the start again.
                iShape = 1
                For iPass As Integer = 0 To Loop_End
                    For I As Integer = 1 To WellCollection.Length
                        Dim dt As New DataTable
                        dt.Clear()

                        If sAggregate = "" Then
                            ' In per-date mode each pass asks for one well on one checked date,
                            ' and that date becomes the Stiff date line.
                            dt = CreateTab4GeochemVrt(WellCollection(I - 1), sAggregate, dDatesGeochem(iPass))
                            strDateStiff = dDatesGeochem(iPass).ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
                        Else
                            ' In aggregate mode Date.MinValue is passed as the date. The result
                            ' carries MinOfDate and MaxOfDate columns, and a well with no rows is
                            ' skipped without adding a picture or point.
                            dt = CreateTab4GeochemVrt(WellCollection(I - 1), sAggregate, Date.MinValue)
                            If IsNothing(dt) OrElse dt.Rows.Count = 0 Then Continue For
                            ' Equal bounds mean all of the well's samples share one date, so that
                            ' single date is shown. Otherwise the label reads "first - last".
                            If CDate(dt.Rows(0).Item("MinOfDate")) = CDate(dt.Rows(0).Item("MaxOfDate")) Then
                                strDateStiff = CDate(dt.Rows(0).Item("MinOfDate")).ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
                            Else
                                strDateStiff = CDate(dt.Rows(0).Item("MinOfDate")).ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & " - " & CDate(dt.Rows(0).Item("MaxOfDate")).ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
                            End If

                        End If
                        If Not IsNothing(dt) Then
                            Select Case tcDiagrams.SelectedTab.Name
                                Case "tpStiff"
                                    Dim pbStiff As New PictureBox
                                    Dim szStiff As New Size(315, 242)

                                    strSubTitleStiff = WellCollection(I - 1)

                                    ' A two-column Parameter/Value table records the well, titles,
                                    ' fonts, colour and date used for this picture. It is stored
                                    ' in the PictureBox Tag so the picture carries those settings
                                    ' with it.
                                    Dim dtTag As New DataTable
                                    dtTag.Clear()
                                    Dim dcTag As New DataColumn
                                    dcTag.ColumnName = "Parameter"
                                    dcTag.DataType = System.Type.GetType("System.String")
                                    dtTag.Columns.Add(dcTag)
                                    dcTag = New DataColumn
                                    dcTag.ColumnName = "Value"
                                    dcTag.DataType = System.Type.GetType("System.Object")
                                    dtTag.Columns.Add(dcTag)

                                    Dim drTag As DataRow
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "Object"
                                    drTag("Value") = WellCollection(I - 1)
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "strTitleStiff"
                                    drTag("Value") = strTitleStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "strSubTitleStiff"
                                    drTag("Value") = strSubTitleStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "strDateStiff"
                                    drTag("Value") = strDateStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "fntTitleStiff"
                                    drTag("Value") = fntTitleStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "fntSubTitleStiff"
                                    drTag("Value") = fntSubTitleStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "fntDateStiff"
                                    drTag("Value") = fntDateStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "fntLegendStiff"
                                    drTag("Value") = fntLegendStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "colStiff"
                                    drTag("Value") = colStiff
                                    dtTag.Rows.Add(drTag)
                                    drTag = dtTag.NewRow
                                    drTag("Parameter") = "myDate"
                                    ' The myDate entry holds the pass's own date in per-date mode.
                                    ' In aggregate mode it holds the comma-joined list of all
                                    ' checked dates.
                                    If sAggregate = "" Then
                                        drTag("Value") = dDatesGeochem(iPass)
                                    Else
                                        drTag("Value") = strSelectedDates
                                    End If
                                    dtTag.Rows.Add(drTag)

                                    pbStiff.Name = "pbStiff" & I
                                    pbStiff.BackColor = Color.White
                                    pbStiff.BorderStyle = BorderStyle.FixedSingle
                                    pbStiff.ContextMenuStrip = Me.cmsGeochem
                                    pbStiff.Size = szStiff
                                    pbStiff.Tag = dtTag
                                    ' Drawing happens before the picture is added to
                                    ' FlowLayoutPanel1. Pictures accumulate across clicks until
                                    ' btClear empties the panel.
                                    DrawStiff(pbStiff, dt, strTitleStiff, strSubTitleStiff, strDateStiff, fntTitleStiff, fntSubTitleStiff, fntDateStiff, fntLegendStiff)
                                    Me.FlowLayoutPanel1.Controls.Add(pbStiff)

                                Case "tpPiper"
                                    Nr += 1
                                    ' Nr is passed so that each well's point gets a running
                                    ' number, starting at 1 for the first well plotted in this
                                    ' click.
                                    DrawPiperPnts(dt, iSizePiper, Nr, fntLegendPiper, True)
                                    iShape += 1

                                Case "tpDurov"
                                    Nr += 1
                                    DrawDurovPnts(dt, iSizeDurov, Nr, fntLegendDurov, True)
                                    iShape += 1

                                Case "tpSchoeller"
                                    ' Adds this well's data to the same ZedGraph control on each
                                    ' call. Curves from earlier clicks remain until btClear
                                    ' removes them.
                                    CreateGraphSchoeller(Me.zgSchoeller, dt)

                            End Select
                        End If
                    Next


                Next
            End If
        End If

        ' Reached by both branches, so the status text returns to "Ready" even on the tpLange
        ' path, which never set "Processing".
        Me.ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        Me.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets only the active tab. Piper and Durov are emptied by redrawing their base diagram with
    ''' the stored titles, fonts and date text, which drops all plotted points.
    ''' </summary>
    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        Select Case tcDiagrams.SelectedTab.Name
            Case "tpStiff"
                Me.FlowLayoutPanel1.Controls.Clear()
            Case "tpPiper"
                DrawPiper(strTitlePiper, strDatePiper, fntTitlePiper, fntDatePiper, fntIonPiper, fntPercentPiper)
            Case "tpDurov"
                DrawDurov(strTitleDurov, strDateDurov, fntTitleDurov, fntDateDurov, fntIonDurov, fntPercentDurov)
            Case "tpSchoeller"
                ' Removes both curves and added graph objects. Invalidate is needed so the emptied
                ' pane is repainted at once.
                Me.zgSchoeller.GraphPane.CurveList.Clear()
                Me.zgSchoeller.GraphPane.GraphObjList.Clear()
                Me.zgSchoeller.Invalidate()
            Case "tpLange"
                Me.tbCa.Text = ""
                Me.tbTDS.Text = ""
                Me.tbMALK.Text = ""
                Me.tbTemp.Text = ""
                Me.tbpH.Text = ""
                ' Restores the label to its bare prefix without a well name, matching the state
                ' before any tpLange request.
                Me.Label12.Text = LocRM.GetString("sLbl29_fBHinfo")
        End Select
    End Sub
#End Region

End Class
