' Handles the meteo part of the fBHinfo form: a wind route view and a polar view, each with a grid
' and a picture box. btViewWindRoute_Click builds or reuses dsWindSpeed, can filter its Output
' table into Output_filter, binds the grid, and derives an axis maximum and major unit from the
' MinMax table before calling NakresliPodkladOsy and NakresliBody. btShowPolar_Click does the same
' for dsPolarInput through GetMaxAndStep and NakresliKrivku. The context menu cmsMeteo is shared
' by both picture boxes, and its color, increase, decrease and save items branch on the
' SourceControl's name and repeat the rendering calls from the stored state.
Imports MySql.Data.MySqlClient
Imports System.IO


Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form


    Private Sub btViewWindRoute_Click(sender As System.Object, e As System.EventArgs) Handles btViewWindRoute.Click

        ' The cursor and status text are set, and StatusStrip1.Refresh makes the label paint at
        ' once, because the work below runs on the UI thread before the form can repaint.
        Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = LocRM.GetString("Processing")
        StatusStrip1.Refresh()


        Dim iConstant As Integer

        ' dsWindSpeed is rebuilt through CreateTabWindSpeed only when needed: on first use (the
        ' grid has no data source), when the date filter is turned on or off, or when the range
        ' differs from the one kept in dFromWS/dToWS at the last build. Otherwise the cached
        ' dataset is reused and only the speed filter is applied again.
        If IsNothing(dgvWindRoute.DataSource) = True Then
            dsWindSpeed = New DataSet
            dsWindSpeed = CreateTabWindSpeed()

            If chbDate.Checked = True Then
                dFromWS = dtpFromWS.Value
                dToWS = dtpToWS.Value
            Else
                ' Nothing in dFromWS/dToWS records that the last build had no date range, and the
                ' HasValue checks below rely on it.
                dFromWS = Nothing
                dToWS = Nothing
            End If
        Else
            If chbDate.Checked = True Then
                If dFromWS.HasValue And dToWS.HasValue Then
                    ' Example: if the data were built for a range and the user then changes only
                    ' dtpToWS, the values differ and the data are rebuilt; if both pickers are
                    ' unchanged, the cached data are kept.
                    If dFromWS <> dtpFromWS.Value Or dToWS <> dtpToWS.Value = True Then
                        dsWindSpeed = New DataSet
                        dsWindSpeed = CreateTabWindSpeed()

                        dFromWS = dtpFromWS.Value
                        dToWS = dtpToWS.Value
                    End If
                Else
                    ' The date filter was off at the last build but is on now, so the data are
                    ' rebuilt with the picked range.
                    dsWindSpeed = New DataSet
                    dsWindSpeed = CreateTabWindSpeed()

                    dFromWS = dtpFromWS.Value
                    dToWS = dtpToWS.Value
                End If
            Else
                ' The date filter was just turned off after a dated build, so the data are rebuilt
                ' for all dates; if it was already off, the empty Else keeps the cached data.
                If dFromWS.HasValue And dToWS.HasValue Then
                    dsWindSpeed = New DataSet
                    dsWindSpeed = CreateTabWindSpeed()

                    dFromWS = Nothing
                    dToWS = Nothing
                Else
                End If
            End If
        End If


        If chbWindSpeed.Checked = True Then 'take only times with 

            ' The speed filter applies only when both bounds parse as numbers; otherwise the full
            ' Output table is shown as if the filter were off.
            If IsNumeric(tbWSFrom.Text) = True And IsNumeric(tbWSTo.Text) = True Then    'If there is some filter

                Dim dtvFilter As DataView = New DataView(dsWindSpeed.Tables("Output")) 'Vytvorim docasny datatable s vysledky hledani
                ' Commas become periods because DataView filter expressions take a period as the
                ' decimal sign; e.g. bounds "1,5" and "4" give "sParamWS >= 1.5 AND sParamWS <=
                ' 4", with both ends inclusive.
                dtvFilter.RowFilter = sParamWS & " >= " & tbWSFrom.Text.Replace(",", ".") & " AND " & sParamWS & " <= " & tbWSTo.Text.Replace(",", ".")

                Dim dtOutputFilter As DataTable = New DataTable
                dtOutputFilter = dtvFilter.ToTable
                dtOutputFilter.TableName = "Output_filter"

                ' A DataSet cannot hold two tables with the same name, so the previous filter
                ' result is removed before the new one is added.
                If dsWindSpeed.Tables.Contains("Output_filter") = True Then
                    dsWindSpeed.Tables.Remove("Output_filter")
                End If
                dsWindSpeed.Tables.Add(dtOutputFilter)

                dgvWindRoute.DataSource = dsWindSpeed.Tables("Output_filter")

            Else
                ' Dropping a stale Output_filter matters because the drawing step below uses
                ' Output_filter whenever it exists while chbWindSpeed is checked.
                If dsWindSpeed.Tables.Contains("Output_filter") = True Then
                    dsWindSpeed.Tables.Remove("Output_filter")
                End If
                dgvWindRoute.DataSource = dsWindSpeed.Tables("Output")
            End If
        Else
            dgvWindRoute.DataSource = dsWindSpeed.Tables("Output")
        End If

        ' The bound table is expected to have columns named Object and myDate.
        dgvWindRoute.Columns("Object").HeaderText = LocRM.GetString("myObject")
        dgvWindRoute.Columns("myDate").HeaderText = LocRM.GetString("myDate")
        GenerateNumOfRows(dgvWindRoute)

        Dim dtrMinMax() As DataRow
        ' iConstant is the MinMax table's Maximum rounded up to a whole number and serves as the
        ' axis maximum; a row with Item = 'Maximum' is expected, since row (0) is read without a
        ' check.
        dtrMinMax = dsWindSpeed.Tables("MinMax").Select("Item = 'Maximum'")
        iConstant = Math.Ceiling(dtrMinMax(0).Item("Value"))

        Dim dMaj As Double

        ' The major unit grows with the range: a maximum of 3.2 rounds to 4 and gives 1; 0.7
        ' rounds to 1, which is not below 1, so it gives 0.4; 12 gives 10. A rounded maximum of 50
        ' or more matches no case and leaves dMaj at 0.
        Select Case iConstant
            Case Is < 1
                dMaj = 0.2
            Case Is < 2
                dMaj = 0.4
            Case Is < 5
                dMaj = 1
            Case Is < 10
                dMaj = 2
            Case Is < 50
                dMaj = 10
        End Select


        ' The axes are set up with iConstant and dMaj first, then the rows go to NakresliBody with
        ' the same iConstant, using the columns at index 2 and 3.
        NakresliPodkladOsy(pbWindRoute, iConstant, dMaj) 'iMaxValue, dMajorUnit

        ' With the speed filter on, Output_filter is used if it exists; it is absent when the
        ' bounds were not numeric, and then the full Output table is used.
        If chbWindSpeed.Checked = True Then
            If IsNothing(dsWindSpeed.Tables("Output_filter")) = True Then
                NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output"), 2, 3, iConstant)
            Else
                NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output_filter"), 2, 3, iConstant)
            End If
        Else
            NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output"), 2, 3, iConstant)
        End If


        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        Cursor.Current = Cursors.Default
        StatusStrip1.Refresh()

    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' cmsMeteo serves both pbWindRoute and pbPolar, so each item checks the SourceControl's name
    ''' to know which chart the menu was opened on.
    ''' </summary>
    Private Sub tsmiChangeColor_Click(sender As Object, e As EventArgs) Handles tsmiChangeColor.Click
