Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the symbol of the current sample (iShape) into rect, with the shapes and colours
    ''' DrawDurovPnts uses: 1–8 circle, 9–16 square, 17–24 triangle up, 25–32 triangle down, 33–40
    ''' diamond, 41–48 star, any other a red circle.
    ''' </summary>
    Private Sub FillGeochemShape(ByVal gfx As Graphics, ByVal rect As RectangleF)
        Dim iBand As Integer = (iShape - 1) \ 8
        If iShape < 1 Or iBand > 5 Then
            gfx.FillEllipse(Brushes.Red, rect)
            Exit Sub
        End If
        Dim brush As New SolidBrush(cShapeColor((iShape - 1) Mod 8))
        Dim xm As Single = rect.X + rect.Width / 2, ym As Single = rect.Y + rect.Height / 2
        Select Case iBand
            Case 0
                gfx.FillEllipse(brush, rect)
            Case 1
                gfx.FillRectangle(brush, rect)
            Case 2
                gfx.FillPolygon(brush, {New PointF(rect.X, rect.Bottom), New PointF(rect.Right, rect.Bottom), New PointF(xm, rect.Y)})
            Case 3
                gfx.FillPolygon(brush, {New PointF(rect.X, rect.Y), New PointF(xm, rect.Bottom), New PointF(rect.Right, rect.Y)})
            Case 4
                gfx.FillPolygon(brush, {New PointF(rect.X, ym), New PointF(xm, rect.Bottom), New PointF(rect.Right, ym), New PointF(xm, rect.Y)})
            Case 5
                gfx.FillPolygon(brush, MakeStarPoints(Math.PI / 2, 4, 2, Rectangle.Round(rect)))
        End Select
    End Sub

    ''' <summary>
    ''' Share in percent of one ion in a CreateTab4GeochemVrt table, 0 when it is missing.
    ''' </summary>
    Private Function IonShare(ByVal dt As DataTable, ByVal sIon As String) As Double
        Dim dr() As DataRow = dt.Select("Parameter='" & sIon & "'")
        If dr.Length = 0 OrElse IsDBNull(dr(0)("ProConc")) Then Return 0
        Return dr(0)("ProConc")
    End Function

    ''' <summary>
    ''' Plots one sample on the Piper diagram DrawPiper drew: the cation point in the left triangle
    ''' (base from pVBcat, Ca left, Na+K right, Mg at the apex), the anion point in the right one
    ''' (base from pVBani, HCO3 left, Cl right, SO4 at the apex) and, where their projections
    ''' parallel to the outer triangle sides meet, the point in the rhombus.
    ''' </summary>
    Private Sub DrawPiperPnts(ByVal dtVstup As DataTable, ByVal iSym As Integer, ByVal iOdsazLeg As Integer, Optional ByVal fntLegend As Font = Nothing, Optional ByVal bShowLegend As Boolean = True)
        Dim gfx As Graphics = Graphics.FromImage(bmpPiper)
        Dim bOwnLegend As Boolean = fntLegend Is Nothing
        If fntLegend Is Nothing Then fntLegend = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        ' length is the grid side DrawPiper left behind; the triangle base is 2·length·cos(angle)
        ' and its height length·sin(angle).
        Dim dBase As Double = length * Math.Cos(angle) * 2
        Dim dHeight As Double = length * Math.Sin(angle)
        Dim dMg As Double = IonShare(dtVstup, "Mg"), dSO4 As Double = IonShare(dtVstup, "SO4")
        Dim ptCat As New PointF(pVBcat.X + (IonShare(dtVstup, "Na+K") + dMg / 2) / 100 * dBase, pVBcat.Y - dMg / 100 * dHeight)
        Dim ptAni As New PointF(pVBani.X + (IonShare(dtVstup, "Cl") + dSO4 / 2) / 100 * dBase, pVBani.Y - dSO4 / 100 * dHeight)
        Dim ptDia As PointF = GetIntersection(ptCat, New PointF(ptCat.X + Math.Cos(angle) * length, ptCat.Y - Math.Sin(angle) * length),
                                              ptAni, New PointF(ptAni.X - Math.Cos(angle) * length, ptAni.Y - Math.Sin(angle) * length))
        For Each pt As PointF In {ptCat, ptAni, ptDia}
            FillGeochemShape(gfx, New RectangleF(CInt(pt.X) - iSym / 2, CInt(pt.Y) - iSym / 2, iSym, iSym))
        Next

        If bShowLegend Then
            ' Legend rows as in DrawDurovPnts: symbol at 78 % of the width, name at 80 %.
            Dim szText As SizeF = gfx.MeasureString(dtVstup.TableName, fntLegend)
            Dim iRow As Integer = CInt(Math.Max(szText.Height, iSym) + 4)
            Dim y As Single = CInt(pbPiper.Height * 0.1) + iOdsazLeg * iRow
            FillGeochemShape(gfx, New RectangleF(CInt(pbPiper.Width * 0.78), y, iSym, iSym))
            gfx.DrawString(dtVstup.TableName, fntLegend, Brushes.Black, CSng(CInt(pbPiper.Width * 0.8)), y)
        End If
        gfx.Dispose()
        If bOwnLegend Then fntLegend.Dispose()
        pbPiper.Image = bmpPiper
    End Sub

    ''' <summary>
    ''' One row of the separate legend picture bmpGeochemLegend: symbol of the current sample and
    ''' its name. Row 1 also clears the picture.
    ''' </summary>
    Private Sub DrawGeochemPntsLegend(ByVal dtVstup As DataTable, ByVal iSym As Integer, ByVal iOdsazLeg As Integer, ByVal fntLegend As Font)
        Using gfx As Graphics = Graphics.FromImage(bmpGeochemLegend)
            If iOdsazLeg = 1 Then gfx.Clear(Color.White)
            Dim szText As SizeF = gfx.MeasureString(dtVstup.TableName, fntLegend)
            Dim iRow As Integer = CInt(Math.Max(szText.Height, iSym) + 4)
            Dim y As Single = 10 + (iOdsazLeg - 1) * iRow
            FillGeochemShape(gfx, New RectangleF(10, y, iSym, iSym))
            gfx.DrawString(dtVstup.TableName, fntLegend, Brushes.Black, 20 + iSym, y)
        End Using
    End Sub

    ''' <summary>
    ''' Stiff diagram of one sample into pb: cations (Na+K, Ca, Mg) to the left and anions (Cl,
    ''' HCO3, SO4) to the right of the centre line, in meq/l scaled to the table's Max row, joined
    ''' into a polygon filled with colStiff.
    ''' </summary>
    Private Sub DrawStiff(ByVal pb As PictureBox, ByVal dt As DataTable, ByVal sTitle As String, ByVal sSubTitle As String, ByVal sDate As String,
                          ByVal fntTitle As Font, ByVal fntSubTitle As Font, ByVal fntDate As Font, ByVal fntLegend As Font)
        Dim bmp As New Bitmap(pb.Width, pb.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Dim sf As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim y As Single = 2
            For Each t In {Tuple.Create(sTitle, fntTitle), Tuple.Create(sSubTitle, fntSubTitle), Tuple.Create(sDate, fntDate)}
                g.DrawString(t.Item1, t.Item2, Brushes.Black, pb.Width / 2, y, sf)
                y += g.MeasureString("X", t.Item2).Height
            Next

            Dim fTop As Single = y + 6, fBottom As Single = pb.Height - 22
            Dim xMid As Single = pb.Width / 2, fHalf As Single = pb.Width / 2 - 45
            Dim fStep As Single = (fBottom - fTop) / 3
            g.DrawLine(Pens.Black, xMid, fTop, xMid, fBottom)
            g.DrawLine(Pens.Black, xMid - fHalf, fBottom, xMid + fHalf, fBottom)

            Dim dMax As Double = 1
            If dt IsNot Nothing Then
                Dim drMax() As DataRow = dt.Select("Parameter='Max'")
                If drMax.Length > 0 AndAlso drMax(0)("ValConc") > 0 Then dMax = drMax(0)("ValConc")
            End If
            ' Scale labels at both ends and in the middle of each side.
            For Each f As Double In {-1, -0.5, 0, 0.5, 1}
                Dim x As Single = xMid + f * fHalf
                g.DrawLine(Pens.Black, x, fBottom, x, fBottom + 3)
                g.DrawString(Math.Round(Math.Abs(f) * dMax, 2).ToString, fntLegend, Brushes.Black, x, fBottom + 4, sf)
            Next
            g.DrawString("meq/l", fntLegend, Brushes.Black, xMid + fHalf + 22, fBottom - 6, sf)

            Dim sCat() As String = {"Na+K", "Ca", "Mg"}, sAn() As String = {"Cl", "HCO3", "SO4"}
            Dim pts As New List(Of PointF)
            For i As Integer = 0 To 2
                Dim yi As Single = fTop + (i + 0.5) * fStep
                g.DrawString(sCat(i), fntLegend, Brushes.Black, 2, yi - 6)
                g.DrawString(sAn(i), fntLegend, Brushes.Black, xMid + fHalf + 4, yi - 6)
                pts.Add(New PointF(xMid - CSng(IonValue(dt, sCat(i)) / dMax * fHalf), yi))
            Next
            For i As Integer = 2 To 0 Step -1
                pts.Add(New PointF(xMid + CSng(IonValue(dt, sAn(i)) / dMax * fHalf), fTop + (i + 0.5) * fStep))
            Next
            If dt IsNot Nothing Then
                g.FillPolygon(New SolidBrush(Color.FromArgb(100, colStiff)), pts.ToArray)
                g.DrawPolygon(New Pen(colStiff, 2), pts.ToArray)
            End If
        End Using
        pb.Image = bmp
    End Sub

    Private Function IonValue(ByVal dt As DataTable, ByVal sIon As String) As Double
        If dt Is Nothing Then Return 0
        Dim dr() As DataRow = dt.Select("Parameter='" & sIon & "'")
        If dr.Length = 0 OrElse IsDBNull(dr(0)("ValConc")) Then Return 0
        Return dr(0)("ValConc")
    End Function

    ''' <summary>
    ''' Adds one sample to the Schoeller graph: meq/l of Ca, Mg, Na+K, Cl, SO4 and HCO3 on a
    ''' logarithmic axis, one curve per call.
    ''' </summary>
    Private Sub CreateGraphSchoeller(ByVal zgc As ZedGraphControl, ByVal dt As DataTable)
        Dim sIons() As String = {"Ca", "Mg", "Na+K", "Cl", "SO4", "HCO3"}
        Dim pane As GraphPane = zgc.GraphPane
        pane.Title.Text = LocRM.GetString("sLbl23_fBHinfo")
        pane.IsFontsScaled = False
        pane.XAxis.Title.Text = ""
        pane.XAxis.Type = AxisType.Text
        pane.XAxis.Scale.TextLabels = sIons
        pane.YAxis.Type = AxisType.Log
        pane.YAxis.Title.Text = "meq/l"
        pane.YAxis.MajorGrid.IsVisible = True

        Dim ppl As New PointPairList
        For i As Integer = 0 To sIons.Length - 1
            Dim d As Double = IonValue(dt, sIons(i))
            ' A logarithmic axis cannot show zero, so such a value leaves a gap.
            ppl.Add(i + 1, If(d > 0, d, PointPairBase.Missing))
        Next
        pane.AddCurve(dt.TableName, ppl, cShapeColor(pane.CurveList.Count Mod cShapeColor.Count), SymbolType.Circle)
        zgc.AxisChange()
        zgc.Invalidate()
    End Sub

    ''' <summary>
    ''' Lists the coordinates of the shown objects in dgvCoords.
    ''' </summary>
    Private Sub ReadCoordinates()
        If IsNothing(intOIDs) OrElse intOIDs.Count = 0 Then Exit Sub
        Dim da As New MySqlDataAdapter("SELECT Short_name, Type, Lat_dec, Lon_dec, MetricPoint, Depth FROM Objects_pnts WHERE OID In (" &
                                       String.Join(",", intOIDs) & ") ORDER BY Short_name;", conn)
        Dim dt As New DataTable
        da.Fill(dt)
        dgvCoords.DataSource = dt
        dgvCoords.Columns("Short_name").HeaderText = LocRM.GetString("myObject")
        dgvCoords.Columns("Depth").HeaderText = LocRM.GetString("Depth")
        GenerateNumOfRows(dgvCoords)
    End Sub

End Class
