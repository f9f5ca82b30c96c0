Imports System.Globalization
Imports System.Xml
Imports MySql.Data.MySqlClient

Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ParamTranslat rows (Kod, Lang, Parameter), read once: from the database online, from the
    ''' local copy offline.
    ''' </summary>
    Private dtParamTranslat As DataTable

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The rating boxes feed the RMR table and the labels of the rating sum: RMR basic = R1 + R2 +
    ''' R3 + R4 + R5, RMR system = RMR basic + R6, GSI = RMR basic (dry, R5 = 15) - 5. R4 is the sum
    ''' of its five parts. A box that holds no number counts as 0.
    ''' </summary>
    Private Sub tbRating_TextChanged(sender As Object, e As EventArgs) Handles tbR1_rating.TextChanged, tbR2_rating.TextChanged, tbR3_rating.TextChanged,
            tbR4_rating_disc.TextChanged, tbR4_rating_sep.TextChanged, tbR4_rating_roug.TextChanged, tbR4_rating_inf.TextChanged, tbR4_rating_wea.TextChanged,
            tbR5_rating.TextChanged, tbR6_rating.TextChanged
        ' The tables are built in Load, after the designer has set the boxes.
        If IsNothing(dtRMR) OrElse IsNothing(dtClass) Then Exit Sub
        R4dis = RatingValue(tbR4_rating_disc)
        R4sep = RatingValue(tbR4_rating_sep)
        R4rou = RatingValue(tbR4_rating_roug)
        R4inf = RatingValue(tbR4_rating_inf)
        R4wea = RatingValue(tbR4_rating_wea)
        R4 = R4dis + R4sep + R4rou + R4inf + R4wea
        Dim r() As Double = {RatingValue(tbR1_rating), RatingValue(tbR2_rating), RatingValue(tbR3_rating), R4, RatingValue(tbR5_rating), RatingValue(tbR6_rating)}
        For i As Integer = 0 To 5
            dtRMR.Rows(i)("Rating") = r(i)
        Next
        Dim dBasic As Double = r(0) + r(1) + r(2) + r(3) + r(4)
        Dim dSystem As Double = dBasic + r(5)
        dtRMR.Rows(6)("Rating") = dSystem
        lblRMRbas.Text = CStr(dBasic)
        lblRMRsys.Text = CStr(dSystem)
        lblGSI.Text = CStr(r(0) + r(1) + r(2) + r(3) + 15 - 5)
        ' Classes as in the class table: 100-81 I, 80-61 II, 60-41 III, 40-21 IV, up to 20 V.
        Dim iCl As Integer = If(dSystem > 80, 0, If(dSystem > 60, 1, If(dSystem > 40, 2, If(dSystem > 20, 3, 4))))
        lblClass.Text = dtClass.Columns(iCl).ColumnName & ": " & CStr(dtClass.Rows(0)(iCl))
    End Sub

    Private Function RatingValue(tb As TextBox) As Double
        Dim d As Double
        If Double.TryParse(tb.Text.Trim.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
        Return 0
    End Function

    Private Sub tbAzimuth_TextChanged(sender As Object, e As EventArgs) Handles tbAzimuth.TextChanged
        If IsNumeric(tbAzimuth.Text) Then
            NakresliKriz(pbAzimut, CDbl(tbAzimuth.Text))
        Else
            pbAzimut.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The face number is shown in the title, so several open documentations can be told apart.
    ''' </summary>
    Private Sub tbFaceNum_TextChanged(sender As Object, e As EventArgs) Handles tbFaceNum.TextChanged
        Me.Text = LocRM.GetString("sLbl1_fGTMGeolDok") & If(tbFaceNum.Text = "", "", " - " & tbFaceNum.Text)
    End Sub

    ''' <summary>
    ''' A metric point or length that is not a number is marked at once; the check before saving
    ''' rejects it.
    ''' </summary>
    Private Sub tbNumber_TextChanged(sender As Object, e As EventArgs) Handles tbMPBTX.TextChanged, tbMPFace.TextChanged, tbFreeLen.TextChanged
        Dim tb As TextBox = CType(sender, TextBox)
        tb.BackColor = If(tb.Text.Trim = "" OrElse IsNumeric(tb.Text), SystemColors.Window, Color.MistyRose)
    End Sub

    ''' <summary>
    ''' Draws a cross of the cardinal directions with north up, and the excavation direction as an
    ''' arrow from the centre, turned clockwise from north by the azimuth in degrees.
    ''' </summary>
    Private Sub NakresliKriz(pb As PictureBox, dAzimut As Double)
        Dim bmp As New Bitmap(Math.Max(pb.Width, 1), Math.Max(pb.Height, 1))
        Dim cx As Single = bmp.Width / 2, cy As Single = bmp.Height / 2
        Dim r As Single = Math.Max(Math.Min(cx, cy) - 12, 1)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.DrawLine(Pens.Gray, cx, cy - r, cx, cy + r)
            g.DrawLine(Pens.Gray, cx - r, cy, cx + r, cy)
            g.DrawString("N", Me.Font, Brushes.Black, cx - 5, 0)
            Dim a As Double = dAzimut * Math.PI / 180
            Using p As New Pen(Color.Red, 3)
                p.EndCap = Drawing2D.LineCap.ArrowAnchor
                g.DrawLine(p, cx, cy, CSng(cx + r * Math.Sin(a)), CSng(cy - r * Math.Cos(a)))
            End Using
        End Using
        pb.Image = bmp
    End Sub

    Private Function CountItemsInList(lItems As List(Of String), sItem As String) As Integer
        Return lItems.Where(Function(s) s = sItem).Count()
    End Function

    ''' <summary>
    ''' The discontinuity grid as a table: one string column per grid column, named as the grid
    ''' column (column 0 the discontinuity, then its parameters), one row per entered row. The
    ''' ParamTranslat columns (Roughness to Water, from column 5) are turned into English, as they
    ''' are stored.
    ''' </summary>
    Private Function SestavDiscontTab4Export(dgv As DataGridView) As DataTable
        Dim dt As New DataTable("Discont")
        For Each col As DataGridViewColumn In dgv.Columns
            dt.Columns.Add(col.Name, GetType(String))
        Next
        For Each oRow As DataGridViewRow In dgv.Rows
            If oRow.IsNewRow Then Continue For
            Dim dr As DataRow = dt.NewRow
            For j As Integer = 0 To dgv.Columns.Count - 1
                Dim sVal As String = If(IsNothing(oRow.Cells(j).Value) OrElse IsDBNull(oRow.Cells(j).Value), "", CStr(oRow.Cells(j).Value))
                dr(j) = If(j >= 5, TranslateParamLocalToEN(sVal), sVal)
            Next
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function

    Private Function TranslateParamENtoLocal(sValue As String) As String
        Return TranslateParam(sValue, "EN", If(bIsOffline, LocLangName, LangName))
    End Function

    Private Function TranslateParamLocalToEN(sValue As String) As String
        Return TranslateParam(sValue, If(bIsOffline, LocLangName, LangName), "EN")
    End Function

    ''' <summary>
    ''' Finds the code (Kod) of the text in language sFrom and returns the text of that code in
    ''' sTo. A text without a translation is returned as it is.
    ''' </summary>
    Private Function TranslateParam(sValue As String, sFrom As String, sTo As String) As String
        If IsNothing(dtParamTranslat) Then
            Dim dt As New DataTable
            If bIsOffline Then
                Using reader As XmlReader = XmlReader.Create("paramtranslatsch.xml", New XmlReaderSettings())
                    dt.ReadXmlSchema(reader)
                End Using
                dt.ReadXml(sAppLocal & "dtParamTranslat.xml")
            Else
                If Not CheckAndUpdateMySQLConnection(conn) Then Return sValue
                Dim da As New MySqlDataAdapter("SELECT Kod, Lang, Parameter FROM ParamTranslat;", conn)
                da.Fill(dt)
            End If
            dtParamTranslat = dt
        End If
        Dim esc As Func(Of String, String) = Function(s) If(s, "").Replace("'", "''")
        Dim drFrom() As DataRow = dtParamTranslat.Select("Lang = '" & esc(sFrom) & "' AND Parameter = '" & esc(sValue) & "'")
        If drFrom.Length > 0 Then
            Dim drTo() As DataRow = dtParamTranslat.Select("Lang = '" & esc(sTo) & "' AND Kod = '" & esc(CStr(drFrom(0)("Kod"))) & "'")
            If drTo.Length > 0 Then Return CStr(drTo(0)("Parameter"))
        End If
        Return sValue
    End Function