#Enable Warning IDE1006 ' Naming Styles

        If cmsMeteo.SourceControl.Name.ToString() = "pbWindRoute" Then

            ' The dialog starts at the current color, so Cancel leaves it unchanged; only OK
            ' replaces clrMeteo and leads to the new drawing calls.
            ColorDialog1.Color = clrMeteo

            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                clrMeteo = ColorDialog1.Color

                ' If the wind route was never built, nothing is drawn, but the chosen color is
                ' still kept.
                If IsNothing(dsWindSpeed) = False Then

                    Dim iConstant As Integer
                    Dim dtrMinMax() As DataRow

                    ' The same axis maximum as in btViewWindRoute_Click keeps the points on their
                    ' scale; this branch calls only NakresliBody again, not NakresliPodkladOsy.
                    dtrMinMax = dsWindSpeed.Tables("MinMax").Select("Item = 'Maximum'")
                    iConstant = Math.Ceiling(dtrMinMax(0).Item("Value"))

                    If chbWindSpeed.Checked = True AndAlso IsNothing(dsWindSpeed.Tables("Output_filter")) = False Then
                        NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output_filter"), 2, 3, iConstant)
                    Else
                        NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output"), 2, 3, iConstant)
                    End If
                End If
            End If

        ElseIf cmsMeteo.SourceControl.Name.ToString() = "pbPolar" Then
            ColorDialog1.Color = clrPolar

            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                clrPolar = ColorDialog1.Color

                ' GetMaxAndStep works on columns 1 and 2; element 0 is passed as the maximum and
                ' element 1 as the step, with 360 as the last argument of NakresliPodkladOsy.
                If IsNothing(dsPolarInput.Tables("Output")) = False Then
                    Dim ltItemsCount As List(Of Double) = GetMaxAndStep(dsPolarInput.Tables("Output"), 1, 2)

                    NakresliPodkladOsy(pbPolar, ltItemsCount(0), ltItemsCount(1), 360)
                    NakresliKrivku(pbPolar, dsPolarInput.Tables("Output"), 1, 2, ltItemsCount(0)) 'iMaxPlot
                End If
            End If
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Increase and Decrease change iMeteoFontConst or iPolarFontConst by one and then rerun the
    ''' full axis-and-data calls so the change shows at once; the counters have no lower or upper
    ''' bound here.
    ''' </summary>
    Private Sub tsmiIncrease_Click(sender As Object, e As EventArgs) Handles tsmiIncrease.Click
#Enable Warning IDE1006 ' Naming Styles

        If cmsMeteo.SourceControl.Name.ToString() = "pbWindRoute" Then
            iMeteoFontConst += +1

            If IsNothing(dsWindSpeed) = False Then

                Dim iConstant As Integer
                Dim dtrMinMax() As DataRow

                dtrMinMax = dsWindSpeed.Tables("MinMax").Select("Item = 'Maximum'")
                iConstant = Math.Ceiling(dtrMinMax(0).Item("Value"))

                Dim dMaj As Double

                ' This is the same step table as in btViewWindRoute_Click and tsmiDecrease_Click;
                ' a change to the axis steps must be made in all three copies.
                Select Case iConstant
                    Case Is < 1
                        dMaj = 0.2
                    Case Is < 2
                        dMaj = 0.4
                    Case Is < 5
                        dMaj = 1
                    Case Is < 10
                        dMaj = 2
                    Case Is < 50
                        dMaj = 10
                End Select

                NakresliPodkladOsy(pbWindRoute, iConstant, dMaj) 'iMaxValue, dMajorUnit

                If chbWindSpeed.Checked = True AndAlso IsNothing(dsWindSpeed.Tables("Output_filter")) = False Then
                    NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output_filter"), 2, 3, iConstant) 'X column, Y column, iMaxValue
                Else
                    NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output"), 2, 3, iConstant)
                End If
            End If

        ElseIf cmsMeteo.SourceControl.Name.ToString() = "pbPolar" Then
            iPolarFontConst += +1

            If IsNothing(dsPolarInput.Tables("Output")) = False Then
                Dim ltItemsCount As List(Of Double) = GetMaxAndStep(dsPolarInput.Tables("Output"), 1, 2)
                NakresliPodkladOsy(pbPolar, ltItemsCount(0), ltItemsCount(1), 360)
                NakresliKrivku(pbPolar, dsPolarInput.Tables("Output"), 1, 2, ltItemsCount(0)) 'iMaxPlot
            End If
        End If

    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Mirrors tsmiIncrease_Click with a step of -1.
    ''' </summary>
    Private Sub tsmiDecrease_Click(sender As Object, e As EventArgs) Handles tsmiDecrease.Click
