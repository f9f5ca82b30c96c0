Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wind data of the shown objects: table "Output" (Object, myDate, X, Y, Direction, Speed) with
    ''' X = speed·sin(direction) and Y = speed·cos(direction), and table "MinMax" (Item, Value) with
    ''' the least and greatest speed. Direction and speed are the parameters named "Wind Direction…"
    ''' and "Wind Speed…"; the date range applies when chbDate is checked.
    ''' </summary>
    Private Function CreateTabWindSpeed() As DataSet
        sParamWS = "Speed"
        Dim da As New MySqlDataAdapter("SELECT Object, myDate, Parameter, ValPar FROM `vSampleValue_" & UserName & "` WHERE OID In (" & String.Join(",", intOIDs) &
            ") AND Area = @Area AND (Parameter LIKE '%Wind Direction%' OR Parameter LIKE '%Wind Speed%')" &
            If(chbDate.Checked, " AND myDate >= @From AND myDate <= @To", "") & " ORDER BY Object, myDate;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", strArea)
        da.SelectCommand.Parameters.AddWithValue("@From", dtpFromWS.Value.Date)
        da.SelectCommand.Parameters.AddWithValue("@To", dtpToWS.Value.Date.AddDays(1).AddSeconds(-1))
        Dim dtIn As New DataTable
        da.Fill(dtIn)

        Dim dtOut As New DataTable("Output")
        dtOut.Columns.Add("Object", GetType(String))
        dtOut.Columns.Add("myDate", GetType(DateTime))
        For Each sCol As String In {"X", "Y", "Direction", "Speed"}
            dtOut.Columns.Add(sCol, GetType(Double))
        Next
        ' Direction and speed of one object and time make one row.
        For Each grp In dtIn.AsEnumerable.GroupBy(Function(r) r("Object").ToString & "|" & CDate(r("myDate")).ToString("o"))
            Dim drDir As DataRow = grp.FirstOrDefault(Function(r) r("Parameter").ToString.ToLower.Contains("direction"))
            Dim drSpeed As DataRow = grp.FirstOrDefault(Function(r) r("Parameter").ToString.ToLower.Contains("speed"))
            If drDir Is Nothing OrElse drSpeed Is Nothing OrElse IsDBNull(drDir("ValPar")) OrElse IsDBNull(drSpeed("ValPar")) Then Continue For
            Dim dDir As Double = CDbl(drDir("ValPar")) * Math.PI / 180, dSpeed As Double = drSpeed("ValPar")
            dtOut.Rows.Add(grp.First()("Object"), grp.First()("myDate"), dSpeed * Math.Sin(dDir), dSpeed * Math.Cos(dDir), drDir("ValPar"), dSpeed)
        Next

        Dim dtMinMax As New DataTable("MinMax")
        dtMinMax.Columns.Add("Item", GetType(String))
        dtMinMax.Columns.Add("Value", GetType(Double))
        Dim lSpeed As List(Of Double) = dtOut.AsEnumerable.Select(Function(r) CDbl(r("Speed"))).ToList
        If lSpeed.Count = 0 Then lSpeed.Add(0)
        dtMinMax.Rows.Add("Minimum", lSpeed.Min)
        dtMinMax.Rows.Add("Maximum", lSpeed.Max)
        Label31.Text = LocRM.GetString("Min") & " = " & lSpeed.Min & " " & LocRM.GetString("sLbl53_fBHinfo") & "; " &
            LocRM.GetString("Max") & " = " & lSpeed.Max & " " & LocRM.GetString("sLbl53_fBHinfo")

        Dim ds As New DataSet
        ds.Tables.Add(dtOut)
        ds.Tables.Add(dtMinMax)
        Return ds
    End Function

    ''' <summary>
    ''' Fills dsPolarInput with table "Output" (myDate, horizontal value, vertical value) for the
    ''' object shown, taking only dates that have both parameters. Values beyond a limit follow the
    ''' chosen radio button. With no such date the table is left out.
    ''' </summary>
    Private Sub CreatePolarDatatable()
        Dim sHor As String = cbHorizontal.SelectedItem.ToString, sVer As String = cbVertical.SelectedItem.ToString
        Dim da As New MySqlDataAdapter("SELECT myDate, Parameter, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE OID = " & intOIDs(0) &
            " AND Area = @Area AND Parameter In (@Hor, @Ver)" & If(chbPolarDate.Checked, " AND myDate >= @From AND myDate <= @To", "") & " ORDER BY myDate;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", strArea)
        da.SelectCommand.Parameters.AddWithValue("@Hor", sHor)
        da.SelectCommand.Parameters.AddWithValue("@Ver", sVer)
        da.SelectCommand.Parameters.AddWithValue("@From", dtpPolarFrom.Value.Date)
        da.SelectCommand.Parameters.AddWithValue("@To", dtpPolarTo.Value.Date.AddDays(1).AddSeconds(-1))
        Dim dtIn As New DataTable
        da.Fill(dtIn)

        Dim iMode As Integer = If(rbMultiDivide.Checked, 0, If(rbNominal.Checked, 1, 2))
        Dim dtOut As New DataTable("Output")
        dtOut.Columns.Add("myDate", GetType(DateTime))
        dtOut.Columns.Add(sHor, GetType(Double))
        dtOut.Columns.Add(sVer & If(sVer = sHor, " ", ""), GetType(Double))
        For Each grp In dtIn.AsEnumerable.GroupBy(Function(r) CDate(r("myDate")))
            Dim oHor As Object = DBNull.Value, oVer As Object = DBNull.Value
            For Each r As DataRow In grp
                Dim oVal As Object = LimitValue(r("Operator").ToString, CDbl(r("ValPar")), iMode)
                If r("Parameter") = sHor Then oHor = oVal
                If r("Parameter") = sVer Then oVer = oVal
            Next
            If Not IsDBNull(oHor) AndAlso Not IsDBNull(oVer) Then dtOut.Rows.Add(grp.Key, oHor, oVer)
        Next

        ' Units come from the parameter list by the material of the values.
        sPolarUnitHor = ""
        sPolarUnitVer = ""
        For Each r As DataRow In dtIn.Rows
            Dim drPar() As DataRow = dtParametry.Select("Param_name = '" & r("Parameter").ToString.Replace("'", "''") & "'")
            If drPar.Length = 0 Then Continue For
            Dim sUnit As String = drPar(0)("Unit_" & r("Material").ToString.ToLower).ToString
            If r("Parameter") = sHor Then sPolarUnitHor = sUnit
            If r("Parameter") = sVer Then sPolarUnitVer = sUnit
        Next
        Label41.Text = LocRM.GetString("sLbl67_fBHinfo") & ": " & sPolarUnitHor
        Label42.Text = LocRM.GetString("sLbl68_fBHinfo") & ": " & sPolarUnitVer

        dsPolarInput = New DataSet
        If dtOut.Rows.Count > 0 Then
            dsPolarInput.Tables.Add(dtOut)
            Dim lVal As List(Of Double) = dtOut.AsEnumerable.SelectMany(Function(r) {CDbl(r(1)), CDbl(r(2))}).ToList
            Label40.Text = LocRM.GetString("Min") & " = " & lVal.Min & " | " & LocRM.GetString("Max") & " = " & lVal.Max
        Else
            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg4_fBHinfo")
            MsgBox(LocRM.GetString("sMsg4_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
        End If
    End Sub

    ''' <summary>
    ''' Draws the empty plot into a new bitmap bmpMeteo shown in pb: a square from -iMax to iMax on
    ''' both axes with grid lines every iKrok, the inscribed circle and a north arrow turned by
    ''' orientace degrees (360 points up). The plot centre is at 55 % / 48 % of the box and iMax
    ''' lies 35 % of the box from it, as NakresliBody and NakresliKrivku expect.
    ''' </summary>
    Private Sub NakresliPodkladOsy(ByVal pb As PictureBox, ByVal iMax As Double, ByVal iKrok As Double, Optional ByVal orientace As Double = 360)
        If iMax <= 0 Then iMax = 1
        If iKrok <= 0 Then iKrok = iMax / 5
        Dim iFont As Integer = If(pb Is pbPolar, iPolarFontConst, iMeteoFontConst)
        bmpMeteo = New Bitmap(Math.Max(pb.Width, 1), Math.Max(pb.Height, 1))
        Using gr As Graphics = Graphics.FromImage(bmpMeteo)
            gr.SmoothingMode = SmoothingMode.HighQuality
            gr.Clear(Color.White)
            Dim sf As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim myFont As New Font("Microsoft Sans Serif", CSng(8 + iFont), FontStyle.Regular)
            Dim xStred As Single = pb.Width * 0.55F, yStred As Single = pb.Height * 0.48F
            Dim sx As Single = pb.Width * 0.35F / iMax, sy As Single = pb.Height * 0.35F / iMax

            ' Axis captions: parameter and unit on the polar plot, wind speed unit on the wind plot.
            Dim sHor As String = LocRM.GetString("sLbl53_fBHinfo"), sVer As String = sHor
            If pb Is pbPolar Then
                sHor = cbHorizontal.Text & " (" & sPolarUnitHor & ")"
                sVer = cbVertical.Text & " (" & sPolarUnitVer & ")"
            End If
            gr.DrawString(sHor, myFont, Brushes.Black, xStred, pb.Height * 0.95F, sf)
            Dim szVer As SizeF = gr.MeasureString(sVer, myFont)
            Dim gs As Drawing2D.GraphicsState = gr.Save()
            gr.TranslateTransform(pb.Width * 0.02F, yStred + szVer.Width / 2)
            gr.RotateTransform(270)
            gr.DrawString(sVer, myFont, Brushes.Black, 0, 0)
            gr.Restore(gs)

            Dim n As Integer = CInt(Math.Floor(iMax / iKrok + 0.000001))
            For i As Integer = -n To n
                Dim d As Double = i * iKrok
                Dim x As Single = xStred + CSng(d * sx), y As Single = yStred - CSng(d * sy)
                gr.DrawLine(Pens.LightGray, x, yStred - pb.Height * 0.35F, x, yStred + pb.Height * 0.35F)
                gr.DrawLine(Pens.LightGray, xStred - pb.Width * 0.35F, y, xStred + pb.Width * 0.35F, y)
                gr.DrawString(Math.Round(d, 10).ToString, myFont, Brushes.Black, x, pb.Height * 0.84F, sf)
                gr.DrawString(Math.Round(d, 10).ToString, myFont, Brushes.Black, pb.Width * 0.12F, y - myFont.Height / 2, sf)
            Next
            gr.DrawRectangle(Pens.Black, pb.Width * 0.2F, pb.Height * 0.13F, pb.Width * 0.7F, pb.Height * 0.7F)
            gr.DrawEllipse(Pens.Black, pb.Width * 0.2F, pb.Height * 0.13F, pb.Width * 0.7F, pb.Height * 0.7F)

            Dim pnArrow As New Pen(Color.Red, 2) With {.CustomEndCap = New AdjustableArrowCap(4, 4)}
            Dim dAng As Double = (orientace - 90) * Math.PI / 180
            gr.DrawLine(pnArrow, xStred, yStred, xStred + CSng(Math.Cos(dAng) * 40), yStred + CSng(Math.Sin(dAng) * 40))
            gr.DrawString("N", New Font("Microsoft Sans Serif", CSng(8.25 + iFont), FontStyle.Bold), Brushes.Red,
                          xStred + CSng(Math.Cos(dAng) * 50), yStred + CSng(Math.Sin(dAng) * 50) - myFont.Height / 2, sf)
        End Using
        pb.Image = bmpMeteo
    End Sub

    ''' <summary>
    ''' Draws each row of dtInput as a point (columns iColX, iColY) in clrMeteo onto the plot
    ''' NakresliPodkladOsy drew in pb with the same iMax.
    ''' </summary>
    Private Sub NakresliBody(ByVal pb As PictureBox, ByVal dtInput As DataTable, ByVal iColX As Integer, ByVal iColY As Integer, ByVal iMax As Double)
        If iMax <= 0 Then iMax = 1
        Using gr As Graphics = Graphics.FromImage(pb.Image), br As New SolidBrush(clrMeteo)
            gr.SmoothingMode = SmoothingMode.HighQuality
            Dim iSize As Single = 4 + iMeteoFontConst
            For Each r As DataRow In dtInput.Rows
                Dim x As Single = pb.Width * 0.55F + CSng(r(iColX) * pb.Width * 0.35 / iMax)
                Dim y As Single = pb.Height * 0.48F - CSng(r(iColY) * pb.Height * 0.35 / iMax)
                gr.FillEllipse(br, x - iSize / 2, y - iSize / 2, iSize, iSize)
            Next
        End Using
        pb.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws the path of the rows (columns iColX, iColY) from the plot centre onto the plot
    ''' NakresliPodkladOsy drew, shading from pale to clrPolar with time, and an arrow from the
    ''' centre to the last point.
    ''' </summary>
    Private Sub NakresliKrivku(ByVal pb As PictureBox, ByVal dtInput As DataTable, ByVal iColX As Integer, ByVal iColY As Integer, ByVal iMax As Double)
        If iMax <= 0 Then iMax = 1
        Dim xStred As Single = pb.Width * 0.55F, yStred As Single = pb.Height * 0.48F
        Dim pts As New List(Of PointF) From {New PointF(xStred, yStred)}
        For Each r As DataRow In dtInput.Rows
            pts.Add(New PointF(xStred + CSng(r(iColX) * pb.Width * 0.35 / iMax), yStred - CSng(r(iColY) * pb.Height * 0.35 / iMax)))
        Next
        Using gr As Graphics = Graphics.FromImage(pb.Image)
            gr.SmoothingMode = SmoothingMode.HighQuality
            For i As Integer = 0 To pts.Count - 2
                ' The colour runs from 80 % toward white at the start to clrPolar at the end.
                Dim f As Single = 0.8F * (1 - CSng(i) / Math.Max(pts.Count - 2, 1))
                Dim clr As Color = Color.FromArgb(CInt(clrPolar.R + (255 - clrPolar.R) * f), CInt(clrPolar.G + (255 - clrPolar.G) * f), CInt(clrPolar.B + (255 - clrPolar.B) * f))
                Using pn As New Pen(clr, 2)
                    gr.DrawLine(pn, pts(i), pts(i + 1))
                End Using
            Next
            Using pn As New Pen(Color.Black, 2) With {.CustomEndCap = New AdjustableArrowCap(7, 7)}
                gr.DrawLine(pn, pts(0), pts(pts.Count - 1))
            End Using
        End Using
        pb.Invalidate()
    End Sub

    Private Function GetEncoderInfo(ByVal mimeType As String) As Imaging.ImageCodecInfo
        Return Imaging.ImageCodecInfo.GetImageEncoders().FirstOrDefault(Function(c) c.MimeType = mimeType)
    End Function

    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        dtpFromWS.Enabled = chbDate.Checked
        dtpToWS.Enabled = chbDate.Checked
        Label30.Enabled = chbDate.Checked
        Label24.Enabled = chbDate.Checked
    End Sub

    Private Sub chbWindSpeed_CheckedChanged(sender As Object, e As EventArgs) Handles chbWindSpeed.CheckedChanged
        For Each c As Control In {Label32, Label33, Label34, Label35, tbWSFrom, tbWSTo}
            c.Enabled = chbWindSpeed.Checked
        Next
    End Sub

    ''' <summary>
    ''' Redraws the wind plot at the new size, from the data already loaded.
    ''' </summary>
    Private Sub pbWindRoute_SizeChanged(sender As Object, e As EventArgs) Handles pbWindRoute.SizeChanged
        If IsNothing(dsWindSpeed) OrElse IsNothing(dgvWindRoute.DataSource) Then Exit Sub
        Dim iConstant As Integer = Math.Ceiling(dsWindSpeed.Tables("MinMax").Select("Item = 'Maximum'")(0)("Value"))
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
        NakresliPodkladOsy(pbWindRoute, iConstant, dMaj)
        NakresliBody(pbWindRoute, CType(dgvWindRoute.DataSource, DataTable), 2, 3, iConstant)
    End Sub

    ''' <summary>
    ''' Keeps the wind plot column as wide as the plot row is high, as SplitContainer11 does for the
    ''' polar plot.
    ''' </summary>
    Private Sub SplitContainer9_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer8.SplitterMoved, SplitContainer9.SplitterMoved
        Try
            If TableLayoutPanel10.ColumnStyles.Count > 1 Then
                TableLayoutPanel10.ColumnStyles(1).SizeType = SizeType.Absolute
                TableLayoutPanel10.ColumnStyles(1).Width = SplitContainer9.SplitterDistance - 2
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
