' Loads the lists and tables that drive the inclinometer form from MySQL, and draws a polar
' displacement plot into the shared bitmap bmpInklino. The area, monitoring-type and object lists
' are filled in that order, each query filtered by the selections made before it. The plot is
' built in three steps. GetMaxAndStep picks an axis limit and tick step from two displacement
' columns. NakresliPodkladOsy then creates a fresh bitmap and draws the frame, grid, labels and
' orientation arrows. Last, NakresliKrivku draws the curve onto that same bitmap, so it must run
' after the background and with the same iMax.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports MySql.Data.MySqlClient

Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled by ReadParameters with the Param_orig, Param_name, Uni_name and Unit_soil rows for
    ''' the ten displacement codes; it is replaced with a new table on each call.
    ''' </summary>
    Private dtParameters As DataTable

    Private Sub ReadArea()
        If IsNothing(cbArea.SelectedItem) = False OrElse cbArea.SelectedItem = "" Then
            ' Both joins match on the view's Proj column, so a code found in only one of epsg or
            ' esri leaves the other pair of columns null. GROUP BY removes duplicate combinations,
            ' but an area still gets one row per distinct projection and language.
            Dim sSQL As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"
            Dim adp As New MySqlDataAdapter(sSQL, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            adp.Fill(dtAreaEPSG)

            ' Adds one combo entry per result row, in row order, so an area with several
            ' projection or language rows appears more than once. Existing items are not cleared
            ' first.
            For i As Integer = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the monitoring types that the area allows for the fInklinoEdit form and rebuilds
    ''' cbMonit from them, updating the status label to match.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)
        Dim sSql As String
        Dim dt As New DataTable
        sSql = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fInklinoEdit';"
        dt = New DataTable
        Dim adp As New MySqlDataAdapter(sSql, conn)
        adp.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adp.Fill(dt)
        ' The selection is dropped before the items are cleared, so no stale type stays selected
        ' when the list changes.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        ' With no types, the combo is left empty and a localized red message is shown in the
        ' status bar; the combo stays enabled (see below).
        If dt.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fInklinoEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i = 0 To dt.Rows.Count - 1
                cbMonit.Items.Add(dt.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If
        ' A single type is selected automatically and the combo is locked. Zero or several types
        ' leave it enabled for the user.
        If dt.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items.Item(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lists the objects of the selected area and type, with their depths, in a checkbox list view.
    ''' Convert.ToString turns a missing selection into an empty string, which matches no rows.
    ''' </summary>
    Private Sub ReadObjects()
        Dim sSql As String = "SELECT OID, Short_name, Depth FROM Objects_pnts WHERE Area = @Area AND Type = @Type;"
        Dim adp As New MySqlDataAdapter(sSql, conn)
        adp.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        adp.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))

        Dim dt As New DataTable
        dt.Clear()
        adp.Fill(dt)

        ' Clear removes columns as well as items, which is why the three columns are added again
        ' on every call.
        lvObjects.Clear()
        lvObjects.View = View.Details
        lvObjects.CheckBoxes = True
        lvObjects.LabelEdit = False
        lvObjects.AllowColumnReorder = False
        lvObjects.FullRowSelect = True
        lvObjects.GridLines = True
        lvObjects.MultiSelect = False

        ' A width of -2 asks the ListView to size each column to fit its header text.
        lvObjects.Columns.Add(LocRM.GetString("OID"), -2, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("myName"), -2, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("Depth"), -2, HorizontalAlignment.Left)

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim myLvItem As New ListViewItem(dt.Rows(i).Item("OID").ToString)
                myLvItem.SubItems.Add(dt.Rows(i).Item("Short_name"))
                ' Any object without a depth aborts the whole load: a message is shown and the
                ' form is closed. The rows added before that object remain in the list.
                If IsDBNull(dt.Rows(i).Item("Depth")) Then
                    MsgBox(LocRM.GetString("sMsg2_fInklino"), MsgBoxStyle.Critical, LocRM.GetString("sLbl35_fMap"))
                    Me.Close()
                    Exit Sub
                Else
                    myLvItem.SubItems.Add(dt.Rows(i).Item("Depth"))
                End If
                lvObjects.Items.Add(myLvItem)
            Next
            lvObjects.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            lvObjects.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Else
            lvObjects.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
    End Sub

    ''' <summary>
    ''' Reads from a per-language table chosen by the suffix in sLanguage. The result goes into the
    ''' form-level dtParameters rather than being returned.
    ''' </summary>
    Private Sub ReadParameters(sLanguage As String)
        Dim sSql As String
        sSql = "SELECT Param_orig, Param_name, Uni_name, Unit_soil FROM Parameter_" & sLanguage & " WHERE Uni_name In('CumA', 'CumB', 'IncA', 'IncB', 'CumTotal', 'CumAngle', 'IncTotal', 'IncAngle', 'displacement_discrete', 'displacement_cumulative');"
        Dim adp As New MySqlDataAdapter(sSql, conn)
        dtParameters = New DataTable
        dtParameters.Clear()
        adp.Fill(dtParameters)
    End Sub

    ''' <summary>
    ''' Shows the coordinates of object iOID in dgvCoords, plus its latest reference level when one
    ''' exists. Nothing happens when iOID is zero or negative, and the grid keeps its previous
    ''' content.
    ''' </summary>
    Private Sub ReadCoordinates()
        If iOID > 0 Then
            Dim sSql = "SELECT OID, Short_name, Type, Lon_dec, Lat_dec, Depth FROM Objects_pnts WHERE OID = " & iOID & ";"
            Dim dtCoords As New DataTable
            Dim adp As New MySqlDataAdapter(sSql, conn)
            dtCoords.Clear()
            adp.Fill(dtCoords)

            Dim dtRefLevel As New DataTable
            ' Returns, for every OID in ObjectsRL, the rows on that object's latest date, not only
            ' those of iOID. The match to the displayed object is made in the loop below.
            sSql = "SELECT t1.* FROM ObjectsRL t1 WHERE t1.myDate = (SELECT Max(t2.myDate) FROM ObjectsRL t2 WHERE t2.OID = t1.OID LIMIT 1);"
            adp = New MySqlDataAdapter(sSql, conn)
            dtRefLevel.Clear()
            adp.Fill(dtRefLevel)
            ' The myDate and RL columns are added only when ObjectsRL returns rows. If it is
            ' empty, the grid shows neither column.
            If dtRefLevel.Rows.Count > 0 Then
                Dim newCol0 As New DataColumn
                newCol0.ColumnName = "myDate"
                newCol0.DataType = Type.GetType("System.DateTime")
                dtCoords.Columns.Add(newCol0)

                Dim newCol As New DataColumn
                newCol.ColumnName = "RL"
                newCol.DataType = Type.GetType("System.Double")
                dtCoords.Columns.Add(newCol)
                For i As Integer = 0 To dtCoords.Rows.Count - 1
                    ' If several rows share the latest date, the first match supplies the date and
                    ' RL. An object with no match keeps DBNull in both cells.
                    Dim myFilteredRows() As DataRow = dtRefLevel.Select("OID = " & dtCoords.Rows(i).Item("OID"))
                    If myFilteredRows.Count > 0 Then
                        dtCoords.Rows(i).Item("myDate") = myFilteredRows(0).Item("myDate")
                        dtCoords.Rows(i).Item("RL") = myFilteredRows(0).Item("RL")
                    End If
                Next
            End If

            dgvCoords.DataSource = dtCoords


            ' Every column is made unsortable. Headers are localized except for the fixed
            ' longitude and latitude captions; OID keeps its field name.
            For Each column As DataGridViewColumn In dgvCoords.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                If column.Name = "myDate" Then
                    column.DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
                    column.HeaderText = LocRM.GetString("myDate")
                End If
                If column.Name = "Short_name" Then
                    column.HeaderText = LocRM.GetString("myObject")
                End If
                If column.Name = "Type" Then
                    column.HeaderText = LocRM.GetString("myType")
                End If
                If column.Name = "Lon_dec" Then
                    column.HeaderText = "Longitude (X)"
                End If
                If column.Name = "Lat_dec" Then
                    column.HeaderText = "Latitude (Y)"
                End If
                If column.Name = "Depth" Then
                    column.HeaderText = LocRM.GetString("Depth")
                End If
                If column.Name = "RL" Then
                    column.HeaderText = LocRM.GetString("sLbl6_fAdd_Object")
                End If
            Next
            dgvCoords.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 when the column is absent. The plotting methods index rows by these numbers, so a
    ''' caller must check for -1 before passing the result on.
    ''' </summary>
    Private Function GetColumnIndex(dt As DataTable, columnName As String) As Integer
        If dt.Columns.Contains(columnName) Then
            Return dt.Columns.IndexOf(columnName)
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Replaces bmpInklino with a new bitmap the size of pb. The frame is a square and inscribed
    ''' circle spanning 0.2–0.9 of the width and 0.13–0.83 of the height, so the plot centre is at
    ''' (0.55W, 0.48H). The labels run from -iMax to iMax.
    ''' </summary>
    Private Sub NakresliPodkladOsy(pb As PictureBox, iMax As Integer, iKrok As Double,
                              orientace As Double)
        bmpInklino = New Bitmap(pb.Width, pb.Height)
        Dim gr As Graphics = Graphics.FromImage(bmpInklino)
        ' These picture-centre values are overwritten further down with the plot centre (0.55W,
        ' 0.48H) before the arrows are drawn.
        Dim xStred As Integer = pb.Width / 2
        Dim yStred As Integer = pb.Height / 2

        Dim sfFormat As New StringFormat

        gr.SmoothingMode = SmoothingMode.HighQuality
        gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        gr.CompositingQuality = CompositingQuality.HighQuality

        gr.FillRectangle(Brushes.White, 0, 0, pb.Width, pb.Height)

        ' Inklino
        sfFormat.Alignment = StringAlignment.Center
        Dim myFont As New Drawing.Font("Microsoft Sans Serif", CSng(10 + iPolarFontConst), FontStyle.Regular)
        gr.DrawString(LocRM.GetString("sLbl6_fInklino"), myFont, Brushes.Black, pb.Width * 0.55, pb.Height * 0.02, sfFormat)

        ' Movement
        myFont = New Drawing.Font("Microsoft Sans Serif", CSng(8 + iPolarFontConst), FontStyle.Regular)
        ' A second Graphics object on the same bitmap is rotated 270° so the vertical axis title
        ' reads upward. The origin is shifted down by half the text width so the title is centred
        ' on mid-height. For example, with a 100 px title on a 400 px box, the text runs from y
        ' 250 up to y 150.
        Using gr2 As Graphics = Graphics.FromImage(bmpInklino)
            Dim fontSize As SizeF = gr2.MeasureString(LocRM.GetString("Movement") & " (mm)", myFont)
            gr2.TranslateTransform(pb.Width * 0.02, (pb.Height * 0.5) + (fontSize.Width / 2))
            gr2.RotateTransform(270)
            Dim bmpRec As New RectangleF(0, 0, fontSize.Width, fontSize.Height)
            gr2.FillRectangle(Brushes.White, bmpRec)
            gr2.DrawString(LocRM.GetString("Movement") & " (mm)", myFont, Brushes.Black, bmpRec, sfFormat)
        End Using
        gr.DrawString(LocRM.GetString("Movement") & " (mm)", myFont, Brushes.Black, pb.Width * 0.55, pb.Height * 0.95, sfFormat)

        ' Cardinal Directions
        Dim dirFont As New Drawing.Font("Microsoft Sans Serif", CSng(9 + iPolarFontConst), FontStyle.Bold)
        ' A+ is at the top and B+ on the right. This matches NakresliKrivku, which moves a point
        ' up for positive CumA and right for positive CumB.
        gr.DrawString("A+", dirFont, Brushes.Black, pb.Width * 0.55, pb.Height * 0.08, sfFormat)
        gr.DrawString("A-", dirFont, Brushes.Black, pb.Width * 0.55, pb.Height * 0.84, sfFormat)
        Dim fLables As SizeF = gr.MeasureString("B-", dirFont)
        gr.DrawString("B-", dirFont, Brushes.Black, pb.Width * 0.15, (pb.Height * 0.5) - fLables.Height, sfFormat)
        fLables = gr.MeasureString("B+", dirFont)
        gr.DrawString("B+", dirFont, Brushes.Black, pb.Width * 0.95, (pb.Height * 0.5) - fLables.Height, sfFormat)

        ' Steps below 1 (0.2 or 0.4) are scaled by 10 so the Integer loop can step through them,
        ' and the labels are divided back by 10. For example, iMax 2 and iKrok 0.4 give iStep 4
        ' and iLegMax 20, so i runs from 0 to 40 and yields 11 labels per axis between 2 and -2.
        Dim iStep As Integer = iKrok
        If iKrok < 1 Then iStep = iKrok * 10

        Dim iLegMax As Integer = iMax
        If iKrok < 1 Then iLegMax = iMax * 10

        myFont = New Drawing.Font("Microsoft Sans Serif", CSng(8 + iPolarFontConst), FontStyle.Regular)
        ' Each unit step moves 0.69/(2·iLegMax) of the size, so i from 0 to 2·iLegMax spans 0.205W
        ' to 0.895W across. For example, iMax 5 with step 1 gives 0.069 per unit and labels -5…5
        ' along the bottom. The left labels run the other way, from 5 at the top down to -5.
        For i As Integer = 0 To iLegMax * 2 Step iStep
            Dim dKrok As Double = 0.69 / ((iLegMax) * 2)
            Dim dKrok2 As Double = 0.69 / ((iLegMax) * 2)
            Dim dLabel As String = iLegMax - i
            If iKrok < 1 Then dLabel = (iLegMax - i) / 10
            Dim dLabelX As String = i - iLegMax
            If iKrok < 1 Then dLabelX = (i - iLegMax) / 10
            gr.DrawString(dLabelX, myFont, Brushes.Black, pb.Width * (i * dKrok) + (pb.Width * 0.205), pb.Height * 0.9, sfFormat)
            gr.DrawString(dLabel, myFont, Brushes.Black, pb.Width * 0.1, pb.Height * (i * dKrok2) + (pb.Height * 0.12), sfFormat)
        Next

        ' The first and last positions are skipped because the frame rectangle already draws those
        ' edges. Only the inner grid lines are drawn here.
        For i As Integer = iStep To (iLegMax * 2 - iStep) Step iStep
            Dim dKrok As Double = 0.69 / ((iLegMax) * 2)
            Dim dKrok2 As Double = 0.69 / ((iLegMax) * 2)

            gr.DrawLine(Pens.LightGray, CSng(pb.Width * (i * dKrok) + (pb.Width * 0.205)), CSng(pb.Height * 0.13), CSng(pb.Width * (i * dKrok) + (pb.Width * 0.205)), CSng(pb.Height * 0.83))
            gr.DrawLine(Pens.LightGray, CSng(pb.Width * 0.2), CSng(pb.Height * (i * dKrok2) + (pb.Height * 0.135)), CSng(pb.Width * 0.9), CSng(pb.Height * (i * dKrok2) + (pb.Height * 0.135)))

        Next

        ' These centre lines cross at (0.55W, 0.48H), the middle of the circle.
        gr.DrawLine(Pens.LightGray, CSng(pb.Width * 0.55), CSng(pb.Height * 0.13), CSng(pb.Width * 0.55), CSng(pb.Height * 0.83))
        gr.DrawLine(Pens.LightGray, CSng(pb.Width * 0.2), CSng(pb.Height * 0.48), CSng(pb.Width * 0.9), CSng(pb.Height * 0.48))

        Dim pn As New Pen(Color.Black)
        pn.Width = 1
        gr.DrawRectangle(pn, CSng(pb.Width * 0.2), CSng(pb.Height * 0.13), CSng(pb.Width * 0.7), CSng(pb.Height * 0.7))
        gr.DrawEllipse(pn, CSng(pb.Width * 0.2), CSng(pb.Height * 0.13), CSng(pb.Width * 0.7), CSng(pb.Height * 0.7))

        ' Builds a small V-shaped chevron with its tip at the origin. It is used as the end cap of
        ' the red north arrow.
        Dim myGP As New GraphicsPath
        myGP.AddLine(New Point(-2, -3), New Point(0, 0))
        myGP.AddLine(New Point(0, 0), New Point(2, -3))

        Dim myCap As New CustomLineCap(Nothing, myGP)
        myCap.SetStrokeCaps(LineCap.Round, LineCap.Round)

        Dim pnArrowRed As New Pen(Color.Red, 2)
        pnArrowRed.CustomEndCap = myCap
        Dim pnArrowBlack As New Pen(Color.Black, 1)

        xStred = pb.Width * 0.55
        yStred = pb.Height * 0.48

        ' Four 70 px rays are drawn from the centre, rotated by orientace degrees. Subtracting 90
        ' makes orientace 0 point the red ray straight up, because screen y grows downward: angle
        ' -90 gives cos 0 and sin -1, so the tip lands at (x, y-70). The black rays follow at 90°
        ' steps.
        gr.DrawLine(pnArrowRed, xStred, yStred, CSng(xStred + Math.Cos((orientace - 90) * Math.PI / 180) * 70), CSng(yStred + Math.Sin((orientace - 90) * Math.PI / 180) * 70))
        gr.DrawLine(pnArrowBlack, xStred, yStred, CSng(xStred + Math.Cos((orientace - 270) * Math.PI / 180) * 70), CSng(yStred + Math.Sin((orientace - 270) * Math.PI / 180) * 70))

        gr.DrawLine(pnArrowBlack, xStred, yStred, CSng(xStred + Math.Cos(orientace * Math.PI / 180) * 70), CSng(yStred + Math.Sin(orientace * Math.PI / 180) * 70))
        gr.DrawLine(pnArrowBlack, xStred, yStred, CSng(xStred + Math.Cos((orientace - 180) * Math.PI / 180) * 70), CSng(yStred + Math.Sin((orientace - 180) * Math.PI / 180) * 70))

        Dim fontRed As New Drawing.Font("Microsoft Sans Serif", CSng(8.25 + iPolarFontConst), FontStyle.Bold)
        Dim fLablesRed As SizeF = gr.MeasureString("N", fontRed)
        sfFormat.Alignment = StringAlignment.Center
        ' The N label sits at radius 81, just past the 70 px arrow tip. It is raised by half its
        ' height so it is centred on that point.
        gr.DrawString("N", fontRed, Brushes.Red, xStred + (Math.Cos((orientace - 90) * Math.PI / 180) * 81), yStred + (Math.Sin((orientace - 90) * Math.PI / 180) * 81) - fLablesRed.Height / 2, sfFormat)

        pb.Image = bmpInklino
    End Sub

    ''' <summary>
    ''' Draws onto the existing bmpInklino, so NakresliPodkladOsy must have run first with the same
    ''' pb and iMax. The polyline starts at the plot centre and adds one point per input row.
    ''' </summary>
    Private Sub NakresliKrivku(pb As PictureBox, dtInput As DataTable,
                              iColCumA As Integer, iColCumB As Integer, iMax As Integer)
        Dim gr As Graphics = Graphics.FromImage(bmpInklino)

        Dim xStred As Integer = pb.Width * 0.55
        Dim yStred As Integer = pb.Height * 0.48

        Dim sfFormat As New StringFormat
        Dim point2Draw As PointF

        Dim pn As New Pen(Color.Black)
        pn.Width = 2

        Dim myPointsColl As New List(Of PointF)

        point2Draw.X = xStred
        point2Draw.Y = yStred

        myPointsColl.Add(point2Draw)

        For i As Integer = 0 To dtInput.Rows.Count - 1
            ' The scale is 0.35·size/iMax pixels per unit, so a value of ±iMax reaches the frame
            ' edge. The extra term equals 2·value/iMax px. For example, W 500, iMax 5 and CumB 2.5
            ' give 87.5 − 1, and CInt rounds 86.5 to 86, so X = 275 + 86 = 361.
            Dim dKrok As Double = ((dtInput.Rows(i).Item(iColCumB) / iMax) * 5) * 0.4
            Dim dKrok2 As Double = ((dtInput.Rows(i).Item(iColCumA) / iMax) * 5) * 0.4
            point2Draw.X = xStred + CInt((pb.Width * 0.35 / iMax) * dtInput.Rows(i).Item(iColCumB) - dKrok)
            point2Draw.Y = yStred - CInt((pb.Height * 0.35 / iMax) * dtInput.Rows(i).Item(iColCumA) - dKrok2)
            myPointsColl.Add(point2Draw)
        Next

        ' The list holds rows+1 points, so segments 0…rows-1 each join point i to point i+1. The
        ' colour fades from 80% toward white up to clrPolar itself; for example, a red channel of
        ' 0 starts at 204. With no rows, no segment is drawn.
        Dim iSteps As Integer = dtInput.Rows.Count - 1
        Dim fFact As Single = 0.8
        Dim r1 As Integer = CInt(clrPolar.R + (255 - clrPolar.R) * fFact)
        Dim g1 As Integer = CInt(clrPolar.G + (255 - clrPolar.G) * fFact)
        Dim b1 As Integer = CInt(clrPolar.B + (255 - clrPolar.B) * fFact)

        Dim r2 As Integer = clrPolar.R
        Dim g2 As Integer = clrPolar.G
        Dim b2 As Integer = clrPolar.B
        For i As Integer = 0 To iSteps
            Dim fT As Single = If(iSteps > 0, CSng(i) / iSteps, 1.0F)
            Dim cRed As Integer = CInt(r1 + (r2 - r1) * fT)
            Dim cGreen As Integer = CInt(g1 + (g2 - g1) * fT)
            Dim cBlue As Integer = CInt(b1 + (b2 - b1) * fT)

            Dim gradientColor As Color = Color.FromArgb(cRed, cGreen, cBlue)

            Using gradPen As New Pen(gradientColor, 2)
                gr.DrawLine(gradPen, myPointsColl(i), myPointsColl(i + 1))
            End Using
        Next

        Dim myPointsArrow As New List(Of PointF)
        myPointsArrow.Add(myPointsColl(0))
        myPointsArrow.Add(myPointsColl(myPointsColl.Count - 1))

        ' A straight arrow from the centre to the last point shows the end position of the curve.
        ' With an empty table, both ends are the centre.
        Dim myCap As New AdjustableArrowCap(7, 7)
        myCap.MiddleInset = 0
        pn.CustomEndCap = myCap
        gr.DrawLines(pn, myPointsArrow.ToArray)

        ' Each row's index, starting at 0, is written near its point on a white box, in the same
        ' gradient colour as its segment.
        If bDispVal = True Then
            Dim fontVal As New Drawing.Font("Microsoft Sans Serif", CInt(7 + iPolarFontConst), FontStyle.Regular)
            For i As Integer = 0 To iSteps

                Dim fT As Single = If(iSteps > 0, CSng(i) / iSteps, 1.0F)
                Dim cRed As Integer = CInt(r1 + (r2 - r1) * fT)
                Dim cGreen As Integer = CInt(g1 + (g2 - g1) * fT)
                Dim cBlue As Integer = CInt(b1 + (b2 - b1) * fT)

                Dim gradientColor As Color = Color.FromArgb(cRed, cGreen, cBlue)

                Dim tX As Integer = xStred + CInt((pb.Width * 0.35 / iMax) * dtInput.Rows(i).Item(iColCumB) + 2.5)
                Dim tY As Integer = yStred - CInt((pb.Height * 0.35 / iMax) * dtInput.Rows(i).Item(iColCumA) - 2.5)

                Dim szLabel As Size = gr.MeasureString(i.ToString(), fontVal).ToSize()

                gr.FillRectangle(Brushes.White, New Rectangle(New Point(tX, tY), szLabel))
                gr.DrawString(i, fontVal, New SolidBrush(gradientColor), tX, tY, sfFormat)
            Next
        End If

        pb.Image = bmpInklino
    End Sub

    ''' <summary>
    ''' Returns a list of two values, the axis limit and the tick step, based on the largest
    ''' absolute value in the two columns. For example, 3.7 gives 5 and 1, 0.9 gives 1 and 0.2, and
    ''' exactly 2 gives 5 and 1 because the comparisons are strict.
    ''' </summary>
    Private Function GetMaxAndStep(dtIn As DataTable, iColCumA As Integer, iColCumB As Integer) As List(Of Double)
        Dim myList As New List(Of Double)
        For i As Integer = 0 To dtIn.Rows.Count - 1
            ' CDbl fails on DBNull cells. An empty table leaves myList empty, and Max then throws.
            myList.Add(Math.Abs(CDbl(dtIn.Rows(i).Item(iColCumA))))
            myList.Add(Math.Abs(CDbl(dtIn.Rows(i).Item(iColCumB))))
        Next

        Dim myOutput As New List(Of Double)
        Select Case myList.Max
            Case Is < 1
                myOutput.Add(1)
                myOutput.Add(0.2)
            Case Is < 2
                myOutput.Add(2)
                myOutput.Add(0.4)
            Case Is < 5
                myOutput.Add(5)
                myOutput.Add(1)
            Case Is < 10
                myOutput.Add(10)
                myOutput.Add(2)
            Case Is < 50
                myOutput.Add(50)
                myOutput.Add(10)
            ' Any maximum of 50 or more gets a limit of 100 with a step of 20.
            Case Else
                myOutput.Add(100)
                myOutput.Add(20)
        End Select

        Return myOutput
    End Function

End Class