#Enable Warning IDE1006 ' Naming Styles

        If cmsMeteo.SourceControl.Name.ToString() = "pbWindRoute" Then
            iMeteoFontConst += -1

            If IsNothing(dsWindSpeed) = False Then

                Dim iConstant As Integer
                Dim dtrMinMax() As DataRow

                dtrMinMax = dsWindSpeed.Tables("MinMax").Select("Item = 'Maximum'")
                iConstant = Math.Ceiling(dtrMinMax(0).Item("Value"))

                Dim dMaj As Double

                Select Case iConstant
                    Case Is < 1
                        dMaj = 0.2
                    Case Is < 2
                        dMaj = 0.4
                    Case Is < 5
                        dMaj = 1
                    Case Is < 10
                        dMaj = 2
                    Case Is < 50
                        dMaj = 10
                End Select

                NakresliPodkladOsy(pbWindRoute, iConstant, dMaj) 'iMaxValue, dMajorUnit

                If chbWindSpeed.Checked = True AndAlso IsNothing(dsWindSpeed.Tables("Output_filter")) = False Then
                    NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output_filter"), 2, 3, iConstant) 'X column, Y column, iMaxValue
                Else
                    NakresliBody(pbWindRoute, dsWindSpeed.Tables("Output"), 2, 3, iConstant)
                End If
            End If

        ElseIf cmsMeteo.SourceControl.Name.ToString() = "pbPolar" Then
            iPolarFontConst += -1

            If IsNothing(dsPolarInput.Tables("Output")) = False Then
                Dim ltItemsCount As List(Of Double) = GetMaxAndStep(dsPolarInput.Tables("Output"), 1, 2)
                NakresliPodkladOsy(pbPolar, ltItemsCount(0), ltItemsCount(1), 360)
                NakresliKrivku(pbPolar, dsPolarInput.Tables("Output"), 1, 2, ltItemsCount(0)) 'iMaxPlot
            End If
        End If

    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Saves the image currently in the chosen picture box; the wind route is saved only once
    ''' dsWindSpeed exists, the polar chart only once its Output table exists.
    ''' </summary>
    Private Sub tsmiSaveAs_Click(sender As Object, e As EventArgs) Handles tsmiSaveAs.Click
