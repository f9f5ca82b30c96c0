' Plots one water sample on a Durov-type diagram by drawing its markers onto the shared bitmap
' bmpDurov and showing the result in pbDurov. The sample's cation and anion percentages place two
' points, one on each triangle, through geometry built from the fields pVBaniDur, pVBcatDur,
' angDurov and lenDurov. Lines from those points are crossed with GetIntersection to find the
' central point, the TDS point and the pH point. TDS and pH are scaled against the ranges stored
' in the "MinMax" table of dsData4Geochem. All five markers, and the optional legend entry, share
' one shape and colour chosen by iShape.
Imports MapWinGIS
Imports System
Imports System.Data

Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports ZedGraph
Imports System.Drawing

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dtVstup must hold rows whose Parameter is 'Ca', 'Na+K', 'Cl', 'HCO3', one TDS variant and
    ''' one pH variant, with ProConc in percent and ValConc as the measured value; each lookup reads
    ''' dr(0), so a missing row throws IndexOutOfRangeException. The table name is the legend label.
    ''' iSym is the marker size in pixels and iOdsazLeg the zero-based legend row. The geometry
    ''' fields must be set and bmpDurov must exist before the call, because every drawing adds to
    ''' that bitmap.
    ''' </summary>
    Private Sub DrawDurovPnts(ByVal dtVstup As DataTable, ByVal iSym As Integer, ByVal iOdsazLeg As Integer, Optional ByVal fntLegend As Font = Nothing, Optional ByVal bShowLegend As Boolean = True)
        Dim ptVBCa As PointF
        Dim ptVBNaK As PointF
        Dim ptVBCl As PointF
        Dim ptVBHCO As PointF
        Dim ptVRCaVBNaK As PointF
        Dim ptVBClNaK As PointF
        Dim ptVBTDS As PointF
        Dim ptVBpH As PointF
        Dim ptStup As PointF
        Dim ptStupAni As PointF
        Dim ptKonecTDS As PointF
        Dim ptVBpHVR As PointF
        Dim ptVBpHRaj As PointF
        Dim szText As SizeF
        Dim szLegend As SizeF
        Dim gfx As Graphics = Graphics.FromImage(bmpDurov)
        Dim rectUzel As RectangleF
        Dim dr As DataRow()
        Dim brush As SolidBrush
        Dim len10 As Double = lenDurov / 10
        ' Only a font created here is disposed at the end; a font passed in by the caller belongs
        ' to the caller and is left alive.
        Dim bOwnLegend As Boolean = fntLegend Is Nothing
        If fntLegend Is Nothing Then fntLegend = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        szText = gfx.MeasureString(dtVstup.TableName, fntLegend)
        Dim iDelkaHodnot As Integer
        'kreslim legendu
        If bShowLegend Then
            ' Each legend row is as tall as the larger of the label text and the marker, plus 4
            ' px. With text 13 px high and iSym 10 the row is 17, so row iOdsazLeg = 2 starts 34
            ' px below 10% of the picture height. The Single result is rounded when stored in the
            ' Integer.
            If szText.Height > iSym Then
                iDelkaHodnot = szText.Height + 4
            Else
                iDelkaHodnot = iSym + 4
            End If
            ' Legend markers sit in a column at 78% of the picture width, and their labels at 80%.
            rectUzel = New RectangleF(CInt(pbDurov.Width * 0.78), CInt(pbDurov.Height * 0.1) + iOdsazLeg * iDelkaHodnot, iSym, iSym)
            ' iShape picks the outline in blocks of eight: 1–8 ellipse, 9–16 square, 17–24 upward
            ' triangle, 25–32 downward triangle, 33–40 diamond, 41–48 MakeStarPoints polygon. The
            ' offset maps each block to cShapeColor indices 0–7, so iShape 19 gives a triangle in
            ' cShapeColor(2).
            Select Case iShape
                Case 1 To 8
                    brush = New SolidBrush(cShapeColor(iShape - 1))
                    gfx.FillEllipse(brush, rectUzel)
                Case 9 To 16
                    brush = New SolidBrush(cShapeColor(iShape - 9))
                    gfx.FillRectangle(brush, rectUzel)
                Case 17 To 24
                    brush = New SolidBrush(cShapeColor(iShape - 17))

                    ' Upward triangle: bottom-left, bottom-right, then the top centre of the
                    ' marker box.
                    Dim pointsTri As PointF() = New PointF(2) {}
                    pointsTri(0).X = rectUzel.X
                    pointsTri(0).Y = rectUzel.Bottom
                    pointsTri(1).X = rectUzel.Right
                    pointsTri(1).Y = rectUzel.Bottom
                    pointsTri(2).X = rectUzel.X + rectUzel.Width / 2
                    pointsTri(2).Y = rectUzel.Y

                    gfx.FillPolygon(brush, pointsTri)

                Case 25 To 32
                    brush = New SolidBrush(cShapeColor(iShape - 25))

                    ' Downward triangle: top-left, bottom centre, then top-right.
                    Dim pointsTri As PointF() = New PointF(2) {}
                    pointsTri(0).X = rectUzel.X
                    pointsTri(0).Y = rectUzel.Y
                    pointsTri(1).X = rectUzel.X + rectUzel.Width / 2
                    pointsTri(1).Y = rectUzel.Bottom
                    pointsTri(2).X = rectUzel.Right
                    pointsTri(2).Y = rectUzel.Y

                    gfx.FillPolygon(brush, pointsTri)

                Case 33 To 40
                    brush = New SolidBrush(cShapeColor(iShape - 33))
                    ' Diamond through the midpoints of the left, bottom, right and top edges of
                    ' the box.
                    Dim pointsKosoc As PointF() = New PointF(3) {}
                    pointsKosoc(0).X = rectUzel.X
                    pointsKosoc(0).Y = rectUzel.Y + rectUzel.Height / 2
                    pointsKosoc(1).X = rectUzel.X + rectUzel.Width / 2
                    pointsKosoc(1).Y = rectUzel.Bottom
                    pointsKosoc(2).X = rectUzel.Right
                    pointsKosoc(2).Y = rectUzel.Y + rectUzel.Height / 2
                    pointsKosoc(3).X = rectUzel.X + rectUzel.Width / 2
                    pointsKosoc(3).Y = rectUzel.Y

                    gfx.FillPolygon(brush, pointsKosoc)

                Case 41 To 48
                    brush = New SolidBrush(cShapeColor(iShape - 41))
                    Dim points As PointF()
                    ' The star polygon is fitted to the marker box rounded to whole pixels.
                    points = MakeStarPoints(Math.PI / 2, 4, 2, Rectangle.Round(rectUzel))
                    gfx.FillPolygon(brush, points)
                ' Any iShape outside 1–48 falls back to a red ellipse.
                Case Else
                    brush = New SolidBrush(Color.Red)
                    gfx.FillEllipse(brush, rectUzel)
            End Select
            ' Each Select creates a new brush, so it is released before the next marker is drawn.
            brush.Dispose()
            ' The label box is exactly the measured text size, so the text is not wrapped.
            rectUzel = New RectangleF(CInt(pbDurov.Width * 0.8), CInt(pbDurov.Height * 0.1) + iOdsazLeg * iDelkaHodnot, szText.Width, szText.Height)
            gfx.DrawString(dtVstup.TableName, fntLegend, Brushes.Black, rectUzel)
        End If
        'vyrabim spojnici nad kationy
        dr = dtVstup.Select("Parameter='Ca'")
        ' Ca places a point along the side starting at pVBaniDur, at a distance of lenDurov·(100 −
        ' ProConc)/100. For example, ProConc 40 with lenDurov 200 gives 120 px from pVBaniDur.
        ptVBCa.X = pVBaniDur.X - Math.Cos(-angDurov + Math.PI / 2) * lenDurov * (100 - dr(0).Item("ProConc")) / 100
        ptVBCa.Y = pVBaniDur.Y + Math.Sin(-angDurov + Math.PI / 2) * lenDurov * (100 - dr(0).Item("ProConc")) / 100 'Y
        ' A second point one full side length away sets the direction of the line drawn through
        ' the Ca point.
        ptVRCaVBNaK.X = ptVBCa.X - Math.Cos(angDurov + Math.PI / 2) * lenDurov
        ptVRCaVBNaK.Y = ptVBCa.Y + Math.Sin(angDurov + Math.PI / 2) * lenDurov


        ' Na+K builds its point and line in the same way, starting from pVBcatDur.
        dr = dtVstup.Select("Parameter='Na+K'")
        ptVBNaK.X = pVBcatDur.X - Math.Cos(angDurov - Math.PI / 2) * lenDurov * (100 - dr(0).Item("ProConc")) / 100
        ptVBNaK.Y = pVBcatDur.Y + Math.Sin(angDurov - Math.PI / 2) * lenDurov * (100 - dr(0).Item("ProConc")) / 100
        ptVBClNaK.X = ptVBNaK.X - Math.Cos(-angDurov - Math.PI / 2) * lenDurov
        ptVBClNaK.Y = ptVBNaK.Y + Math.Sin(-angDurov - Math.PI / 2) * lenDurov

        ' The crossing of the Ca line and the Na+K line is the sample's cation point. It is kept
        ' in ptStup because the later horizontal projections start from it.
        ptStup = GetIntersection(ptVBCa, ptVRCaVBNaK, ptVBNaK, ptVBClNaK)
        ' The point is rounded to whole pixels, and half of iSym is subtracted, so the marker box
        ' is centred on it. VB's / keeps the half pixel for odd sizes.
        rectUzel = New RectangleF(CInt(ptStup.X) - iSym / 2, CInt(ptStup.Y) - iSym / 2, iSym, iSym)
        ' The same shape selection as the legend is used for every marker, so all five markers of
        ' one sample look alike.
        Select Case iShape
            Case 1 To 8
                brush = New SolidBrush(cShapeColor(iShape - 1))
                gfx.FillEllipse(brush, rectUzel)
            Case 9 To 16
                brush = New SolidBrush(cShapeColor(iShape - 9))
                gfx.FillRectangle(brush, rectUzel)
            Case 17 To 24
                brush = New SolidBrush(cShapeColor(iShape - 17))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Bottom
                pointsTri(1).X = rectUzel.Right
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 25 To 32
                brush = New SolidBrush(cShapeColor(iShape - 25))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Y
                pointsTri(1).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.Right
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 33 To 40
                brush = New SolidBrush(cShapeColor(iShape - 33))
                Dim pointsKosoc As PointF() = New PointF(3) {}
                pointsKosoc(0).X = rectUzel.X
                pointsKosoc(0).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(1).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(1).Y = rectUzel.Bottom
                pointsKosoc(2).X = rectUzel.Right
                pointsKosoc(2).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(3).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(3).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsKosoc)

            Case 41 To 48
                brush = New SolidBrush(cShapeColor(iShape - 41))
                Dim points As PointF()
                points = MakeStarPoints(Math.PI / 2, 4, 2, Rectangle.Round(rectUzel))
                gfx.FillPolygon(brush, points)

            Case Else
                brush = New SolidBrush(Color.Red)
                gfx.FillEllipse(brush, rectUzel)
        End Select
        brush.Dispose()

        'vyrabim spojnici pod aniony
        ptKonecTDS.X = ptStup.X + lenDurov * 4
        ' ptKonecTDS is a temporary end 4·lenDurov to the right of ptStup at the same height.
        ' ptStup–ptKonecTDS forms a horizontal line that is later crossed with the central
        ' vertical and with the TDS boundary.
        ptKonecTDS.Y = ptStup.Y
        dr = dtVstup.Select("Parameter='Cl'")
        ' The same point variables are reused for the anions: ptVBCa/ptVRCaVBNaK now hold the Cl
        ' line, and ptVBNaK/ptVBClNaK hold the HCO3 line.
        ptVBCa.X = pVBaniDur.X - Math.Cos(angDurov + Math.PI) * lenDurov * (100 - dr(0).Item("ProConc")) / 100
        ptVBCa.Y = pVBaniDur.Y + Math.Sin(angDurov + Math.PI) * lenDurov * (100 - dr(0).Item("ProConc")) / 100 'Y
        ptVRCaVBNaK.X = ptVBCa.X - Math.Cos(-angDurov + Math.PI) * lenDurov
        ptVRCaVBNaK.Y = ptVBCa.Y + Math.Sin(-angDurov + Math.PI) * lenDurov

        dr = dtVstup.Select("Parameter='HCO3'")
        ' HCO3 starts lenDurov to the right of pVBaniDur, at the other end of the anion side, and
        ' moves back by lenDurov·(100 − ProConc)/100.
        ptVBNaK.X = pVBaniDur.X + lenDurov + Math.Cos(angDurov - Math.PI) * lenDurov * (100 - dr(0).Item("ProConc")) / 100
        ptVBNaK.Y = pVBaniDur.Y + Math.Sin(angDurov - Math.PI) * lenDurov * (100 - dr(0).Item("ProConc")) / 100
        ptVBClNaK.X = ptVBNaK.X + Math.Cos(-angDurov + Math.PI) * lenDurov
        ptVBClNaK.Y = ptVBNaK.Y + Math.Sin(-angDurov + Math.PI) * lenDurov

        ' The crossing of the Cl and HCO3 lines is the anion point ptStupAni. Its vertical
        ' projection is used for the central point and for pH.
        ptStupAni = GetIntersection(ptVBCa, ptVRCaVBNaK, ptVBNaK, ptVBClNaK)
        rectUzel = New RectangleF(CInt(ptStupAni.X) - iSym / 2, CInt(ptStupAni.Y) - iSym / 2, iSym, iSym)
        ' The anion marker is drawn with the shared shape selection.
        Select Case iShape
            Case 1 To 8
                brush = New SolidBrush(cShapeColor(iShape - 1))
                gfx.FillEllipse(brush, rectUzel)
            Case 9 To 16
                brush = New SolidBrush(cShapeColor(iShape - 9))
                gfx.FillRectangle(brush, rectUzel)
            Case 17 To 24
                brush = New SolidBrush(cShapeColor(iShape - 17))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Bottom
                pointsTri(1).X = rectUzel.Right
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 25 To 32
                brush = New SolidBrush(cShapeColor(iShape - 25))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Y
                pointsTri(1).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.Right
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 33 To 40
                brush = New SolidBrush(cShapeColor(iShape - 33))
                Dim pointsKosoc As PointF() = New PointF(3) {}
                pointsKosoc(0).X = rectUzel.X
                pointsKosoc(0).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(1).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(1).Y = rectUzel.Bottom
                pointsKosoc(2).X = rectUzel.Right
                pointsKosoc(2).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(3).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(3).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsKosoc)

            Case 41 To 48
                brush = New SolidBrush(cShapeColor(iShape - 41))
                Dim points As PointF()
                points = MakeStarPoints(Math.PI / 2, 4, 2, Rectangle.Round(rectUzel))
                gfx.FillPolygon(brush, points)

            Case Else
                brush = New SolidBrush(Color.Red)
                gfx.FillEllipse(brush, rectUzel)
        End Select
        brush.Dispose()
        'uroven rozpustenych latek
        ptVBpHVR.X = ptStupAni.X
        ' ptVBpHVR lies 3·lenDurov below the anion point, because Y grows downward in GDI+.
        ' ptStupAni–ptVBpHVR is the vertical line through the anion point.
        ptVBpHVR.Y = ptStupAni.Y + lenDurov * 3
        ' The horizontal line from the cation point, crossed with the vertical line from the anion
        ' point, gives the central marker.
        ptVBpH = GetIntersection(ptStup, ptKonecTDS, ptStupAni, ptVBpHVR)
        rectUzel = New RectangleF(CInt(ptVBpH.X) - iSym / 2, CInt(ptVBpH.Y) - iSym / 2, iSym, iSym)
        Select Case iShape
            Case 1 To 8
                brush = New SolidBrush(cShapeColor(iShape - 1))
                gfx.FillEllipse(brush, rectUzel)
            Case 9 To 16
                brush = New SolidBrush(cShapeColor(iShape - 9))
                gfx.FillRectangle(brush, rectUzel)
            Case 17 To 24
                brush = New SolidBrush(cShapeColor(iShape - 17))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Bottom
                pointsTri(1).X = rectUzel.Right
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 25 To 32
                brush = New SolidBrush(cShapeColor(iShape - 25))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Y
                pointsTri(1).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.Right
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 33 To 40
                brush = New SolidBrush(cShapeColor(iShape - 33))
                Dim pointsKosoc As PointF() = New PointF(3) {}
                pointsKosoc(0).X = rectUzel.X
                pointsKosoc(0).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(1).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(1).Y = rectUzel.Bottom
                pointsKosoc(2).X = rectUzel.Right
                pointsKosoc(2).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(3).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(3).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsKosoc)

            Case 41 To 48
                brush = New SolidBrush(cShapeColor(iShape - 41))
                Dim points As PointF()
                points = MakeStarPoints(Math.PI / 2, 4, 2, Rectangle.Round(rectUzel))
                gfx.FillPolygon(brush, points)

            Case Else
                brush = New SolidBrush(Color.Red)
                gfx.FillEllipse(brush, rectUzel)
        End Select
        'vodivost 
        brush.Dispose()
        ' The points lenDurov to the right of pVBaniDur and of pVBcatDur define the right-hand
        ' boundary. The horizontal line from the cation point is cut there, so ptKonecTDS becomes
        ' the zero end of the TDS scale.
        ptVBTDS.X = pVBaniDur.X + lenDurov
        ptVBTDS.Y = pVBaniDur.Y
        ptVBHCO.X = pVBcatDur.X + lenDurov
        ptVBHCO.Y = pVBcatDur.Y
        'TDS
        'konec spojnicce na TDS
        ptKonecTDS = GetIntersection(ptStup, ptKonecTDS, ptVBTDS, ptVBHCO)
        'min a max TDS
        Dim drCopy As New DataTable
        ' drCopy ends up referring to the "MinMax" table of dsData4Geochem, which holds MinValPar
        ' and MaxValPar for each parameter across the data set.
        drCopy.Clear()
        drCopy = dsData4Geochem.Tables("MinMax")
        dr = drCopy.Select("Parameter='TDS'")
        ' The TDS range is taken from the first name present in the order TDS, TDS_lab, TDS_field;
        ' if none is present, dr(0) below throws.
        If dr.Count = 0 Then
            dr = drCopy.Select("Parameter='TDS_lab'")
            If dr.Count = 0 Then dr = drCopy.Select("Parameter='TDS_field'")

        End If
        Dim dMinMaxTDS() As Double
        ' TDSMinMaxInt turns the raw range into the scale ends used below: element 0 is the lower
        ' end and element 1 the upper end.
        dMinMaxTDS = TDSMinMaxInt(dr(0).Item("MinValPar"), dr(0).Item("MaxValPar"))
        'TDS
        dr = dtVstup.Select("Parameter='TDS'")
        ' The sample's own TDS value uses the same name fallback as the range.
        If dr.Count = 0 Then
            dr = dtVstup.Select("Parameter='TDS_lab'")
            If dr.Count = 0 Then dr = dtVstup.Select("Parameter='TDS_field'")
        End If
        ' TDS is plotted to the right of the boundary, over 1.5·lenDurov for the whole range. With
        ' scale 0–1000, value 250 and lenDurov 200, it lands 0.25·300 = 75 px right of ptKonecTDS.
        ptVBTDS.X = ptKonecTDS.X + lenDurov * 1.5 * ((dr(0).Item("ValConc") - dMinMaxTDS(0)) / (dMinMaxTDS(1) - dMinMaxTDS(0)))
        ptVBTDS.Y = ptKonecTDS.Y
        rectUzel = New RectangleF(CInt(ptVBTDS.X) - iSym / 2, CInt(ptVBTDS.Y) - iSym / 2, iSym, iSym)
        Select Case iShape
            Case 1 To 8
                brush = New SolidBrush(cShapeColor(iShape - 1))
                gfx.FillEllipse(brush, rectUzel)
            Case 9 To 16
                brush = New SolidBrush(cShapeColor(iShape - 9))
                gfx.FillRectangle(brush, rectUzel)
            Case 17 To 24
                brush = New SolidBrush(cShapeColor(iShape - 17))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Bottom
                pointsTri(1).X = rectUzel.Right
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 25 To 32
                brush = New SolidBrush(cShapeColor(iShape - 25))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Y
                pointsTri(1).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.Right
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 33 To 40
                brush = New SolidBrush(cShapeColor(iShape - 33))
                Dim pointsKosoc As PointF() = New PointF(3) {}
                pointsKosoc(0).X = rectUzel.X
                pointsKosoc(0).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(1).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(1).Y = rectUzel.Bottom
                pointsKosoc(2).X = rectUzel.Right
                pointsKosoc(2).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(3).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(3).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsKosoc)

            Case 41 To 48
                brush = New SolidBrush(cShapeColor(iShape - 41))
                Dim points As PointF()
                points = MakeStarPoints(Math.PI / 2, 4, 2, Rectangle.Round(rectUzel))
                gfx.FillPolygon(brush, points)

            Case Else
                brush = New SolidBrush(Color.Red)
                gfx.FillEllipse(brush, rectUzel)
        End Select
        brush.Dispose()
        'vyrabim bod pro pH
        ptVBpH.X = pVBcatDur.X
        ptVBpH.Y = pVBcatDur.Y
        ptVBHCO.X = pVBcatDur.X + lenDurov
        ptVBHCO.Y = pVBcatDur.Y

        ' The zero line crossed with the vertical through the anion point gives the pH base point,
        ' so the pH marker stays in the anion column.
        ptVBpHRaj = GetIntersection(ptVBpH, ptVBHCO, ptStupAni, ptVBpHVR)
        'min a max pH
        dr = drCopy.Select("Parameter='pH'")
        ' The pH range uses the fallback order pH, pH_lab, pH_field, like the TDS range.
        If dr.Count = 0 Then
            dr = drCopy.Select("Parameter='pH_lab'")
            If dr.Count = 0 Then dr = drCopy.Select("Parameter='pH_field'")

        End If
        Dim dMinMax() As Double
        ' pHMinMaxInt returns the scale ends as element 0 (low) and element 1 (high).
        dMinMax = pHMinMaxInt(dr(0).Item("MinValPar"), dr(0).Item("MaxValPar"))
        'pH
        dr = dtVstup.Select("Parameter='pH'")
        If dr.Count = 0 Then
            dr = dtVstup.Select("Parameter='pH_lab'")
            If dr.Count = 0 Then dr = dtVstup.Select("Parameter='pH_field'")
        End If
        ptVBpH.X = ptVBpHRaj.X
        ' pH is plotted downward from the base over 0.5·lenDurov for the whole scale. With scale
        ' 6–9, pH 7.5 and lenDurov 200, the offset is 0.5·100 = 50 px below ptVBpHRaj.
        ptVBpH.Y = ptVBpHRaj.Y + lenDurov * 0.5 * ((dr(0).Item("ValConc") - dMinMax(0)) / (dMinMax(1) - dMinMax(0)))
        rectUzel = New RectangleF(CInt(ptVBpH.X) - iSym / 2, CInt(ptVBpH.Y) - iSym / 2, iSym, iSym)

        ' The last marker, for pH, uses the same shape selection.
        Select Case iShape
            Case 1 To 8
                brush = New SolidBrush(cShapeColor(iShape - 1))
                gfx.FillEllipse(brush, rectUzel)
            Case 9 To 16
                brush = New SolidBrush(cShapeColor(iShape - 9))
                gfx.FillRectangle(brush, rectUzel)
            Case 17 To 24
                brush = New SolidBrush(cShapeColor(iShape - 17))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Bottom
                pointsTri(1).X = rectUzel.Right
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 25 To 32
                brush = New SolidBrush(cShapeColor(iShape - 25))

                Dim pointsTri As PointF() = New PointF(2) {}
                pointsTri(0).X = rectUzel.X
                pointsTri(0).Y = rectUzel.Y
                pointsTri(1).X = rectUzel.X + rectUzel.Width / 2
                pointsTri(1).Y = rectUzel.Bottom
                pointsTri(2).X = rectUzel.Right
                pointsTri(2).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsTri)

            Case 33 To 40
                brush = New SolidBrush(cShapeColor(iShape - 33))
                Dim pointsKosoc As PointF() = New PointF(3) {}
                pointsKosoc(0).X = rectUzel.X
                pointsKosoc(0).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(1).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(1).Y = rectUzel.Bottom
                pointsKosoc(2).X = rectUzel.Right
                pointsKosoc(2).Y = rectUzel.Y + rectUzel.Height / 2
                pointsKosoc(3).X = rectUzel.X + rectUzel.Width / 2
                pointsKosoc(3).Y = rectUzel.Y

                gfx.FillPolygon(brush, pointsKosoc)

            Case 41 To 48
                brush = New SolidBrush(cShapeColor(iShape - 41))
                Dim points As PointF()
                points = MakeStarPoints(Math.PI / 2, 4, 2, Rectangle.Round(rectUzel))
                gfx.FillPolygon(brush, points)

            Case Else
                brush = New SolidBrush(Color.Red)
                gfx.FillEllipse(brush, rectUzel)
        End Select

        brush.Dispose()
        ' Only the Graphics object is released; bmpDurov stays alive because the picture box keeps
        ' showing it.
        gfx.Dispose()
        ' A font the caller supplied is not disposed here.
        If bOwnLegend Then fntLegend.Dispose()
        ' Reassigning the image shows the markers just drawn on bmpDurov.
        pbDurov.Image = bmpDurov
    End Sub
    ''' <summary>
    ''' Multiplies by 180/π, so π/2 becomes 90.
    ''' </summary>
    Private Function RadiansToDegrees(ByVal radians As Double) As Double
        'Converts radians to degrees.
        Return radians * (180.0 / Math.PI)
    End Function
    ''' <summary>
    ''' Divides by 180/π, so 180 becomes π.
    ''' </summary>
    Private Function DegreesToRadians(ByVal degrees As Double) As Double
        'Converts degrees to radians.
        Return degrees / (180.0 / Math.PI)
    End Function

End Class
