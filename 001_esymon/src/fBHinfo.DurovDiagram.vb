' Draws a Durov diagram frame into a new bitmap and shows it in pbDurov. The frame is built from
' two equilateral triangles, one above and one to the left of a central square, with a pH bar
' under the square and a TDS bar to its right. Every position derives from the picture box size
' through lenDurov, the triangle side, and i, a tenth of it, so each grid line is a 10% step. pH
' and TDS axis numbers come from the MinMax table of dsData4Geochem through pHMinMaxInt and
' TDSMinMaxInt, and are drawn only when dtData4Geochem is set. The method writes the form fields
' bmpDurov, angDurov, lenDurov, pVBaniDur and pVBcatDur.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    '-----------------------------------

    Public Sub DrawDurov(ByVal sTitle As String, ByVal sDate As String, Optional ByVal fntTitle As Font = Nothing, Optional ByVal fntDate As Font = Nothing, Optional ByVal fntIon As Font = Nothing, Optional ByVal fntPercent As Font = Nothing)
        Dim i As Double
        Dim g As Graphics
        Dim p As Pen
        Dim pt1, pt2 As PointF
        Dim n1, n2 As Double
        Dim sf As StringFormat

        ' The previous image is kept so it can be disposed at the end, after pbDurov already shows
        ' the new bitmap.
        Dim bmpOld As Image = bmpDurov
        ' The bitmap takes the picture box size at call time, so a resized box needs another call
        ' to redraw at the new size.
        bmpDurov = New Bitmap(pbDurov.Width, pbDurov.Height)
        g = Graphics.FromImage(bmpDurov)
        p = New Pen(Color.Black, 2)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center

        ' Значения для построения графика
        angDurov = DegreesToRadians(60) ' Угол равностороннего треугольника
        ' Example: a box 800 wide gives lenDurov 200, and the 10% grid step i is 20.
        lenDurov = pbDurov.Width * 0.25
        ' Captures the arguments before defaults replace them; a Nothing entry later marks a font
        ' created here, which this method must dispose.
        Dim fntDefault As Font() = {fntTitle, fntDate, fntIon, fntPercent}

        If fntTitle Is Nothing Then
            fntTitle = New Font("Microsoft Sans Serif", 11, FontStyle.Bold) ' Значения по умолчанию
        End If
        If fntDate Is Nothing Then
            fntDate = New Font("Microsoft Sans Serif", 9, FontStyle.Regular) ' Значения по умолчанию
        End If
        If fntIon Is Nothing Then
            fntIon = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        End If
        If fntPercent Is Nothing Then
            fntPercent = New Font("Microsoft Sans Serif", 8, FontStyle.Regular) ' Значения по умолчанию
        End If

        g.Clear(Color.White)
        g.SmoothingMode = SmoothingMode.HighQuality
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        g.CompositingQuality = CompositingQuality.HighQuality

        g.FillRectangle(Brushes.White, 0, 0, pbDurov.Width, pbDurov.Height)
        g.DrawString(sTitle, fntTitle, Brushes.Black, CInt(pbDurov.Width * 0.5), CInt(pbDurov.Height * 0.02), sf)
        g.DrawString(sDate, fntDate, Brushes.Black, CInt(pbDurov.Width * 0.5), CInt(pbDurov.Height * 0.08), sf)

        'Треугольник анионов Y
        n1 = pbDurov.Width * 0.285
        ' Example: in an 800 by 600 box the anchor is (228, 273.36), the base-left corner of the
        ' upper triangle and the top-left corner of the square.
        n2 = pbDurov.Height * 0.4556
        pVBaniDur.X = n1
        pVBaniDur.Y = n2

        ' Левая сторона
        i = lenDurov / 10 ' шаг 10 %
        ' Each pass draws three lines, one parallel to each triangle side, offset k steps inward;
        ' k = 0 draws the sides themselves, and k = 10 would give zero-length lines, so it is
        ' skipped.
        For k As Integer = 0 To 9
            pt1.X = n1 + k * i
            pt1.Y = n2
            pt2.X = pt1.X + Math.Cos(angDurov) * (lenDurov - k * i)
            pt2.Y = pt1.Y - Math.Sin(angDurov) * (lenDurov - k * i)
            ' The 2-pixel pen marks the outline (k = 0) and the 50% lines (k = 5); the other lines
            ' use the thin stock pen.
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If

            ' Horizontal line at height k*i*sin 60, starting k*i/2 right of the left corner, so
            ' its ends touch both slanted sides.
            pt1.X = n1 + (k * i) / 2
            pt1.Y = n2 - k * i * Math.Sin(angDurov)
            pt2.X = pt1.X + (i * (10 - k))
            pt2.Y = pt1.Y
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If

            ' Starts k steps left of the right base corner and runs up-left, parallel to the right
            ' side.
            pt1.X = n1 + (i * (10 - k))
            pt1.Y = n2
            pt2.X = pt1.X - Math.Cos(-1 * angDurov) * (lenDurov - k * i)
            pt2.Y = pt1.Y + Math.Sin(-1 * angDurov) * (lenDurov - k * i)
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If
        Next

        '' Треугольник катионон Х
        n1 = pVBaniDur.X
        n2 = pVBaniDur.Y
        pVBcatDur.X = n1
        ' The left triangle shares the square's left side, which runs from pVBaniDur down to
        ' pVBcatDur, its lower-left corner.
        pVBcatDur.Y = n2 + lenDurov

        ' Левая сторона
        i = lenDurov / 10 ' шаг 10 %
        ' The angle here is 30 degrees (cos about 0.866, sin 0.5), so the apex points left to (n1
        ' - 0.866*lenDurov, n2 + lenDurov/2); the three sets mirror the upper triangle's sets.
        For k As Integer = 0 To 9
            pt1.X = n1
            pt1.Y = n2 + i * k
            pt2.X = pt1.X - Math.Cos(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i)
            pt2.Y = pt1.Y + Math.Sin(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i)
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If

            pt1.X = n1 - k * i * Math.Cos(-1 * angDurov + Math.PI / 2)
            pt1.Y = n2 + (k * i) / 2
            pt2.X = pt1.X
            pt2.Y = pt1.Y + (lenDurov - k * i)
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If

            pt1.X = n1
            pt1.Y = n2 + lenDurov - k * i
            pt2.X = pt1.X - Math.Cos(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i)
            pt2.Y = pt1.Y - Math.Sin(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i)
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If
        Next

        ' Square grid counted from the bottom and right edges; the k = 10 lines would coincide
        ' with the triangle sides already drawn.
        For k As Integer = 0 To 9
            pt1.X = n1
            pt1.Y = n2 + lenDurov - k * i
            pt2.X = n1 + lenDurov
            pt2.Y = n2 + lenDurov - k * i
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If

            pt1.X = n1 + lenDurov - k * i
            pt1.Y = n2
            pt2.X = n1 + lenDurov - k * i
            pt2.Y = n2 + lenDurov
            If k = 0 Or k = 5 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If
        Next

        ' The pH bar is half a side tall under the square, split into five rows of height i.
        pt1.X = n1
        pt1.Y = n2 + lenDurov
        pt2.X = n1
        pt2.Y = n2 + lenDurov * 1.5
        g.DrawLine(p, pt1, pt2)
        pt1.X = n1 + lenDurov
        pt1.Y = n2 + lenDurov
        pt2.X = n1 + lenDurov
        pt2.Y = n2 + lenDurov * 1.5
        g.DrawLine(p, pt1, pt2)
        For k As Integer = 0 To 4
            pt1.X = n1
            pt1.Y = n2 + (lenDurov * 1.5 - k * i)
            pt2.X = n1 + lenDurov
            pt2.Y = n2 + (lenDurov * 1.5 - k * i)
            If k = 0 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If
        Next
        g.DrawString("pH", fntIon, Brushes.Black, CSng(n1 - (lenDurov * 0.4)), CSng(n2 + (lenDurov * 1.25)))

        If Not IsNothing(dtData4Geochem) Then
            Dim dtMinMax As New DataTable : dtMinMax.Clear()
            dtMinMax = dsData4Geochem.Tables("MinMax")

            Dim rowMinMax As DataRow()
            'pH
            rowMinMax = dtMinMax.Select("Parameter='pH'")
            If rowMinMax.Count = 0 Then
                rowMinMax = dtMinMax.Select("Parameter='pH_lab'")
                If rowMinMax.Count = 0 Then
                    rowMinMax = dtMinMax.Select("Parameter='pH_field'")
                End If
            End If

            If rowMinMax.Count > 0 Then
            ' Element 1 is the value written at the bottom line and element 2 the step subtracted
            ' for each line upward.
            Dim pHLimInt As Double() = pHMinMaxInt(CDbl(rowMinMax(0).Item("MinValPar")), CDbl(rowMinMax(0).Item("MaxValPar")))
            For k = 0 To 4
                ' Values are kept from going below zero.
                Dim nVal As Double = Math.Max(pHLimInt(1) - (k * pHLimInt(2)), 0)
                Dim szVal As SizeF = g.MeasureString(nVal.ToString(), fntPercent)
                ' The label is right-aligned 5 pixels left of the bar, its top 0.025*lenDurov
                ' above its grid line.
                Dim rect As New RectangleF(n1 - szVal.Width - 5, n2 + lenDurov * 1.475 - k * i, szVal.Width, szVal.Height)
                Dim sf_str As String
                ' A step under 1 has a negative log, so one decimal is shown; a step of 0.5 gives
                ' "##.#".
                If Math.Log10(pHLimInt(2)) < 0 Then
                    sf_str = "##.#"
                Else
                    sf_str = "##"
                End If
                g.DrawString(Format(nVal, sf_str), fntPercent, Brushes.Black, rect)
            Next
            End If
        End If

        pt1.X = n1 + lenDurov
        pt1.Y = n2
        pt2.X = n1 + lenDurov * 2.5
        pt2.Y = n2
        g.DrawLine(p, pt1, pt2)
        pt1.X = n1 + lenDurov
        pt1.Y = n2 + lenDurov
        pt2.X = n1 + lenDurov * 2.5
        pt2.Y = n2 + lenDurov
        g.DrawLine(p, pt1, pt2)
        ' Ten columns of 0.15*lenDurov span the 1.5*lenDurov bar; k = 10 would land on the
        ' square's right edge, which is already drawn.
        For k As Integer = 0 To 9
            pt1.X = n1 + lenDurov * 2.5 - (k * lenDurov * 0.15)
            pt1.Y = n2
            pt2.X = n1 + lenDurov * 2.5 - (k * lenDurov * 0.15)
            pt2.Y = n2 + lenDurov
            If k = 0 Then
                g.DrawLine(p, pt1, pt2)
            Else
                g.DrawLine(Pens.Black, pt1, pt2)
            End If
        Next
        g.DrawString("TDS (mg/l)", fntIon, Brushes.Black, CSng(n1 + lenDurov * 1.5), CSng(n2 - (lenDurov * 0.4)))

        If Not IsNothing(dtData4Geochem) Then
            Dim dtMinMax As New DataTable : dtMinMax.Clear()
            dtMinMax = dsData4Geochem.Tables("MinMax")

            Dim rowMinMax As DataRow()
            ' Same fallback order as pH: TDS, TDS_lab, TDS_field.
            rowMinMax = dtMinMax.Select("Parameter='TDS'")
            If rowMinMax.Count = 0 Then
                rowMinMax = dtMinMax.Select("Parameter='TDS_lab'")
                If rowMinMax.Count = 0 Then
                    rowMinMax = dtMinMax.Select("Parameter='TDS_field'")
                End If
            End If
            If rowMinMax.Count > 0 Then
            Dim TDSLimInt As Double() = TDSMinMaxInt(CDbl(rowMinMax(0).Item("MinValPar")), CDbl(rowMinMax(0).Item("MaxValPar")))
            For k = 0 To 9
                ' Unlike pH, TDS values are not clamped at zero; k = 0 is the right edge.
                Dim nVal As Double = TDSLimInt(1) - (k * TDSLimInt(2))
                ' A new Graphics for each label starts with an identity transform, so the
                ' translate and rotate of one label do not add onto the next.
                Using gr = Graphics.FromImage(bmpDurov)
                    Dim szVal As SizeF = gr.MeasureString(nVal.ToString(), fntPercent)
                    ' After a 90-degree turn the text box spans x from X - height/2 to X +
                    ' height/2 and y from n2 - width - 5 to n2 - 5, so the text reads downward,
                    ' centred on its grid line and ending 5 pixels above the bar.
                    gr.TranslateTransform(CSng(n1 + lenDurov * 2.5 - (k * lenDurov * 0.15) + szVal.Height / 2), CSng(n2 - szVal.Width - 5))
                    gr.RotateTransform(CSng(RadiansToDegrees(Math.PI / 2)))
                    Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
                    gr.FillRectangle(Brushes.White, rect)
                    gr.DrawString(nVal.ToString(), fntPercent, Brushes.Black, rect)
                End Using
            Next
            End If
        End If

        'Ca
        Using gr = Graphics.FromImage(bmpDurov)
            ' Rotated -150 degrees to follow the upper edge of the left triangle.
            Dim szVal As SizeF = gr.MeasureString("Ca", fntIon)
            gr.TranslateTransform(CSng(n1 - szVal.Width), CSng(n2 + szVal.Height / 2))
            gr.RotateTransform(CSng(RadiansToDegrees(-1 * angDurov - Math.PI / 2)))
            Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
            ' The white fill blanks the grid lines under the label so the text stays readable.
            gr.FillRectangle(Brushes.White, rect)
            gr.DrawString("Ca", fntIon, Brushes.Black, rect)
        End Using

        'Cl
        Using gr = Graphics.FromImage(bmpDurov)
            Dim szVal As SizeF = gr.MeasureString("Cl", fntIon)
            gr.TranslateTransform(CSng(n1), CSng(n2 - szVal.Height * 2))
            ' Rotated 60 degrees to follow the left side of the upper triangle.
            gr.RotateTransform(CSng(RadiansToDegrees(angDurov)))
            Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
            gr.FillRectangle(Brushes.White, rect)
            gr.DrawString("Cl", fntIon, Brushes.Black, rect)
        End Using

        'Alkalinity
        Using gr = Graphics.FromImage(bmpDurov)
            Dim szVal As SizeF = gr.MeasureString("Alkalinity", fntIon)
            gr.TranslateTransform(CSng(n1 + lenDurov * 0.95), CSng(n2 - szVal.Height * 1.1))
            ' Rotated -60 degrees to follow the right side of the upper triangle.
            gr.RotateTransform(CSng(RadiansToDegrees(-1 * angDurov)))
            Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
            gr.FillRectangle(Brushes.White, rect)
            gr.DrawString("Alkalinity", fntIon, Brushes.Black, rect)
        End Using

        'Na+K
        Using gr = Graphics.FromImage(bmpDurov)
            Dim szVal As SizeF = gr.MeasureString("Na + K", fntIon)
            gr.TranslateTransform(CSng(n1 - szVal.Width * 1.4), CSng(n2 + lenDurov + szVal.Height))
            ' Rotated -30 degrees to follow the lower edge of the left triangle.
            gr.RotateTransform(CSng(RadiansToDegrees(angDurov - Math.PI / 2)))
            Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
            gr.FillRectangle(Brushes.White, rect)
            gr.DrawString("Na + K", fntIon, Brushes.Black, rect)
        End Using

        '100% Mg
        Using gr = Graphics.FromImage(bmpDurov)
            Dim szVal As SizeF = gr.MeasureString("100% Mg", fntIon)
            gr.TranslateTransform(CSng(n1 - lenDurov), CSng(n2 + lenDurov * 0.65))
            ' A -90 degree turn makes the text read bottom to top beside the left triangle's apex.
            gr.RotateTransform(-90)
            Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
            gr.FillRectangle(Brushes.White, rect)
            gr.DrawString("100% Mg", fntIon, Brushes.Black, rect, sf)
        End Using
        '100% SO4
        Using gr = Graphics.FromImage(bmpDurov)
            Dim szVal As SizeF = gr.MeasureString("100% SO4", fntIon)
            ' Placed unrotated above the apex of the upper triangle.
            gr.TranslateTransform(CSng(n1 + lenDurov * 0.35), CSng(n2 - lenDurov))
            Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
            gr.FillRectangle(Brushes.White, rect)
            gr.DrawString("100% SO4", fntIon, Brushes.Black, rect, sf)
        End Using

        'Анионы
        For k = 2 To 8 Step 2
            ' k = 2, 4, 6, 8 gives 20% to 80%; i still equals lenDurov/10 from the left-triangle
            ' section.
            Dim sVal As String = CStr(k * 10) & "%"

            Using gr = Graphics.FromImage(bmpDurov)
                Dim szVal As SizeF = gr.MeasureString(sVal, fntPercent)
                ' Places the label at the point on the left triangle's lower edge that lies
                ' lenDurov - k*i from the square's lower-left corner, then moves it 0.15*lenDurov
                ' left and 0.075*lenDurov down; for k = 2 that distance is 0.8*lenDurov.
                gr.TranslateTransform(CSng(n1 - Math.Cos(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i) - lenDurov * 0.15), CSng(n2 - Math.Sin(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i) + lenDurov * 1.075))
                gr.RotateTransform(CSng(RadiansToDegrees(angDurov - Math.PI / 2)))
                Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
                gr.FillRectangle(Brushes.White, rect)
                gr.DrawString(sVal, fntPercent, Brushes.Black, rect)
            End Using
        Next

        'Анионы
        For k = 2 To 8 Step 2
            Dim sVal As String = CStr(k * 10) & "%"

            Using gr = Graphics.FromImage(bmpDurov)
                Dim szVal As SizeF = gr.MeasureString(sVal, fntPercent)
                ' Same distance, measured along the left triangle's upper edge from the square's
                ' top-left corner, with a slight offset.
                gr.TranslateTransform(CSng(n1 - Math.Cos(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i) - lenDurov * 0.04), CSng(n2 + Math.Sin(-1 * angDurov + Math.PI / 2) * (lenDurov - k * i) + lenDurov * 0.015))
                gr.RotateTransform(CSng(RadiansToDegrees(-1 * angDurov - Math.PI / 2)))
                Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
                gr.FillRectangle(Brushes.White, rect)
                gr.DrawString(sVal, fntPercent, Brushes.Black, rect)
            End Using
        Next

        'Анионы
        For k = 2 To 8 Step 2
            Dim sVal As String = CStr(k * 10) & "%"

            Using gr = Graphics.FromImage(bmpDurov)
                Dim szVal As SizeF = gr.MeasureString(sVal, fntPercent)
                ' Same distance, measured up the upper triangle's left side from its base-left
                ' corner, moved up and left to sit outside it.
                gr.TranslateTransform(CSng(n1 + Math.Cos(-1 * angDurov) * (lenDurov - k * i) - lenDurov * 0.07), CSng(n2 + Math.Sin(-1 * angDurov) * (lenDurov - k * i) - lenDurov * 0.15))
                gr.RotateTransform(CSng(RadiansToDegrees(angDurov)))
                Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
                gr.FillRectangle(Brushes.White, rect)
                gr.DrawString(sVal, fntPercent, Brushes.Black, rect)
            End Using
        Next

        'Катионы
        For k = 2 To 8 Step 2
            Dim sVal As String = CStr(k * 10) & "%"

            Using gr = Graphics.FromImage(bmpDurov)
                Dim szVal As SizeF = gr.MeasureString(sVal, fntPercent)
                ' The position is k*i down the upper triangle's right side from its apex; with k =
                ' 2 that is 0.2*lenDurov below the apex.
                gr.TranslateTransform(CSng(n1 + Math.Cos(angDurov) * (lenDurov + k * i)), CSng(n2 - Math.Sin(angDurov) * (lenDurov - k * i) - lenDurov * 0.03))
                gr.RotateTransform(CSng(RadiansToDegrees(-1 * angDurov)))
                Dim rect As New RectangleF(0, 0, szVal.Width, szVal.Height)
                gr.FillRectangle(Brushes.White, rect)
                gr.DrawString(sVal, fntPercent, Brushes.Black, rect)
            End Using
        Next

        ' The new bitmap is shown before the old one is disposed.
        pbDurov.Image = bmpDurov
        If bmpOld IsNot Nothing Then bmpOld.Dispose()
        g.Dispose()
        p.Dispose()
        sf.Dispose()
        ' Only fonts created by the defaults above are disposed; fonts passed in by the caller are
        ' left to the caller.
        If fntDefault(0) Is Nothing Then fntTitle.Dispose()
        If fntDefault(1) Is Nothing Then fntDate.Dispose()
        If fntDefault(2) Is Nothing Then fntIon.Dispose()
        If fntDefault(3) Is Nothing Then fntPercent.Dispose()

    End Sub
End Class