#Enable Warning IDE1006 ' Naming Styles

        If cmsMeteo.SourceControl.Name.ToString() = "pbWindRoute" Then

            If IsNothing(dsWindSpeed) = False Then

                SaveFileDialog1.Filter = "JPG File (*.jpg)|*.jpg|PNG File (*.png)|*.png"
                ' Clearing FileName stops the dialog from offering the previously saved name.
                SaveFileDialog1.FileName = ""

                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

                    Dim strExtension As String = IO.Path.GetExtension(SaveFileDialog1.FileName)

                    ' The extension match ignores case. Any other extension matches no case, and
                    ' nothing is written.
                    Select Case strExtension.ToLower()
                        ' JPEG is written through GetEncoderInfo("image/jpeg") with
                        ' Encoder.Quality set to 100, given as a Long (100L) as the Quality
                        ' parameter takes.
                        Case ".jpg"
                            Dim jgpEncoder As Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")
                            Dim myEncoder As System.Drawing.Imaging.Encoder = Imaging.Encoder.Quality
                            Dim myEncoderParameter As Imaging.EncoderParameter = New Imaging.EncoderParameter(myEncoder, 100L)
                            Dim myEncoderParameters As Imaging.EncoderParameters = New Imaging.EncoderParameters(1)

                            myEncoderParameters.Param(0) = myEncoderParameter
                            pbWindRoute.Image.Save(SaveFileDialog1.FileName, jgpEncoder, myEncoderParameters)
                        ' PNG needs no quality setting, so the plain ImageFormat overload is used.
                        Case ".png"
                            pbWindRoute.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Png)
                    End Select
                End If
            End If

        ElseIf cmsMeteo.SourceControl.Name.ToString() = "pbPolar" Then

            If IsNothing(dsPolarInput.Tables("Output")) = False Then

                SaveFileDialog1.Filter = "JPG File (*.jpg)|*.jpg|PNG File (*.png)|*.png"
                SaveFileDialog1.FileName = ""

                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

                    Dim strExtension As String = IO.Path.GetExtension(SaveFileDialog1.FileName)

                    ' The same extension rules as in the wind route branch apply here.
                    Select Case strExtension.ToLower()
                        Case ".jpg"
                            Dim jgpEncoder As Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")
                            Dim myEncoder As System.Drawing.Imaging.Encoder = Imaging.Encoder.Quality
                            Dim myEncoderParameter As Imaging.EncoderParameter = New Imaging.EncoderParameter(myEncoder, 100L)
                            Dim myEncoderParameters As Imaging.EncoderParameters = New Imaging.EncoderParameters(1)

                            myEncoderParameters.Param(0) = myEncoderParameter
                            pbPolar.Image.Save(SaveFileDialog1.FileName, jgpEncoder, myEncoderParameters)
                        Case ".png"
                            pbPolar.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Png)
                    End Select
                End If
            End If
        End If


    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Sub chbPolarDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbPolarDate.CheckedChanged
