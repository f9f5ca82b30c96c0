' Draws horizontal profile charts with ZedGraph, turns paired CumA/CumB readings into azimuth
' tables, and lets the user set symmetric axis ranges on zgProfile. DrawProfileGraph_horizontal
' takes a DataTable whose column 0 is the X position and whose later columns are plotted values.
' It chooses which columns to draw and the chart title from the form's controls and dtParameters,
' then scales the Y axis symmetrically around zero. AzimuthPartial and AzimuthResulting both pivot
' dtInputTable rows for CumA and CumB the same way, pair the two tables cell by cell, map each A/B
' pair to an angle through quadrant cases, add the offset dAziDrazka and bind the result to a
' grid. The shared form state read here is dtInputTable, dtParameters, dDepth, LocRM and myColor.
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports MySql.Data.MySqlClient
Imports ZedGraph
Imports System.Globalization.CultureInfo
Imports System.Math
Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the pane and rebuilds curves, axes and scales on every call. LocParam, when given,
    ''' replaces the current cbParameter selection for the title lookup. LocDepth, when above zero,
    ''' replaces dDepth as the X axis maximum.
    ''' </summary>
    Private Sub DrawProfileGraph_horizontal(ByVal zgc As ZedGraphControl, ByVal dt As DataTable, ByVal sBHname As String, Optional ByVal LocDepth As Double = -999, Optional ByVal LocParam As String = "")
        Dim myPane As GraphPane = zgc.GraphPane
        Dim Ic As Integer = 0
        Dim LocColor As Color = New Color()
        Dim newYAxis As YAxis = New YAxis()
        Dim newY2Axis As Y2Axis = New Y2Axis()
        myPane.CurveList.Clear()
        zgc.ZoomOutAll(myPane)
        Dim LocSymbol As ZedGraph.SymbolType
        Dim LocParam_ As String
        ' In the interactive view (gbView enabled, export tab not selected) the title follows
        ' rbCumulative. Otherwise it depends on whether the chosen parameter's Uni_name is
        ' displacement_cumulative.
        If gbView.Enabled = True And tcCelek.SelectedTab IsNot tpExport Then
            If rbCumulative.Checked = True Then
                myPane.Title.Text = sBHname & " - " & LocRM.GetString("sLbl4_fInklino") ' "Čelní profily"
            Else
                myPane.Title.Text = sBHname & " - " & LocRM.GetString("sLbl10_fInklino") 'Globální profily
            End If
        Else
            If LocParam = "" Then
                LocParam_ = cbParameter.SelectedItem
            Else 'z funkce pro export to mam
                LocParam_ = LocParam
            End If
            ' The parameter name is placed directly into the filter string, and DRsjed(0) requires
            ' at least one matching row in dtParameters.
            Dim DRsjed() As DataRow = dtParameters.Select("Param_name = '" & LocParam_ & "'")
            If DRsjed(0)("Uni_name") = "displacement_cumulative" Then
                myPane.Title.Text = sBHname & " - " & LocRM.GetString("sLbl4_fInklino") 'Celkové posuny
            Else
                myPane.Title.Text = sBHname & " - " & LocRM.GetString("sLbl10_fInklino") 'Globální profily
            End If
        End If
        myPane.IsFontsScaled = False
        myPane.XAxis.Title.Text = LocRM.GetString("Length") & " (m)"
        ' Replaces the pane's Y and Y2 axes with fresh objects so that scale settings from an
        ' earlier drawing do not carry over.
        Try
            myPane.YAxisList.Clear()
            myPane.Y2AxisList.Clear()

            myPane.YAxisList.Add(newYAxis)
            myPane.Y2AxisList.Add(newY2Axis)
            zgc.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' By default every column after column 0 becomes a curve. In the interactive view only one
        ' column is drawn: column 2 when rbCumulative is checked, column 1 otherwise.
        Dim IStart As Integer = 1 'hloubka v prvnim sloupci
        Dim IEnd As Integer = dt.Columns.Count - 1
        If gbView.Enabled = True And tcCelek.SelectedTab IsNot tpExport Then
            If rbCumulative.Checked = True Then
                IStart = 2
                IEnd = 2
            Else
                IStart = 1
                IEnd = 1
            End If
        End If
        ' Collects every non-null plotted value across all curves for the later Y scaling. If
        ' every cell is null the list stays empty, and its Min/Max calls then throw.
        Dim lPosun As New List(Of Double)
        For I1 = IStart To IEnd 'jednotlive posuny po vypoctu

            ' Gives each curve a color and symbol from its running index Ic, in bands of 21 per
            ' symbol. For example, Ic = 25 falls in the second band and gets myColor(4) with a
            ' Diamond. Ic 0..20 use myColor(0..20), so myColor needs at least 21 entries. Curves
            ' past Ic 209 all become red diamonds.
            Select Case True
                Case Ic <= 20 '1st column (marker) with different color
                    LocColor = myColor(Ic)
                    LocSymbol = ZedGraph.SymbolType.Square
                Case Ic > 20 And Ic <= 41 '2nd col with different color
                    LocColor = myColor(Ic - 21)
                    LocSymbol = ZedGraph.SymbolType.Diamond
                Case Ic > 41 And Ic <= 62 '3rd col with different color
                    LocColor = myColor(Ic - 42)
                    LocSymbol = ZedGraph.SymbolType.Triangle
                Case Ic > 62 And Ic <= 83 '4th col with different color
                    LocColor = myColor(Ic - 63)
                    LocSymbol = ZedGraph.SymbolType.Circle
                Case Ic > 83 And Ic <= 104 '5th col with different color
                    LocColor = myColor(Ic - 84)
                    LocSymbol = ZedGraph.SymbolType.XCross
                Case Ic > 104 And Ic <= 125 '6th col with different color
                    LocColor = myColor(Ic - 105)
                    LocSymbol = ZedGraph.SymbolType.Plus
                Case Ic > 125 And Ic <= 146 '7th col with different color
                    LocColor = myColor(Ic - 126)
                    LocSymbol = ZedGraph.SymbolType.Star
                Case Ic > 146 And Ic <= 167 '8th col with different color
                    LocColor = myColor(Ic - 147)
                    LocSymbol = ZedGraph.SymbolType.TriangleDown
                Case Ic > 167 And Ic <= 188 '9th col with different color
                    LocColor = myColor(Ic - 168)
                    LocSymbol = ZedGraph.SymbolType.HDash
                Case Ic > 188 And Ic <= 209 '10th col with different color
                    LocColor = myColor(Ic - 189)
                    LocSymbol = ZedGraph.SymbolType.VDash
                Case Else
                    LocColor = Red
                    LocSymbol = ZedGraph.SymbolType.Diamond
            End Select
            Ic = Ic + 1
            Dim IpointList As New PointPairList
            Dim IpointPair As New PointPair
            Dim bFirstAxis As Boolean = True
            ' One point per table row, with X from column 0 and Y from the current column I1.
            For i = 0 To dt.Rows.Count - 1
                ' ZedGraph treats Double.MaxValue as a missing value, so a null cell leaves a gap
                ' in the curve instead of plotting a point.
                If IsDBNull(dt.Rows.Item(i).Item(0)) Then
                    IpointPair.X = Double.MaxValue
                Else
                    IpointPair.X = dt.Rows.Item(i).Item(0)
                End If
                If IsDBNull(dt.Rows.Item(i).Item(I1)) Then
                    IpointPair.Y = Double.MaxValue
                Else
                    IpointPair.Y = dt.Rows.Item(i).Item(I1)
                    lPosun.Add(dt.Rows.Item(i).Item(I1))
                End If
                IpointList.Add(IpointPair)
            Next
            ' The column name serves as both the legend label and the curve Tag, which lets other
            ' code identify the curve by its source column.
            Dim Icurve As LineItem = myPane.AddCurve(dt.Columns(I1).ColumnName, IpointList, LocColor, LocSymbol)
            Icurve.Tag = dt.Columns(I1).ColumnName
            Icurve.Symbol.Type = LocSymbol
            Icurve.Symbol.Fill = New ZedGraph.Fill(Color.White)
            Try
                Icurve.Line.Color = LocColor
                Icurve.Symbol.Border.Color = LocColor
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Icurve.Line.Width = 1.0F
            Icurve.Symbol.Size = 4.0F
            Icurve.Symbol.Border.Width = 1.0F
        Next
        myPane.XAxis.Type = AxisType.Linear 'Normal
        myPane.XAxis.Scale.MajorStepAuto = True
        myPane.XAxis.Scale.MinorStepAuto = True
        myPane.XAxis.Scale.IsVisible = True
        myPane.XAxis.Scale.FontSpec.Angle = 30
        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.XAxis.MajorGrid.IsZeroLine = True
        myPane.YAxis.Title.Text = LocRM.GetString("Movement") & " (mm)"
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False
        myPane.YAxis.Scale.IsReverse = False
        myPane.YAxis.MajorGrid.IsZeroLine = True
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.YAxis.Scale.Align = ZedGraph.AlignP.Inside '  inside chart area, display above axis 
        ' Lets ZedGraph compute its automatic scales first; the Y limits set just after this then
        ' override them.
        zgc.AxisChange()
        ' Y limits are rounded outward to whole numbers. When every value is zero the range
        ' becomes -1..1.
        If lPosun.Min = 0 And lPosun.Max = 0 Then
            myPane.YAxis.Scale.Min = -1
            myPane.YAxis.Scale.Max = 1
        Else
            myPane.YAxis.Scale.Min = Math.Floor(lPosun.Min)
            myPane.YAxis.Scale.Max = Math.Ceiling(lPosun.Max)
        End If
        ' Makes the Y range symmetric about zero around the larger magnitude, plus 10%. For
        ' example, data from -3.2 to 1.5 rounds to -4..2 and then becomes -4.4..4.4. When both
        ' magnitudes are equal, such as -2..2 or the all-zero -1..1, the limits are left
        ' unchanged.
        Dim SOldMin As Double = myPane.YAxis.Scale.Min
        Dim SOldMax As Double = myPane.YAxis.Scale.Max
        If Math.Abs(SOldMin) > Math.Abs(SOldMax) Then
            myPane.YAxis.Scale.Min = SOldMin * 1.1
            myPane.YAxis.Scale.Max = Math.Abs(SOldMin) * 1.1
        ElseIf Math.Abs(SOldMin) < Math.Abs(SOldMax) Then
            myPane.YAxis.Scale.Min = -1 * SOldMax * 1.1
            myPane.YAxis.Scale.Max = SOldMax * 1.1
        End If
        ' Step sizes come from CalculateMinorStep/CalculateMajorStep, based on the final Y
        ' maximum. Auto stepping is switched off afterwards so these manual steps are kept.
        If myPane.YAxis.Scale.Max = 0 Then
            myPane.YAxis.Scale.MinorStep = 1
            myPane.YAxis.Scale.MajorStep = 0.1
            myPane.YAxis.Scale.MinorStepAuto = True
            myPane.YAxis.Scale.MajorStepAuto = True
        Else
            myPane.YAxis.Scale.MinorStep = CalculateMinorStep(myPane.YAxis.Scale.Max)
            myPane.YAxis.Scale.MajorStep = CalculateMajorStep(myPane.YAxis.Scale.Max)
        End If
        myPane.YAxis.Scale.MinorStepAuto = False
        myPane.YAxis.Scale.MajorStepAuto = False
        ' Labels use one decimal only when the Y maximum lies strictly between 1 and 10; otherwise
        ' ZedGraph formats them itself.
        If myPane.YAxis.Scale.Max > 1 And myPane.YAxis.Scale.Max < 10 Then
            myPane.YAxis.Scale.Format = "f1"
            myPane.YAxis.Scale.FormatAuto = False
        Else
            myPane.YAxis.Scale.FormatAuto = True
        End If
        ' The X axis always starts at 0 and runs to LocDepth when that is positive, otherwise to
        ' the form's dDepth.
        myPane.XAxis.Scale.Min = 0
        If LocDepth > 0 Then
            myPane.XAxis.Scale.Max = LocDepth
        Else
            myPane.XAxis.Scale.Max = dDepth
        End If
        zgc.Invalidate()
        ' Enables hover tooltips for point values, using the current culture's short date pattern
        ' for any date values.
        zgc.IsShowPointValues = True
        zgc.PointDateFormat = CurrentCulture.DateTimeFormat.ShortDatePattern
    End Sub
    ''' <summary>
    ''' Fills the form's client area with the chart, leaving a 10-pixel margin on every side.
    ''' </summary>
    Private Sub SetSize(ByVal zgc As ZedGraphControl)
        Dim location As New System.Drawing.Point(10, 10)
        zgc.Location = location
        Dim size As New System.Drawing.Size(ClientRectangle.Width - 20,
                            ClientRectangle.Height - 20)
        zgc.Size = size
    End Sub
    ''' <summary>
    ''' Builds one column per adjacent pair of pivoted columns. Each cell holds the direction, in
    ''' whole degrees offset by dAziDrazka, of the move from the earlier column's (A, B) point to
    ''' the next column's point at the same row. The results are shown in dgvAziPartial.
    ''' </summary>
    Private Sub AzimuthPartial(ByVal dAziDrazka As Double)
        ' Both pivots use identical arguments, and their rows are paired by index, so the CumA and
        ' CumB pivots must list the same depths in the same order.
        Dim Drows() As DataRow = dtInputTable.Select("Parameter = 'CumA'") 'write all data to datatable
        Dim pvt As New Pivot(Drows.CopyToDataTable)
        Dim dtA As DataTable = pvt.PivotData( _
                                              "Depth", _
                                              "ValPar", _
                                              AggregateFunction.First, _
                                              "myDate_str")
        Drows = dtInputTable.Select("Parameter = 'CumB'") 'write all data to datatable
        pvt = New Pivot(Drows.CopyToDataTable)
        Dim dtB As DataTable = pvt.PivotData( _
                                              "Depth", _
                                              "ValPar", _
                                              AggregateFunction.First, _
                                              "myDate_str")
        Dim dtOut As New DataTable
        Dim LocColumn_ As New DataColumn
        LocColumn_.ColumnName = LocRM.GetString("Depth") 'Depth column #0
        LocColumn_.DataType = System.Type.GetType("System.Double") 'Double
        dtOut.Columns.Add(LocColumn_)
        ' Pivot columns from index 2 onward name the output columns. Output column k holds the
        ' result for pivot columns k and k+1 and takes its name from column k+1.
        For iCols = 2 To dtA.Columns.Count - 1
            LocColumn_ = New DataColumn
            LocColumn_.ColumnName = dtA.Columns(iCols).ColumnName
            LocColumn_.DataType = System.Type.GetType("System.Double") 'Double
            dtOut.Columns.Add(LocColumn_)
        Next
        For iRows = 0 To dtA.Rows.Count - 1
            Dim LocRow_ As DataRow = dtOut.NewRow
            LocRow_.Item(0) = dtA.Rows.Item(iRows).Item(0)
            For iCols = 2 To dtA.Columns.Count - 1
                ' A missing A or B value counts as 0 in the angle calculation.
                Dim dXa1, dXa2, dYa1, dYa2, dAzimut As Double
                'load data for prvious datalogger
                If IsNothing(dtA.Rows.Item(iRows).Item(iCols - 1)) Or IsDBNull(dtA.Rows.Item(iRows).Item(iCols - 1)) = True Then
                    dXa1 = 0
                Else
                    dXa1 = dtA.Rows.Item(iRows).Item(iCols - 1)
                End If
                If IsNothing(dtB.Rows.Item(iRows).Item(iCols - 1)) Or IsDBNull(dtB.Rows.Item(iRows).Item(iCols - 1)) = True Then
                    dYa1 = 0
                Else
                    dYa1 = dtB.Rows.Item(iRows).Item(iCols - 1)
                End If
                If IsNothing(dtA.Rows.Item(iRows).Item(iCols)) Or IsDBNull(dtA.Rows.Item(iRows).Item(iCols)) = True Then
                    dXa2 = 0
                Else
                    dXa2 = dtA.Rows.Item(iRows).Item(iCols)
                End If
                If IsNothing(dtB.Rows.Item(iRows).Item(iCols)) Or IsDBNull(dtB.Rows.Item(iRows).Item(iCols)) = True Then
                    dYa2 = 0
                Else
                    dYa2 = dtB.Rows.Item(iRows).Item(iCols)
                End If
                dAzimut = -999
                ' Picks the quadrant from the signs of the change, then adds the arctangent of
                ' |ΔB|/|ΔA| in degrees. For example, (0,0) to (1,1) gives 45; (0,0) to (1,-1)
                ' gives 45+90 = 135. When ΔA is 0 the double division yields infinity and Atan
                ' gives 90 degrees. Identical points fall through to Case Else and give 0.
                Select Case True
                    Case dXa1 <= dXa2 And dYa1 < dYa2
                        Try
                            dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI
                        Catch ex As Exception
                            dAzimut = 0
                        End Try
                    Case dXa1 < dXa2 And dYa1 >= dYa2
                        dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI + 90
                    Case dXa1 >= dXa2 And dYa1 > dYa2
                        Try
                            dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI + 180
                        Catch ex As Exception
                            dAzimut = 180
                        End Try
                    Case dXa1 > dXa2 And dYa1 <= dYa2
                        dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI + 270
                    Case Else
                        dAzimut = 0
                End Select
                ' Wraps the sum into 0..360 by subtracting 360 once. The test uses the unrounded
                ' angle, while the stored value uses the rounded one. For example, dAziDrazka 300
                ' with an angle of 100.4 stores 300 + 100 - 360 = 40.
                If (dAzimut + dAziDrazka) >= 360 Then
                    LocRow_.Item(iCols - 1) = dAziDrazka + Round(dAzimut, 0) - 360
                Else
                    LocRow_.Item(iCols - 1) = dAziDrazka + Round(dAzimut, 0)
                End If
            Next
            dtOut.Rows.Add(LocRow_)
        Next
        dgvAziPartial.DataSource = dtOut
    End Sub
    ''' <summary>
    ''' Same pivoting and angle rules as AzimuthPartial, but it yields one angle per depth. That
    ''' angle runs from the point in pivot column 1 to the point in the last pivot column, and the
    ''' results go to dgvAziResulting.
    ''' </summary>
    Private Sub AzimuthResulting(ByVal dAziDrazka As Double)
        Dim Drows() As DataRow = dtInputTable.Select("Parameter = 'CumA'") 'write all data to datatable
        Dim pvt As New Pivot(Drows.CopyToDataTable)
        Dim dtA As DataTable = pvt.PivotData( _
                                              "Depth", _
                                              "ValPar", _
                                              AggregateFunction.First, _
                                              "myDate_str")
        Drows = dtInputTable.Select("Parameter = 'CumB'") 'write all data to datatable
        pvt = New Pivot(Drows.CopyToDataTable)
        Dim dtB As DataTable = pvt.PivotData( _
                                              "Depth", _
                                              "ValPar", _
                                              AggregateFunction.First, _
                                              "myDate_str")
        Dim dtOut As New DataTable
        Dim LocColumn_ As New DataColumn
        LocColumn_.ColumnName = LocRM.GetString("Depth") 'Depth column #0
        LocColumn_.DataType = System.Type.GetType("System.Double") 'Double
        dtOut.Columns.Add(LocColumn_)
        LocColumn_ = New DataColumn
        LocColumn_.ColumnName = LocRM.GetString("Azimuth") 'azimuth #1
        LocColumn_.DataType = System.Type.GetType("System.Double") 'Double
        dtOut.Columns.Add(LocColumn_)
        For iRows = 0 To dtA.Rows.Count - 1
            Dim dAzimut, dXa1, dYa1, dXa2, dYa2 As Double
            dAzimut = -999
            'load data for prvious datalogger
            If IsNothing(dtA.Rows.Item(iRows).Item(1)) Or IsDBNull(dtA.Rows.Item(iRows).Item(1)) = True Then
                dXa1 = 0
            Else
                dXa1 = dtA.Rows.Item(iRows).Item(1)
            End If
            If IsNothing(dtB.Rows.Item(iRows).Item(1)) Or IsDBNull(dtB.Rows.Item(iRows).Item(1)) = True Then
                dYa1 = 0
            Else
                dYa1 = dtB.Rows.Item(iRows).Item(1)
            End If
            ' The last-column index is taken from dtA and also used for dtB, so both pivots need
            ' the same column count.
            If IsNothing(dtA.Rows.Item(iRows).Item(dtA.Columns.Count - 1)) Or IsDBNull(dtA.Rows.Item(iRows).Item(dtA.Columns.Count - 1)) = True Then
                dXa2 = 0
            Else
                dXa2 = dtA.Rows.Item(iRows).Item(dtA.Columns.Count - 1)
            End If
            If IsNothing(dtB.Rows.Item(iRows).Item(dtA.Columns.Count - 1)) Or IsDBNull(dtB.Rows.Item(iRows).Item(dtA.Columns.Count - 1)) = True Then
                dYa2 = 0
            Else
                dYa2 = dtB.Rows.Item(iRows).Item(dtA.Columns.Count - 1)
            End If
            Select Case True
                Case dXa1 <= dXa2 And dYa1 < dYa2
                    Try
                        dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI
                    Catch ex As Exception
                        dAzimut = 0
                    End Try
                Case dXa1 < dXa2 And dYa1 >= dYa2
                    dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI + 90
                Case dXa1 >= dXa2 And dYa1 > dYa2
                    Try
                        dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI + 180
                    Catch ex As Exception
                        dAzimut = 180
                    End Try
                Case dXa1 > dXa2 And dYa1 <= dYa2
                    dAzimut = Atan(Abs(dYa1 - dYa2) / Abs(dXa1 - dXa2)) * 180 / Math.PI + 270
                Case Else
                    dAzimut = 0
            End Select
            Dim LocRow_ As DataRow = dtOut.NewRow
            LocRow_.Item(0) = dtA.Rows.Item(iRows).Item(0)
            If (dAzimut + dAziDrazka) >= 360 Then
                LocRow_.Item(1) = dAziDrazka + Round(dAzimut, 0) - 360
            Else
                LocRow_.Item(1) = dAziDrazka + Round(dAzimut, 0)
            End If
            dtOut.Rows.Add(LocRow_)
        Next
        dgvAziResulting.DataSource = dtOut
    End Sub
    ''' <summary>
    ''' Sets the X axis of zgProfile to -|r|..|r| for the number the user enters; entering -5 gives
    ''' -5..5. Text that does not convert to a number raises an exception, which is swallowed, so
    ''' the range stays as it was.
    ''' </summary>
    Protected Sub SetXRangeZedGraphControl(ByVal sender As Object, ByVal e As EventArgs) 'set X range
        Dim myPane1 As GraphPane = zgProfile.GraphPane
        Try
            Dim dRange As Double = InputBox("Set new range (abs. value): ", "ZedGraphControl")
            myPane1.XAxis.Scale.Min = -1 * Abs(dRange)
            myPane1.XAxis.Scale.Max = Abs(dRange)
        Catch ex As Exception

        End Try
        zgProfile.Refresh()
    End Sub
    ''' <summary>
    ''' Same symmetric-range entry as the X handler, applied to the Y axis of zgProfile.
    ''' </summary>
    Protected Sub SetYRangeZedGraphControl(ByVal sender As Object, ByVal e As EventArgs) 'set Y range
        Dim myPane1 As GraphPane = zgProfile.GraphPane
        Try
            Dim dRange As Double = InputBox("Set new range (abs. value): ", "ZedGraphControl")
            myPane1.YAxis.Scale.Min = -1 * Abs(dRange)
            myPane1.YAxis.Scale.Max = Abs(dRange)
        Catch ex As Exception

        End Try
        zgProfile.Refresh()
    End Sub
End Class
