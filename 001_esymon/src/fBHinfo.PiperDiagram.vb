' Renders a Piper-style chart into a new bitmap the size of the pbPiper picture box, then shows it
' in that box. DrawPiper does this in one pass. It derives a slope angle and a side length from
' the box size, draws a gridded diamond with two gridded triangles below it, and adds thick arrows
' with rotated ion labels. It then stamps 20% to 80% labels around the shapes. It writes the form
' members angle, length, bmpPiper, pVBcat and pVBani; pVBcat and pVBani receive the lower-left
' corner of each triangle. Fonts passed in by the caller are used but not disposed; fonts the
' method creates itself are disposed at the end.
Partial Class fBHinfo
    Inherits System.Windows.Forms.Form


    ' Piper Diagram
    Public Sub DrawPiper(ByVal sTitle As String, ByVal sDate As String, Optional fntTitle As System.Drawing.Font = Nothing, Optional fntDate As System.Drawing.Font = Nothing, Optional fntIon As System.Drawing.Font = Nothing, Optional fntPercent As System.Drawing.Font = Nothing)
        Dim g As System.Drawing.Graphics
        Dim pen As System.Drawing.Pen
        ' pTmp1 and pTmp2 are reused throughout as the start and end of each grid line and arrow,
        ' and pTmp1 also serves as the origin of each label.
        Dim pTmp1, pTmp2 As System.Drawing.PointF
        Dim format As New System.Drawing.StringFormat
        ' dTmpx and dTmpy are reassigned several times. They hold the diamond's slope steps at
        ' first, then the triangle's base and side steps, then slope steps again.
        Dim dTmpx, dTmpy As Double
        ' Center alignment makes the X passed to DrawString the middle of the text, so the title
        ' and date stay centred on the box's midline whatever their width.
        format.Alignment = System.Drawing.StringAlignment.Center

        ' The previous bitmap is kept here so it can be disposed only after the picture box has
        ' been switched to the new one at the end. Disposing it first would leave the box holding
        ' a released image.
        Dim bmpOld As System.Drawing.Image = Me.bmpPiper
        ' A new bitmap is made on each call at the current box size, and every coordinate below is
        ' a fraction of Width or Height, so calling again after a resize rescales the whole
        ' drawing.
        bmpPiper = New System.Drawing.Bitmap(pbPiper.Width, pbPiper.Height)
        ' g draws everything that is not rotated. Each rotated or offset label gets its own
        ' Graphics on the same bitmap, so its transform never affects g.
        g = System.Drawing.Graphics.FromImage(Me.bmpPiper)

        ' This 2-pixel pen draws the outer edges and midlines; the other grid lines use the stock
        ' 1-pixel Pens.Black.
        pen = New System.Drawing.Pen(Color.Black, 2)

        ' Piper Diagram Setting
        ' angle: angle between 2 axes of triange
        ' length: length of triangle side
        angle = Math.Atan(pbPiper.Height / (pbPiper.Width * 0.5))   ' in radians
        ' angle is the slope of a line from the box's bottom centre to a top corner, and length is
        ' the lesser of two height-based limits. Example for a 600 x 600 box: angle = Atan(600 /
        ' 300) ≈ 1.107 rad (63.4°). The first limit is 600 · 0.4333333 ≈ 260, and the second is
        ' 466.8 · 0.894 / 1.75 ≈ 238.6, so length ≈ 238.6.
        length = Math.Min(pbPiper.Height * 0.4333333, pbPiper.Height * 0.778 * Math.Sin(angle) / 1.75)

        ' These flags record which fonts are created below, so only those are disposed at the end.
        ' Fonts passed in belong to the caller and remain usable after the call.
        Dim bOwnTitle As Boolean = fntTitle Is Nothing, bOwnDate As Boolean = fntDate Is Nothing, bOwnIon As Boolean = fntIon Is Nothing, bOwnPercent As Boolean = fntPercent Is Nothing
        If fntTitle Is Nothing Then fntTitle = New System.Drawing.Font("Microsoft Sans Serif", 11, FontStyle.Bold)
        If fntDate Is Nothing Then fntDate = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        If fntIon Is Nothing Then fntIon = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        If fntPercent Is Nothing Then fntPercent = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        ' Clear it and draw the diagram
        g.Clear(Color.White)
        ' These quality settings apply to g only; each Graphics created later for a label starts
        ' with the default settings.
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality

        g.FillRectangle(Brushes.White, 0, 0, pbPiper.Width, pbPiper.Height)

        ' The title is placed at 2% of the height and the date at 8%, and both are centred on X =
        ' 0.5 · Width through format.
        g.DrawString(sTitle, fntTitle, System.Drawing.Brushes.Black, CInt(pbPiper.Width * 0.5), CInt(pbPiper.Height * 0.02), format)
        g.DrawString(sDate, fntDate, System.Drawing.Brushes.Black, CInt(pbPiper.Width * 0.5), CInt(pbPiper.Height * 0.08), format)

        ' These are one tenth of a side, split into X and Y parts along the up-right slope. In the
        ' 600 x 600 example, dTmpx ≈ 10.67 and dTmpy ≈ 21.34.
        dTmpx = System.Math.Cos(angle) * (length / 10)
        dTmpy = System.Math.Sin(angle) * (length / 10)
        ' The diamond is drawn as 11 lines in each direction. The first set starts i tenths up the
        ' lower-right edge from the bottom vertex at (0.5W, 0.778H) and runs up-left for a full
        ' side; the second set mirrors it. i = 0 and i = 10 give the outer edges and i = 5 the
        ' midlines, all in the 2-pixel pen. In the example the vertices land near (300, 467),
        ' (407, 253), (193, 253) and (300, 40).
        For i = 0 To 10
            pTmp1.X = pbPiper.Width * 0.5 + i * dTmpx
            pTmp1.Y = pbPiper.Height * 0.778 - i * dTmpy
            ' Subtracting (Cos, Sin) · length moves left and up on screen, parallel to the
            ' lower-left edge.
            pTmp2.X = pTmp1.X - Math.Cos(angle) * length
            pTmp2.Y = pTmp1.Y - Math.Sin(angle) * length
            If i = 0 Or i = 5 Or i = 10 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
            ' This is the mirror set. It steps up-left along the lower-left edge, then draws
            ' up-right, because Cos(-angle) equals Cos(angle) and Sin(-angle) is its negative.
            pTmp1.X = pbPiper.Width * 0.5 - i * dTmpx
            pTmp1.Y = pbPiper.Height * 0.778 - i * dTmpy
            pTmp2.X = pTmp1.X + Math.Cos(-1 * angle) * length
            pTmp2.Y = pTmp1.Y + Math.Sin(-1 * angle) * length
            If i = 0 Or i = 5 Or i = 10 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
        Next

        ' dTmpPercent1 and dTmpPercent2 hold the current triangle's lower-left corner, and every
        ' line of that triangle's grid is offset from it.
        Dim dTmpPercent1, dTmpPercent2 As Double

        ' The first triangle's corner lies 1.3 sides down-left of the diamond's left vertex. In
        ' the example that is (193.3 − 138.7, 253.4 + 277.4) = (54.6, 530.8).
        dTmpPercent1 = pbPiper.Width * 0.5 - 10 * dTmpx - Math.Cos(-1 * angle) * length * 1.3
        dTmpPercent2 = pbPiper.Height * 0.778 - 10 * dTmpy - Math.Sin(-1 * angle) * length * 1.3
        ' The same corner is stored in the form member pVBcat.
        pVBcat.X = pbPiper.Width * 0.5 - 10 * dTmpx - Math.Cos(-1 * angle) * length * 1.3
        pVBcat.Y = pbPiper.Height * 0.778 - 10 * dTmpy - Math.Sin(-1 * angle) * length * 1.3

        ' These are the triangle grid steps. dTmpx is a tenth of the base, which is 2 · length ·
        ' Cos(angle) wide, and dTmpy is a tenth of a slanted side. Example: the base is ≈ 213.4,
        ' so dTmpx ≈ 21.34 and dTmpy ≈ 23.86.
        dTmpx = length * Math.Cos(angle) * 2 / 10
        dTmpy = length / 10
        ' Each pass draws three lines of an isosceles triangle whose base angles equal angle. The
        ' first is parallel to the left edge, the second is horizontal, and the third is parallel
        ' to the right edge. Each is shortened by i tenths so it ends on the opposite edge. i = 0
        ' gives the two sides and the base, and i = 5 gives the thick midlines. A tenth pass would
        ' shrink to the apex, so the loop stops at 9.
        For i = 0 To 9
            pTmp1.X = dTmpPercent1 + i * dTmpx
            pTmp1.Y = dTmpPercent2
            ' The line starts i tenths along the base and runs up-right for (10 − i) tenths of a
            ' side, which ends it on the right edge.
            pTmp2.X = pTmp1.X + Math.Cos(angle) * (length - i * dTmpy)
            pTmp2.Y = pTmp1.Y - Math.Sin(angle) * (length - i * dTmpy)
            If i = 0 Or i = 5 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
            ' The start climbs the left edge by i tenths: i · dTmpx / 2 in X and i · dTmpy ·
            ' Sin(angle) in Y. The width dTmpx · (10 − i) then ends the line on the right edge.
            pTmp1.X = dTmpPercent1 + i * dTmpx / 2
            pTmp1.Y = dTmpPercent2 - i * dTmpy * Math.Sin(angle)
            pTmp2.X = pTmp1.X + dTmpx * (10 - i)
            pTmp2.Y = pTmp1.Y
            If i = 0 Or i = 5 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
            pTmp1.X = dTmpPercent1 + dTmpx * (10 - i)
            pTmp1.Y = dTmpPercent2
            ' Starting (10 − i) tenths along the base, this line runs up-left, since the Cos term
            ' is subtracted and Sin(-angle) is negative, and stops on the left edge.
            pTmp2.X = pTmp1.X - Math.Cos(-1 * angle) * (length - i * dTmpy)
            pTmp2.Y = pTmp1.Y + Math.Sin(-1 * angle) * (length - i * dTmpy)
            If i = 0 Or i = 5 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
        Next

        ' Draw left Triangle
        dTmpx = System.Math.Cos(angle) * (length / 10)
        ' Steps are reset to the diamond's slope here because the triangle loop above overwrote
        ' them.
        dTmpy = System.Math.Sin(angle) * (length / 10)
        ' The second triangle's corner lies 1.3 sides down-right of the diamond's left vertex. In
        ' the example that is (332.0, 530.8), on the same base line as the first triangle and to
        ' its right.
        dTmpPercent1 = pbPiper.Width * 0.5 - 10 * dTmpx + Math.Cos(angle) * length * 1.3
        dTmpPercent2 = pbPiper.Height * 0.778 - 10 * dTmpy + Math.Sin(angle) * length * 1.3
        ' This corner is stored in the form member pVBani.
        pVBani.X = dTmpPercent1
        pVBani.Y = dTmpPercent2

        ' Triangle steps are restored, and the loop below repeats the first triangle's grid at the
        ' new corner.
        dTmpx = length * Math.Cos(angle) * 2 / 10
        dTmpy = length / 10
        For i = 0 To 9
            pTmp1.X = dTmpPercent1 + i * dTmpx
            pTmp1.Y = dTmpPercent2
            pTmp2.X = pTmp1.X + Math.Cos(angle) * (length - i * dTmpy)
            pTmp2.Y = pTmp1.Y - Math.Sin(angle) * (length - i * dTmpy)
            If i = 0 Or i = 5 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
            pTmp1.X = dTmpPercent1 + i * dTmpx / 2
            pTmp1.Y = dTmpPercent2 - i * dTmpy * Math.Sin(angle)
            pTmp2.X = pTmp1.X + dTmpx * (10 - i)
            pTmp2.Y = pTmp1.Y
            If i = 0 Or i = 5 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
            pTmp1.X = dTmpPercent1 + dTmpx * (10 - i)
            pTmp1.Y = dTmpPercent2
            pTmp2.X = pTmp1.X - Math.Cos(-1 * angle) * (length - i * dTmpy)
            pTmp2.Y = pTmp1.Y + Math.Sin(-1 * angle) * (length - i * dTmpy)
            If i = 0 Or i = 5 Then
                g.DrawLine(pen, pTmp1, pTmp2)
            Else
                g.DrawLine(Pens.Black, pTmp1, pTmp2)
            End If
        Next

        ' End Arrow Cap of major SO4 + Cl 
        pen.Dispose()
        ' The axis arrows use a 3-pixel pen with an arrow cap. cap1 is reused below as either a
        ' start or an end cap, and the unused end is set back to NoAnchor so that only one end
        ' gets the head.
        pen = New System.Drawing.Pen(Color.Black, 3)
        Dim cap1 As New System.Drawing.Drawing2D.AdjustableArrowCap(1, 3, True)
        cap1.WidthScale = 4
        cap1.Height = 1
        pen.CustomEndCap = cap1

        ' Major SO4 + Cl 
        ' length = length of major line
        length = pbPiper.Height * 0.175
        ' length is now reused as the arrow length, 0.175 of the height (105 px at a height of
        ' 600). This overwrites the triangle side held in the form member until it is recomputed
        ' before the percent labels.
        pTmp1.X = pbPiper.Width * 0.32
        pTmp1.Y = pbPiper.Height * 0.33
        ' The arrow runs up-right at the triangle slope from (0.32W, 0.33H), and the end cap puts
        ' the head at pTmp2.
        pTmp2.X = pTmp1.X + Math.Cos(angle) * length
        pTmp2.Y = pTmp1.Y - Math.Sin(angle) * length
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name 
        Using g2 = Graphics.FromImage(Me.bmpPiper)
            ' The origin moves a fifth of the way along the arrow, and the text turns by −angle
            ' degrees to follow the up-right slope; with Y pointing down, a negative rotation
            ' turns counter-clockwise. The white rectangle, sized by MeasureString, hides the
            ' arrow under the label, and the padding spaces widen that mask.
            g2.TranslateTransform(pTmp1.X - pbPiper.Width * 0.009 + Math.Cos(angle) * (length / 5), pTmp1.Y - Math.Sin(angle) * (length / 5))
            g2.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g2.MeasureString(" SO4 + Cl ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g2.FillRectangle(Brushes.White, tempr)
            g2.DrawString(" SO4 + Cl ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Major Ca + Mg
        pTmp1.X = pbPiper.Width * 0.68
        pTmp1.Y = pbPiper.Height * 0.33
        ' This mirrors the previous arrow: it starts at (0.68W, 0.33H), runs up-left and has its
        ' head at the upper end.
        pTmp2.X = pTmp1.X - Math.Cos(angle) * length
        pTmp2.Y = pTmp1.Y - Math.Sin(angle) * length
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name 
        Using g3 = Graphics.FromImage(Me.bmpPiper)
            ' The origin is three quarters of the way along the arrow and the text turns by
            ' +angle, so it runs down-right along the up-left slope.
            g3.TranslateTransform(pTmp1.X + pbPiper.Width * 0.01 - Math.Cos(angle) * (length * 0.75), pTmp1.Y - Math.Sin(angle) * (length * 0.75))
            g3.RotateTransform(RadiansToDegrees(angle))
            Dim msize As SizeF = g3.MeasureString(" Ca + Mg ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g3.FillRectangle(Brushes.White, tempr)
            g3.DrawString(" Ca + Mg ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' The start of the arraw
        pen.EndCap = System.Drawing.Drawing2D.LineCap.NoAnchor
        ' Setting EndCap to NoAnchor replaces the custom end cap, and cap1 becomes the start cap.
        ' The next two arrows therefore point back at pTmp1, their lower ends.
        pen.CustomStartCap = cap1

        ' Major Na + K 
        pTmp1.X = pbPiper.Width * 0.45
        ' The Na + K arrow runs up-left from (0.45W, 0.71H), with its head at that lower point.
        pTmp1.Y = pbPiper.Height * 0.71
        pTmp2.X = pTmp1.X - Math.Cos(angle) * length
        pTmp2.Y = pTmp1.Y - Math.Sin(angle) * length
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name  
        Using g4 = Graphics.FromImage(Me.bmpPiper)
            g4.TranslateTransform(pTmp1.X + pbPiper.Width * 0.009 - Math.Cos(angle) * (length * 0.7), pTmp1.Y - Math.Sin(angle) * (length * 0.7))
            g4.RotateTransform(RadiansToDegrees(angle))
            Dim msize As SizeF = g4.MeasureString(" Na + K ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g4.FillRectangle(Brushes.White, tempr)
            g4.DrawString(" Na + K ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Major Alkality 
        pTmp1.X = pbPiper.Width * 0.55
        ' The Alkality arrow mirrors it from (0.55W, 0.71H), running up-right.
        pTmp1.Y = pbPiper.Height * 0.71
        pTmp2.X = pTmp1.X + Math.Cos(angle) * length
        pTmp2.Y = pTmp1.Y - Math.Sin(angle) * length
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name  
        Using g5 = Graphics.FromImage(Me.bmpPiper)
            g5.TranslateTransform(pTmp1.X - pbPiper.Width * 0.008 + Math.Cos(angle) * (length * 0.35), pTmp1.Y - Math.Sin(angle) * (length * 0.35))
            g5.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g5.MeasureString(" Alkality ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g5.FillRectangle(Brushes.White, tempr)
            g5.DrawString(" Alkality ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' End Arrow Cap of major Mg 
        pen.StartCap = System.Drawing.Drawing2D.LineCap.NoAnchor
        ' The head moves back to the far end for the Mg and SO4 arrows.
        pen.CustomEndCap = cap1

        ' Major Mg 
        pTmp1.X = pbPiper.Width * 0.115
        ' The Mg arrow starts at (0.115W, 0.76H) and runs up-right.
        pTmp1.Y = pbPiper.Height * 0.76
        pTmp2.X = pTmp1.X + Math.Cos(angle) * length
        pTmp2.Y = pTmp1.Y - Math.Sin(angle) * length
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name
        Using g6 = Graphics.FromImage(Me.bmpPiper)
            g6.TranslateTransform(pTmp1.X - pbPiper.Width * 0.008 + Math.Cos(angle) * (length / 2.5), pTmp1.Y - Math.Sin(angle) * (length / 2.5))
            g6.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g6.MeasureString(" Mg ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g6.FillRectangle(Brushes.White, tempr)
            g6.DrawString(" Mg ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Major SO4 
        pTmp1.X = pbPiper.Width * 0.885
        ' The SO4 arrow starts at (0.885W, 0.76H) and runs up-left.
        pTmp1.Y = pbPiper.Height * 0.76
        pTmp2.X = pTmp1.X - Math.Cos(angle) * length
        pTmp2.Y = pTmp1.Y - Math.Sin(angle) * length
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name 
        Using g7 = Graphics.FromImage(Me.bmpPiper)
            g7.TranslateTransform(pTmp1.X + pbPiper.Width * 0.011 - Math.Cos(angle) * (length * 0.65), pTmp1.Y - Math.Sin(angle) * (length * 0.65))
            g7.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g7.MeasureString(" SO4 ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g7.FillRectangle(Brushes.White, tempr)
            g7.DrawString(" SO4 ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' End Arrow Cap of major Ca 
        pen.EndCap = System.Drawing.Drawing2D.LineCap.NoAnchor
        ' The head returns to the start point for the two horizontal arrows, so each one points
        ' outward.
        pen.CustomStartCap = cap1

        ' Major Ca 
        pTmp1.X = pbPiper.Width * 0.2
        pTmp1.Y = pbPiper.Height * 0.94
        ' The Ca arrow runs right for 2 · length · Cos(angle), the width of a triangle base with
        ' side length. With length 105 and the example angle, that is about 94 px.
        pTmp2.X = pTmp1.X + length * Math.Cos(angle) * 2
        pTmp2.Y = pTmp1.Y
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name 
        Using g8 = Graphics.FromImage(Me.bmpPiper)
            ' Horizontal labels are not rotated. This origin sits about 45% of the way along the
            ' arrow and 0.7% of the height above it.
            g8.TranslateTransform(pTmp1.X + length * Math.Cos(angle) * 0.9, pTmp1.Y - pbPiper.Height * 0.007)
            Dim msize As SizeF = g8.MeasureString(" Ca ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g8.FillRectangle(Brushes.White, tempr)
            g8.DrawString(" Ca ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Major Cl 
        pTmp1.X = pbPiper.Width * 0.8
        pTmp1.Y = pbPiper.Height * 0.94
        pTmp2.X = pTmp1.X - length * Math.Cos(angle) * 2
        pTmp2.Y = pTmp1.Y
        g.DrawLine(pen, pTmp1, pTmp2)

        ' Rotate the Ion name 
        Using g9 = Graphics.FromImage(Me.bmpPiper)
            ' This origin is 1.1 · length · Cos(angle) left of the start, about 55% of the way
            ' along this leftward arrow.
            g9.TranslateTransform(pTmp1.X - length * Math.Cos(angle) * 1.1, pTmp1.Y - pbPiper.Height * 0.007)
            Dim msize As SizeF = g9.MeasureString(" Cl ", fntIon)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g9.FillRectangle(Brushes.White, tempr)
            g9.DrawString(" Cl ", fntIon, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Draw Percent Word
        Dim dTmp As Double
        ' length is restored to the triangle side with the same formula as at the start, because
        ' the arrow section overwrote it. dTmp is then one tenth of a side, 23.86 px in the
        ' example.
        length = Math.Min(pbPiper.Height * 0.4333333, pbPiper.Height * 0.778 * Math.Sin(angle) / 1.75)

        dTmp = length / 10
        ' Every percent label follows the same steps: an origin, an optional rotation, a white box
        ' of the measured size, then the text. In each group the first label sits 1 pixel along
        ' the direction and the others sit 2, 4 and 6 tenths of a side along it. This group climbs
        ' up-right from (0.35W, 0.34H), turned by +angle.
        pTmp1.X = pbPiper.Width * 0.35 + Math.Cos(angle) * 1
        pTmp1.Y = pbPiper.Height * 0.34 - Math.Sin(angle) * 1
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Moving two tenths of a side along the same slope places the next label.
        pTmp1.X = pbPiper.Width * 0.35 + Math.Cos(angle) * dTmp * 2
        pTmp1.Y = pbPiper.Height * 0.34 - Math.Sin(angle) * dTmp * 2
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.35 + Math.Cos(angle) * dTmp * 4
        pTmp1.Y = pbPiper.Height * 0.34 - Math.Sin(angle) * dTmp * 4
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.35 + Math.Cos(angle) * dTmp * 6
        pTmp1.Y = pbPiper.Height * 0.34 - Math.Sin(angle) * dTmp * 6
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Print words left triangle
        pTmp1.X = pbPiper.Width * 0.63 - Math.Cos(angle) * 1
        ' This group climbs up-left from (0.63W, 0.37H), with the text turned by −angle.
        pTmp1.Y = pbPiper.Height * 0.37 - Math.Sin(angle) * 1
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.63 - Math.Cos(angle) * dTmp * 2
        pTmp1.Y = pbPiper.Height * 0.37 - Math.Sin(angle) * dTmp * 2
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.63 - Math.Cos(angle) * dTmp * 4
        pTmp1.Y = pbPiper.Height * 0.37 - Math.Sin(angle) * dTmp * 4
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.63 - Math.Cos(angle) * dTmp * 6
        pTmp1.Y = pbPiper.Height * 0.37 - Math.Sin(angle) * dTmp * 6
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Print words down triangle up
        pTmp1.X = pbPiper.Width * 0.42 - Math.Cos(angle) * 1
        ' This group also climbs up-left, from (0.42W, 0.8H), but counts down from 80%, so the
        ' value falls as the label moves up.
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * 1
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.42 - Math.Cos(angle) * dTmp * 2
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 2
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.42 - Math.Cos(angle) * dTmp * 4
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 4
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.42 - Math.Cos(angle) * dTmp * 6
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 6
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Print words down triangle down
        pTmp1.X = pbPiper.Width * 0.11 + Math.Cos(angle) * 1
        ' These labels are unrotated and climb up-right from (0.11W, 0.8H), from 20% to 80%.
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * 1
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.11 + Math.Cos(angle) * dTmp * 2
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 2
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.11 + Math.Cos(angle) * dTmp * 4
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 4
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.11 + Math.Cos(angle) * dTmp * 6
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 6
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Print words down triangle right
        pTmp1.X = pbPiper.Width * 0.86 - Math.Cos(angle) * 1
        ' These labels are unrotated and climb up-left from (0.86W, 0.8H), from 20% to 80%.
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * 1
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using
        pTmp1.X = pbPiper.Width * 0.86 - Math.Cos(angle) * dTmp * 2
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 2

        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.86 - Math.Cos(angle) * dTmp * 4
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 4
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.86 - Math.Cos(angle) * dTmp * 6
        pTmp1.Y = pbPiper.Height * 0.8 - Math.Sin(angle) * dTmp * 6
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using


        ' Print words center
        pTmp1.X = pbPiper.Width * 0.56 + Math.Cos(angle) * 1
        ' This group climbs up-right from (0.56W, 0.78H), turned by +angle, and counts down from
        ' 80%.
        pTmp1.Y = pbPiper.Height * 0.78 - Math.Sin(angle) * 1
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.56 + Math.Cos(angle) * dTmp * 2
        pTmp1.Y = pbPiper.Height * 0.78 - Math.Sin(angle) * dTmp * 2
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.56 + Math.Cos(angle) * dTmp * 4
        pTmp1.Y = pbPiper.Height * 0.78 - Math.Sin(angle) * dTmp * 4
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.56 + Math.Cos(angle) * dTmp * 6
        pTmp1.Y = pbPiper.Height * 0.78 - Math.Sin(angle) * dTmp * 6
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Print image bottom
        Dim dTmpbottom As Double
        ' dTmpbottom is a tenth of a triangle base (21.34 px in the example), so the bottom labels
        ' step horizontally by two tenths of a base instead of moving along a slope.
        dTmpbottom = length * Math.Cos(angle) * 2 / 10
        pTmp1.X = pbPiper.Width * 0.19
        ' The bottom-left row sits at 0.88 of the height, turned by +angle, and runs from 80% down
        ' to 20% going left to right.
        pTmp1.Y = pbPiper.Height * 0.88
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.19 + dTmpbottom * 2
        pTmp1.Y = pbPiper.Height * 0.88
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.19 + dTmpbottom * 4
        pTmp1.Y = pbPiper.Height * 0.88
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.19 + dTmpbottom * 6
        pTmp1.Y = pbPiper.Height * 0.88
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(angle)))
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' Print image right:
        pTmp1.X = pbPiper.Width * 0.59
        ' The bottom-right row sits at 0.915 of the height, turned by −angle, and runs from 20% up
        ' to 80% going left to right.
        pTmp1.Y = pbPiper.Height * 0.915
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("20%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("20%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.59 + dTmpbottom * 2
        pTmp1.Y = pbPiper.Height * 0.915
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("40%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("40%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.59 + dTmpbottom * 4
        pTmp1.Y = pbPiper.Height * 0.915
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("60%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("60%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        pTmp1.X = pbPiper.Width * 0.59 + dTmpbottom * 6
        pTmp1.Y = pbPiper.Height * 0.915
        Using g0 = Graphics.FromImage(Me.bmpPiper)
            g0.TranslateTransform(pTmp1.X, pTmp1.Y)
            g0.RotateTransform((RadiansToDegrees(-1 * angle)))
            Dim msize As SizeF = g0.MeasureString("80%", fntPercent)
            Dim tempr As New RectangleF(0, 0, msize.Width, msize.Height)
            g0.FillRectangle(Brushes.White, tempr)
            g0.DrawString("80%", fntPercent, System.Drawing.Brushes.Black, tempr)
        End Using

        ' This releases the drawing Graphics, the arrow pen and only the fonts this call created.
        g.Dispose()
        pen.Dispose()
        If bOwnTitle Then fntTitle.Dispose()
        If bOwnDate Then fntDate.Dispose()
        If bOwnIon Then fntIon.Dispose()
        If bOwnPercent Then fntPercent.Dispose()
        ' The box shows the new bitmap before the old one is disposed, so it never holds a
        ' released image.
        Me.pbPiper.Image = Me.bmpPiper
        ' The check skips disposal when there was no previous bitmap.
        If bmpOld IsNot Nothing Then bmpOld.Dispose()

    End Sub
End Class