#Enable Warning IDE1006 ' Naming Styles
        ' The date pickers and Label36 and Label37 are usable only while chbPolarDate is checked.
        If chbPolarDate.Checked = True Then
            dtpPolarFrom.Enabled = True
            dtpPolarTo.Enabled = True
            Label36.Enabled = True
            Label37.Enabled = True
        Else
            dtpPolarFrom.Enabled = False
            dtpPolarTo.Enabled = False
            Label36.Enabled = False
            Label37.Enabled = False
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Sub SplitContainer11_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer11.SplitterMoved
#Enable Warning IDE1006 ' Naming Styles
        Try
            ' Column 1 gets an absolute width two pixels smaller than the splitter distance, so it
            ' follows the splitter; the count check makes sure index 1 exists, and any exception
            ' is caught and ignored.
            If TableLayoutPanel16.ColumnStyles.Count > 1 Then
                With TableLayoutPanel16.ColumnStyles(1)
                    .SizeType = SizeType.Absolute
                    .Width = SplitContainer11.SplitterDistance - 2
                End With
            End If
        Catch ex As Exception

        End Try

    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Sub pbPolar_SizeChanged(sender As Object, e As EventArgs) Handles pbPolar.SizeChanged
#Enable Warning IDE1006 ' Naming Styles
        ' Redraws the polar chart at the new size; the two checks skip it before any polar data
        ' have been built.
        If IsNothing(dsPolarInput) = False Then
            If IsNothing(dsPolarInput.Tables("Output")) = False Then
                Dim ltItemsCount As List(Of Double) = GetMaxAndStep(dsPolarInput.Tables("Output"), 1, 2)
                NakresliPodkladOsy(pbPolar, ltItemsCount(0), ltItemsCount(1), 360)
                NakresliKrivku(pbPolar, dsPolarInput.Tables("Output"), 1, 2, ltItemsCount(0))
            End If
        End If
    End Sub


#Disable Warning IDE1006 ' Naming Styles
    Private Sub btShowPolar_Click(sender As Object, e As EventArgs) Handles btShowPolar.Click
#Enable Warning IDE1006 ' Naming Styles
        Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = LocRM.GetString("Processing")
        StatusStrip1.Refresh()

        ' Both axis selections are required; the status and cursor are reset before Exit Sub so
        ' the form does not stay in the Processing state.
        If IsNothing(cbHorizontal.SelectedItem) = True Or IsNothing(cbVertical.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sMsg5_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
            ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
            Cursor.Current = Cursors.Default
            StatusStrip1.Refresh()
            Exit Sub
        End If

        ' CreatePolarDatatable runs before dsPolarInput.Tables("Output") is read, and that table
        ' is checked for Nothing before binding and drawing.
        CreatePolarDatatable()

        If IsNothing(dsPolarInput.Tables("Output")) = False Then
            dgvPolarData.DataSource = dsPolarInput.Tables("Output")
            dgvPolarData.Columns("myDate").HeaderText = LocRM.GetString("myDate")

            GenerateNumOfRows(dgvPolarData)
            ' This is the same GetMaxAndStep, NakresliPodkladOsy, NakresliKrivku sequence as in
            ' the color, size, increase and decrease handlers, so each of them renders the polar
            ' chart the same way.
            Dim ltItemsCount As List(Of Double) = GetMaxAndStep(dsPolarInput.Tables("Output"), 1, 2)

            NakresliPodkladOsy(pbPolar, ltItemsCount(0), ltItemsCount(1), 360)
            NakresliKrivku(pbPolar, dsPolarInput.Tables("Output"), 1, 2, ltItemsCount(0))
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        Cursor.Current = Cursors.Default
        StatusStrip1.Refresh()
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Sub dgvImages_DragEnter(sender As Object, e As DragEventArgs) Handles dgvImages.DragEnter
#Enable Warning IDE1006 ' Naming Styles
        ' Only file drops are accepted, as a copy; any other data gets DragDropEffects.None, which
        ' shows the no-drop cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

End Class