#Region "XML"

    ''' <summary>
    ''' The controls kept in the XML file, in the order they are restored: the area first, since
    ''' choosing it fills the lists of the combos after it.
    ''' </summary>
    Private Function XmlControls() As Control()
        Return {cbArea, cbMonit, cbTunnelTube, cbTunnelMouth, cbStope, cbAuthor, cbStability, tbFaceNum, tbMPBTX, tbMPFace, tbStrokeLen, tbTechCl,
            tbSheetNum, tbGeolClass, rtbGeolDesc, rtbComments, dtpDateTime, tbX, tbY, tbZ, tbTunnelmeter, tbSurveyProfileID, tbAvgDistance, tbAzimuth,
            tbSchmidt, chbOverbreak, tbOverbreak, tbFreeLen, tbThickHangWall, tbNumBlast, dtpBlast, tbMaxWeightExpl, tbOutflow, tbR1_rating, tbR2_rating,
            tbR3_rating, tbR4_rating_disc, tbR4_rating_sep, tbR4_rating_roug, tbR4_rating_inf, tbR4_rating_wea, tbR5_rating, tbR6_rating}
    End Function

    Private Function RatingTables() As DataTable()
        Return {dtR1, dtR2, dtR3, dtR4_disc, dtR4_sep, dtR4_roug, dtR4_inf, dtR4_wea, dtR5, dtR6}
    End Function

    ''' <summary>
    ''' Saves the whole documentation to an XML file (e.g. offline): table Fields (control name,
    ''' value), the rating tables R0 to R9, Discont (as stored in the database) and Images.
    ''' </summary>
    Private Sub btSaveXML_Click(sender As Object, e As EventArgs) Handles btSaveXML.Click
        SaveFileDialog1.FileName = tbFaceNum.Text & ".xml"
        SaveFileDialog1.Filter = "XML file (*.xml)|*.xml"
        SaveFileDialog1.Title = LocRM.GetString("sLbl70_fGTMGeolDok")
        If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
        Try
            For Each dgv As DataGridView In {dgvDiskont, dgvImages, dgvR1, dgvR2, dgvR3, dgvR4_disc, dgvR4_sep, dgvR4_roug, dgvR4_inf, dgvR4_wea, dgvR5, dgvR6}
                dgv.EndEdit()
            Next
            Dim ds As New DataSet("GeolDok")
            Dim dtF As DataTable = ds.Tables.Add("Fields")
            dtF.Columns.Add("Name", GetType(String))
            dtF.Columns.Add("Value", GetType(String))
            dtF.Rows.Add("BTXNumber", bBTXNumber.ToString)
            For Each c As Control In XmlControls()
                Dim sVal As String
                If TypeOf c Is ComboBox Then
                    sVal = If(IsNothing(CType(c, ComboBox).SelectedItem), Nothing, CStr(CType(c, ComboBox).SelectedItem))
                ElseIf TypeOf c Is DateTimePicker Then
                    sVal = CType(c, DateTimePicker).Value.ToString("s", CultureInfo.InvariantCulture)
                ElseIf TypeOf c Is CheckBox Then
                    sVal = CType(c, CheckBox).Checked.ToString
                Else
                    sVal = c.Text
                End If
                dtF.Rows.Add(c.Name, sVal)
            Next
            Dim tabs() As DataTable = RatingTables()
            For i As Integer = 0 To tabs.Length - 1
                Dim t As DataTable = tabs(i).Copy
                t.TableName = "R" & i
                ds.Tables.Add(t)
            Next
            ds.Tables.Add(SestavDiscontTab4Export(dgvDiskont))
            Dim dtI As DataTable = ds.Tables.Add("Images")
            dtI.Columns.Add("File", GetType(String))
            dtI.Columns.Add("FilePath", GetType(String))
            dtI.Columns.Add("TypeOfDoc", GetType(String))
            For Each oRow As DataGridViewRow In dgvImages.Rows
                If Not oRow.IsNewRow Then dtI.Rows.Add(oRow.Cells(1).Value, oRow.Cells(2).Value, oRow.Cells(3).Value)
            Next
            ds.WriteXml(SaveFileDialog1.FileName, XmlWriteMode.WriteSchema)
            tsslKec.Text = LocRM.GetString("sMsg96_fGTMGeolDok")
            StatusStrip1.Refresh()
        Catch ex As Exception
            Dim VH As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fGTMGeolDok; Sub: btSaveXML_Click, File: " & SaveFileDialog1.FileName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VH.GetCurrentVersion())
                f.ShowDialog()
            End Using
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from a file written by btSaveXML_Click. Combo values that are not in the
    ''' combo's list (e.g. offline, where the lists are empty) are left unselected.
    ''' </summary>
    Private Sub btOpenXML_Click(sender As Object, e As EventArgs) Handles btOpenXML.Click
        Dim bMulti As Boolean = OpenFileDialog1.Multiselect
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "XML file (*.xml)|*.xml"
        OpenFileDialog1.Title = LocRM.GetString("sLbl71_fGTMGeolDok")
        Dim bOK As Boolean = OpenFileDialog1.ShowDialog = DialogResult.OK
        OpenFileDialog1.Multiselect = bMulti
        If Not bOK Then Exit Sub
        Try
            Dim ds As New DataSet
            ds.ReadXml(OpenFileDialog1.FileName)
            ' Discontinuity rows are added as they were saved, without copying the row above.
            bUploading = True
            Dim dtF As DataTable = ds.Tables("Fields")
            Dim dr() As DataRow = dtF.Select("Name = 'BTXNumber'")
            ' The mode goes first, because block mode clears the face metric point and free length.
            If dr.Length > 0 AndAlso CStr(dr(0)("Value")) = False.ToString Then
                tsmiBlockNumber_Click(tsmiBlockNumber, EventArgs.Empty)
            Else
                tsmiBTXNumber_Click(tsmiBTXNumber, EventArgs.Empty)
            End If
            For Each c As Control In XmlControls()
                dr = dtF.Select("Name = '" & c.Name & "'")
                If dr.Length = 0 OrElse IsDBNull(dr(0)("Value")) Then Continue For
                Dim sVal As String = CStr(dr(0)("Value"))
                If TypeOf c Is ComboBox Then
                    CType(c, ComboBox).SelectedItem = sVal
                ElseIf TypeOf c Is DateTimePicker Then
                    CType(c, DateTimePicker).Value = Date.Parse(sVal, CultureInfo.InvariantCulture)
                ElseIf TypeOf c Is CheckBox Then
                    CType(c, CheckBox).Checked = CBool(sVal)
                Else
                    c.Text = sVal
                End If
            Next
            Dim tabs() As DataTable = RatingTables()
            For i As Integer = 0 To tabs.Length - 1
                Dim t As DataTable = ds.Tables("R" & i)
                If IsNothing(t) Then Continue For
                For r As Integer = 0 To Math.Min(t.Rows.Count, tabs(i).Rows.Count) - 1
                    For c As Integer = 0 To Math.Min(t.Columns.Count, tabs(i).Columns.Count) - 1
                        tabs(i).Rows(r)(c) = t.Rows(r)(c)
                    Next
                Next
            Next
            dgvDiskont.Rows.Clear()
            If Not IsNothing(ds.Tables("Discont")) Then
                For Each oRow As DataRow In ds.Tables("Discont").Rows
                    Dim iRow As Integer = dgvDiskont.Rows.Add()
                    For j As Integer = 0 To Math.Min(oRow.Table.Columns.Count, dgvDiskont.Columns.Count) - 1
                        Dim sVal As String = If(IsDBNull(oRow(j)), "", CStr(oRow(j)))
                        dgvDiskont.Rows(iRow).Cells(j).Value = If(j >= 5, TranslateParamENtoLocal(sVal), sVal)
                    Next
                Next
            End If
            dgvImages.Rows.Clear()
            If Not IsNothing(ds.Tables("Images")) Then
                For Each oRow As DataRow In ds.Tables("Images").Rows
                    Dim iRow As Integer = dgvImages.Rows.Add()
                    For j As Integer = 0 To 2
                        If Not IsDBNull(oRow(j)) Then dgvImages.Rows(iRow).Cells(j + 1).Value = oRow(j)
                    Next
                Next
            End If
            dgvImages.ClearSelection()
            tsslKec.Text = LocRM.GetString("sMsg96_fGTMGeolDok")
            StatusStrip1.Refresh()
        Catch ex As Exception
            Dim VH As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fGTMGeolDok; Sub: btOpenXML_Click, File: " & OpenFileDialog1.FileName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VH.GetCurrentVersion())
                f.ShowDialog()
            End Using
        Finally
            bUploading = False
        End Try
    End Sub

#End Region

End Class
