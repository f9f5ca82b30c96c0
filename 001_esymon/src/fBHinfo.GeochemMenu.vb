' Handles the geochemistry part of the form: it saves a rendered diagram to an image file, replots
' Piper or Durov diagram points in two legend modes, builds a standalone legend bitmap, and sets
' up the tabs when they are entered. The three legend handlers follow one path: build a date
' caption from dDatesGeochem, turn cbAggregate's index into an aggregate keyword and a step count,
' store the caption in the shared PublicSubsFcsVars strings, collect the distinct "Object" values
' of dtData4Geochem, then for each step and object fetch a table from CreateTab4GeochemVrt and
' hand it to a drawing routine. They share the sAggregate, iShape and bmpGeochemLegend fields.
' lvDates_ItemChecked controls whether cbAggregate can be used, and so decides which branch those
' handlers take.
Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

#Region "Class variables and functions needed to handles graphs"
#Region "Context menu sections (timeseries, graphs, etc..)"
    ''' <summary>
    ''' When ctrlSourceCMS is a PictureBox, that control is captured at its own size. Otherwise
    ''' ctrlSourceCMS is cast to FlowLayoutPanel, and FlowLayoutPanel1 is the control that gets
    ''' drawn and saved.
    ''' </summary>
    Private Sub tsmGeochem_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGeochem_save.Click
        If TypeOf ctrlSourceCMS Is PictureBox Then
            Dim srcPic As PictureBox = CType(ctrlSourceCMS, PictureBox)
            Dim bmpToSave As New Bitmap(srcPic.Width, srcPic.Height)
            srcPic.DrawToBitmap(bmpToSave, New Rectangle(0, 0, srcPic.Width, srcPic.Height))

            ' FilterIndex is 1-based and follows the order of entries in this filter: 1 PNG, 2
            ' JPEG, 3 BMP, 4 WMF. Any reordering here must also be made in the Select Case below.
            SaveFileDialog1.Filter = "PNG File (*.png)|*.png|JPEG file (*.jpg)|*.jpg|BMP file (*.bmp)|*.bmp|WMF file (*.wmf)|*.wmf"
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Select Case SaveFileDialog1.FilterIndex
                    Case 1
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Png)
                    Case 2
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case 3
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                    Case 4
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Wmf)
                End Select
            End If
            ' Runs whether the dialog returned OK or was cancelled, so the captured bitmap is
            ' released on every path.
            bmpToSave.Dispose()
        Else
            Dim srcFLP As FlowLayoutPanel = CType(ctrlSourceCMS, FlowLayoutPanel)
            Dim bmpToSave As New Bitmap(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)
            FlowLayoutPanel1.DrawToBitmap(bmpToSave, New Rectangle(0, 0, FlowLayoutPanel1.Width, FlowLayoutPanel1.Height))

            SaveFileDialog1.Filter = "PNG File (*.png)|*.png|JPEG file (*.jpg)|*.jpg|BMP file (*.bmp)|*.bmp|WMF file (*.wmf)|*.wmf"
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Select Case SaveFileDialog1.FilterIndex
                    Case 1
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Png)
                    Case 2
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case 3
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                    Case 4
                        bmpToSave.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Wmf)
                End Select
            End If
            bmpToSave.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as tsmAddLegend_Click. The only difference is that False instead of True is passed
    ''' as the last argument to DrawPiperPnts and DrawDurovPnts.
    ''' </summary>
    Private Sub tsmDelLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelLegend.Click
        ' Needs loaded data and at least one checked date. VB's And does not short-circuit, so
        ' both sides are always evaluated.
        If Not IsNothing(dtData4Geochem) And lvDates.CheckedItems.Count <> 0 Then
            Dim d As New List(Of Date)
            ' The dates are copied into a list so Min and Max can be taken. If dDatesGeochem is
            ' empty, Min throws, so it must hold at least one date here.
            For Each dt As Date In dDatesGeochem
                d.Add(dt)
            Next

            Dim sDateAx As String = ""
            ' The branch follows the checked count in lvDates, but the values come from
            ' dDatesGeochem. With two checked dates the caption is "earliest - latest" in the
            ' current culture's short date pattern. With one date it is just that date.
            If lvDates.CheckedItems.Count > 1 Then
                sDateAx = Format(d.Min(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & " - " & Format(d.Max(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            Else
                sDateAx = Format(d.Min(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            End If
            ' By default there is one step per date. For example, three dates give steps 0 to 2,
            ' and each object is plotted once per date. Any aggregate sets iMax to 0, so each
            ' object is plotted once.
            Dim iMax As Integer = dDatesGeochem.Length - 1
            ' SelectedIndex is -1 once lvDates_ItemChecked clears the selection. That value falls
            ' to Case Else and is handled like "All".
            Select Case cbAggregate.SelectedIndex
                Case 0
                    '// ALL
                    sAggregate = ""
                Case 1 '//Min
                    sAggregate = "Min"
                    iMax = 0
                Case 2 '//Average
                    sAggregate = "Avg"
                    iMax = 0
                Case 3 '//Max
                    sAggregate = "Max"
                    iMax = 0
                Case 4 '//First
                    sAggregate = "First"
                    iMax = 0
                Case 5 '//Last
                    sAggregate = "Last"
                    iMax = 0
                Case Else
                    sAggregate = ""
            End Select

            ' Both the Piper and Durov captions are updated, whichever tab is active, so switching
            ' tabs shows the same date range.
            PublicSubsFcsVars.strDatePiper = sDateAx
            PublicSubsFcsVars.strDateDurov = sDateAx

            Dim iCount As Integer = 0
            ' The diagram itself is drawn before any points are added by the loop further down. A
            ' tab other than Piper or Durov draws nothing.
            If tcDiagrams.SelectedTab.Name = "tpPiper" Then
                DrawPiper(PublicSubsFcsVars.strTitlePiper, PublicSubsFcsVars.strDatePiper, PublicSubsFcsVars.fntTitlePiper, PublicSubsFcsVars.fntDatePiper, PublicSubsFcsVars.fntIonPiper, PublicSubsFcsVars.fntPercentPiper)
            ElseIf tcDiagrams.SelectedTab.Name = "tpDurov" Then
                DrawDurov(PublicSubsFcsVars.strTitleDurov, PublicSubsFcsVars.strDateDurov, PublicSubsFcsVars.fntTitleDurov, PublicSubsFcsVars.fntDateDurov, PublicSubsFcsVars.fntIonDurov, PublicSubsFcsVars.fntPercentDurov)
            End If

            '// Create a list object
            Dim al As New List(Of String)

            '// Loop through the datatable and add every value to the object
            For iRowCount As Integer = 0 To dtData4Geochem.Rows.Count - 1
                ' Needs a column named "Object" in dtData4Geochem. Each value is added to a list
                ' of strings through implicit conversion.
                al.Add(dtData4Geochem.Rows(iRowCount).Item("Object"))
            Next

            ' objs starts with one empty slot, and ReDim Preserve grows it one distinct value at a
            ' time. Distinct keeps first-seen order, so rows A, B, A give {A, B}. With no rows,
            ' objs stays one element holding Nothing.
            Dim objs() As String = New String(0) {}
            Dim iIndex As Integer = 0
            For Each s In al.Distinct.ToList
                ReDim Preserve objs(iIndex)
                objs(iIndex) = s
                iIndex += 1
            Next

            ' Restarts shape numbering so each redraw begins at shape 1. iShape then advances once
            ' per plotted table.
            iShape = 1
            For iSteps As Integer = 0 To iMax
                For iPnts As Integer = 1 To objs.Length
                    Dim dtLorralinData As New DataTable
                    dtLorralinData.Clear()

                    ' With no aggregate, the step's date is passed, so one table is built per
                    ' object per date. With an aggregate, Nothing is passed as the date, and a
                    ' single table per object is built.
                    If sAggregate = "" Then
                        dtLorralinData = CreateTab4GeochemVrt(objs(iPnts - 1), sAggregate, dDatesGeochem(iSteps))
                    Else
                        dtLorralinData = CreateTab4GeochemVrt(objs(iPnts - 1), sAggregate, Nothing)
                    End If

                    ' A Nothing result is skipped without advancing iCount or iShape, so the
                    ' numbering of plotted series stays contiguous.
                    If Not IsNothing(dtLorralinData) Then
                        Select Case tcDiagrams.SelectedTab.Name
                            Case "tpPiper"
                                iCount += 1
                                DrawPiperPnts(dtLorralinData, PublicSubsFcsVars.iSizePiper, iCount, PublicSubsFcsVars.fntLegendPiper, False)
                                iShape += 1
                            Case "tpDurov"
                                iCount += 1
                                DrawDurovPnts(dtLorralinData, PublicSubsFcsVars.iSizeDurov, iCount, PublicSubsFcsVars.fntLegendDurov, False)
                                iShape += 1
                        End Select
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same flow as tsmDelLegend_Click, but passes True as the last argument to DrawPiperPnts and
    ''' DrawDurovPnts.
    ''' </summary>
    Private Sub tsmAddLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddLegend.Click
        ' Same guard as the other legend handlers: data must be loaded and at least one date
        ' checked.
        If Not IsNothing(dtData4Geochem) And lvDates.CheckedItems.Count <> 0 Then
            Dim d As New List(Of Date)
            For Each dt As Date In dDatesGeochem
                d.Add(dt)
            Next

            Dim sDateAx As String = ""
            If lvDates.CheckedItems.Count > 1 Then
                sDateAx = Format(d.Min(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & " - " & Format(d.Max(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            Else
                sDateAx = Format(d.Min(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            End If
            ' As in the other handlers, iMax + 1 is the number of date steps, reduced to one step
            ' when an aggregate is chosen.
            Dim iMax As Integer = dDatesGeochem.Length - 1
            Select Case cbAggregate.SelectedIndex
                Case 0
                    '// ALL
                    sAggregate = ""
                Case 1 '//Min
                    sAggregate = "Min"
                    iMax = 0
                Case 2 '//Average
                    sAggregate = "Avg"
                    iMax = 0
                Case 3 '//Max
                    sAggregate = "Max"
                    iMax = 0
                Case 4 '//First
                    sAggregate = "First"
                    iMax = 0
                Case 5 '//Last
                    sAggregate = "Last"
                    iMax = 0
                Case Else
                    sAggregate = ""
            End Select

            PublicSubsFcsVars.strDatePiper = sDateAx
            PublicSubsFcsVars.strDateDurov = sDateAx

            Dim iCount As Integer = 0
            ' The diagram is drawn before its points are added in the loop below.
            If tcDiagrams.SelectedTab.Name = "tpPiper" Then
                DrawPiper(PublicSubsFcsVars.strTitlePiper, PublicSubsFcsVars.strDatePiper, PublicSubsFcsVars.fntTitlePiper, PublicSubsFcsVars.fntDatePiper, PublicSubsFcsVars.fntIonPiper, PublicSubsFcsVars.fntPercentPiper)
            ElseIf tcDiagrams.SelectedTab.Name = "tpDurov" Then
                DrawDurov(PublicSubsFcsVars.strTitleDurov, PublicSubsFcsVars.strDateDurov, PublicSubsFcsVars.fntTitleDurov, PublicSubsFcsVars.fntDateDurov, PublicSubsFcsVars.fntIonDurov, PublicSubsFcsVars.fntPercentDurov)
            End If

            '// Create a list object
            Dim al As New List(Of String)

            '// Loop through the datatable and add every value to the object
            For iRowCount As Integer = 0 To dtData4Geochem.Rows.Count - 1
                al.Add(dtData4Geochem.Rows(iRowCount).Item("Object"))
            Next

            Dim objs() As String = New String(0) {}
            Dim iIndex As Integer = 0
            For Each s In al.Distinct.ToList
                ReDim Preserve objs(iIndex)
                objs(iIndex) = s
                iIndex += 1
            Next

            ' Shape numbering restarts at 1 for this redraw.
            iShape = 1
            For iSteps As Integer = 0 To iMax
                For iPnts As Integer = 1 To objs.Length
                    Dim dtLorralinData As New DataTable
                    dtLorralinData.Clear()

                    If sAggregate = "" Then
                        dtLorralinData = CreateTab4GeochemVrt(objs(iPnts - 1), sAggregate, dDatesGeochem(iSteps))
                    Else
                        dtLorralinData = CreateTab4GeochemVrt(objs(iPnts - 1), sAggregate, Nothing)
                    End If

                    If Not IsNothing(dtLorralinData) Then
                        Select Case tcDiagrams.SelectedTab.Name
                            Case "tpPiper"
                                iCount += 1
                                DrawPiperPnts(dtLorralinData, PublicSubsFcsVars.iSizePiper, iCount, PublicSubsFcsVars.fntLegendPiper, True)
                                iShape += 1
                            Case "tpDurov"
                                iCount += 1
                                DrawDurovPnts(dtLorralinData, PublicSubsFcsVars.iSizeDurov, iCount, PublicSubsFcsVars.fntLegendDurov, True)
                                iShape += 1
                        End Select
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Leaves the diagram on screen untouched. Each series is drawn into bmpGeochemLegend with
    ''' DrawGeochemPntsLegend, and the result is shown in a modal fViewPicture.
    ''' </summary>
    Private Sub tsmShowLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowLegend.Click
        If Not IsNothing(dtData4Geochem) And lvDates.CheckedItems.Count <> 0 Then
            Dim d As New List(Of Date)
            For Each dt As Date In dDatesGeochem
                d.Add(dt)
            Next

            Dim sDateAx As String = ""
            If lvDates.CheckedItems.Count > 1 Then
                sDateAx = Format(d.Min(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern) & " - " & Format(d.Max(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            Else
                sDateAx = Format(d.Min(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            End If
            Dim iMax As Integer = dDatesGeochem.Length - 1
            Select Case cbAggregate.SelectedIndex
                Case 0
                    '// ALL
                    sAggregate = ""
                Case 1 '//Min
                    sAggregate = "Min"
                    iMax = 0
                Case 2 '//Average
                    sAggregate = "Avg"
                    iMax = 0
                Case 3 '//Max
                    sAggregate = "Max"
                    iMax = 0
                Case 4 '//First
                    sAggregate = "First"
                    iMax = 0
                Case 5 '//Last
                    sAggregate = "Last"
                    iMax = 0
                Case Else
                    sAggregate = ""
            End Select

            PublicSubsFcsVars.strDatePiper = sDateAx
            PublicSubsFcsVars.strDateDurov = sDateAx

            ' iCount here counts every non-Nothing table, on either tab, before the tab-specific
            ' call is made.
            Dim iCount As Integer = 0

            '// Create a list object
            Dim al As New List(Of String)

            '// Loop through the datatable and add every value to the object
            For iRowCount As Integer = 0 To dtData4Geochem.Rows.Count - 1
                al.Add(dtData4Geochem.Rows(iRowCount).Item("Object"))
            Next

            Dim objs() As String = New String(0) {}
            Dim iIndex As Integer = 0
            For Each s In al.Distinct.ToList
                ReDim Preserve objs(iIndex)
                objs(iIndex) = s
                iIndex += 1
            Next

            iShape = 1

            ' Each legend row is the larger of the sample text height and the marker size, plus 4
            ' px. For example, text 15 and size 10 give 19, while text 15 and size 20 give 24. The
            ' Piper font and size are used even when the Durov tab is active.
            Dim g1 As Graphics = Me.CreateGraphics
            Dim iPltHeight As Integer
            If g1.MeasureString("Some text", PublicSubsFcsVars.fntLegendPiper).Height > PublicSubsFcsVars.iSizePiper Then
                iPltHeight = CInt(g1.MeasureString("Some text", PublicSubsFcsVars.fntLegendPiper).Height + 4)
            Else
                iPltHeight = PublicSubsFcsVars.iSizePiper + 4
            End If
            g1.Dispose()
            ' The previous legend bitmap is disposed before being replaced, so repeated clicks
            ' don't leave the old image alive.
            If bmpGeochemLegend IsNot Nothing Then bmpGeochemLegend.Dispose()
            ' Width is fixed at 300. Height allows one row per object per step plus 50. For
            ' example, 4 objects, 3 dates and 19 px rows give 4*3*19+50 = 278. Skipped Nothing
            ' tables leave unused space at the bottom.
            bmpGeochemLegend = New Bitmap(300, objs.Count * (iMax + 1) * iPltHeight + 50)

            For iSteps As Integer = 0 To iMax
                For iPnts As Integer = 1 To objs.Length
                    Dim dtLorralinData As New DataTable
                    dtLorralinData.Clear()

                    ' The date-or-aggregate choice is the same as in the other legend handlers, so
                    ' the legend lists the same series as the diagram.
                    If sAggregate = "" Then
                        dtLorralinData = CreateTab4GeochemVrt(objs(iPnts - 1), sAggregate, dDatesGeochem(iSteps))
                    Else
                        dtLorralinData = CreateTab4GeochemVrt(objs(iPnts - 1), sAggregate, Nothing)
                    End If

                    If Not IsNothing(dtLorralinData) Then
                        iCount += 1

                        Select Case tcDiagrams.SelectedTab.Name
                            Case "tpPiper"
                                DrawGeochemPntsLegend(dtLorralinData, PublicSubsFcsVars.iSizePiper, iCount, PublicSubsFcsVars.fntLegendPiper)
                            Case "tpDurov"
                                DrawGeochemPntsLegend(dtLorralinData, PublicSubsFcsVars.iSizeDurov, iCount, PublicSubsFcsVars.fntLegendDurov)
                        End Select

                        ' iShape advances only for tables that were drawn, matching the numbering
                        ' used when the diagram points were plotted.
                        iShape += 1
                    End If
                Next
            Next

            ' ShowDialog blocks until the viewer closes, and the form is disposed right after.
            ' bmpGeochemLegend stays alive until the next legend is built.
            Dim frmView As fViewPicture = New fViewPicture(bmpGeochemLegend, 2)
            frmView.ShowDialog()
            frmView.Dispose()
        End If
    End Sub
#End Region
#End Region


    ''' <summary>
    ''' Shows the localized no-data message in the status bar only when there are no associated
    ''' files and no data. tpTimeseriesII_Enter repeats the same check.
    ''' </summary>
    Private Sub tpTimeseries_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpTimeseries.Enter
        If Not bAssociatedFiles Then
            If Not bSomeData Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo")
            End If
        End If
    End Sub

    Private Sub tpTimeseriesII_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpTimeseriesII.Enter
        If Not bAssociatedFiles Then
            If Not bSomeData Then
                ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("sMsg32_fBHinfo")
            End If
        End If
    End Sub

    Private Sub tpGeochem_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpGeochem.Enter
        ' The wait cursor is set back to Default at the end of this handler.
        Cursor.Current = Cursors.WaitCursor

        '// Give few informations!
        If Not bAssociatedFiles Then
            ToolStripStatusLabel1.Text = PublicSubsFcsVars.LocRM.GetString("Processing") '"Processing"
        End If

        '// Check if the user has selected enought variables to performe geochemical calculations
        Dim sVarsGeochem() As String = {"Na", "K", "Ca", "Mg", "SO4", "HCO3", "Cl", "NO3-N", "NO3"}

        ' Passes the ion names listed above to CreateTabAvail4Geochem each time the tab is
        ' entered.
        CreateTabAvail4Geochem(sVarsGeochem)
        btCreateGeochem.Text = PublicSubsFcsVars.LocRM.GetString("sLbl16_fBHinfo") '"Create"
        btClear.Text = PublicSubsFcsVars.LocRM.GetString("sLbl19_fBHinfo") '"Clear"
        ' Date checkboxes are turned off while the Lange tab is selected, and turned on for every
        ' other diagram tab.
        If tcDiagrams.SelectedTab.Name = tpLange.Name Then
            lvDates.CheckBoxes = False
        Else
            lvDates.CheckBoxes = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tpCoords_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpCoords.Enter
        '// Done every time
        ReadCoordinates()
    End Sub
#Region "Piper diagrams"
    ''' <summary>
    ''' Aggregation is enabled only with two or more checked dates. With zero or one, the combo is
    ''' disabled and its selection cleared. That sets SelectedIndex to -1, which the legend handlers
    ''' treat as "All".
    ''' </summary>
    Private Sub lvDates_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvDates.ItemChecked
        If lvDates.CheckedItems.Count > 1 Then
            cbAggregate.Enabled = True
        Else
            cbAggregate.Enabled = False
            cbAggregate.SelectedItem = Nothing
        End If
    End Sub

#End Region


End Class
