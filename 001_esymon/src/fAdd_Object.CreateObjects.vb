Imports MySql.Data.MySqlClient

Partial Public Class fAdd_Object
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An OID above 0 opens the edit tab on that object; the default -999 opens the form empty.
    ''' </summary>
    Public Sub New(Optional OID As Integer = -999)
        InitializeComponent()
        iOID_object = OID
        sAreasEdited = New List(Of List(Of String))
    End Sub

    ''' <summary>
    ''' Area and monitoring type of each object created, edited or deleted, each pair once.
    ''' </summary>
    Public ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
        End Get
    End Property

    Private Sub fAdd_Object_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fAdd_Object")
        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        Label9.Text = LocRM.GetString("Order") & ":"
        tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object")

        ' Items(0) orders the object lists by Ord, Items(1) by name (see ReadObject).
        tscbOrderObj.Items.AddRange({LocRM.GetString("Order"), LocRM.GetString("myName")})
        tscbOrderObj.SelectedIndex = 0
        ReadArea()
        ClearDTandDGW()
        chbOB_CheckedChanged(chbOB, EventArgs.Empty)
        chbInclino_CheckedChanged(chbInclino, EventArgs.Empty)

        ' Opened for one object: the edit tab shows it, read by its OID while bOpen is set.
        If iOID_object > 0 Then
            Dim da As New MySqlDataAdapter("SELECT Area, Type, Short_name FROM Objects_pnts WHERE OID = @OID;", conn)
            da.SelectCommand.Parameters.AddWithValue("@OID", iOID_object)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                bOpen = True
                TabControl1.SelectedTab = tpEdit
                cbAreaEdit.SelectedItem = dt.Rows(0)("Area").ToString
                cbMonitEdit.SelectedItem = dt.Rows(0)("Type").ToString
                cbObjectEdit.SelectedItem = dt.Rows(0)("Short_name").ToString
                bOpen = False
            End If
        End If
    End Sub

#Region "Selections"
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If cbArea.SelectedItem Is Nothing Then Exit Sub
        ReadMonitor()
        ReadTube()
        ReadMouth()
        ReadStope()
        ReadObject(cbArea.SelectedItem.ToString, "add")
    End Sub

    Private Sub cbMonitor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonitor.SelectedIndexChanged
        If cbMonitor.SelectedItem IsNot Nothing Then ReadObject(cbArea.SelectedItem.ToString, "add", cbMonitor.SelectedItem.ToString)
    End Sub

    Private Sub cbAreaEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAreaEdit.SelectedIndexChanged
        If cbAreaEdit.SelectedItem IsNot Nothing Then ReadTypMonit(cbAreaEdit.SelectedItem.ToString, cbMonitEdit)
    End Sub

    Private Sub cbMonitEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonitEdit.SelectedIndexChanged
        If cbMonitEdit.SelectedItem IsNot Nothing Then ReadObject(cbAreaEdit.SelectedItem.ToString, "edit", cbMonitEdit.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Reloads, in the new order, the object lists of the tabs whose area (and type) is chosen.
    ''' </summary>
    Private Sub tscbOrderObj_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscbOrderObj.SelectedIndexChanged
        If cbArea.SelectedItem IsNot Nothing Then ReadObject(cbArea.SelectedItem.ToString, "add", Convert.ToString(cbMonitor.SelectedItem))
        If cbAreaDel.SelectedItem IsNot Nothing AndAlso cbMonitDel.SelectedItem IsNot Nothing Then ReadObject(cbAreaDel.SelectedItem.ToString, "del", cbMonitDel.SelectedItem.ToString)
        If cbAreaEdit.SelectedItem IsNot Nothing AndAlso cbMonitEdit.SelectedItem IsNot Nothing Then ReadObject(cbAreaEdit.SelectedItem.ToString, "edit", cbMonitEdit.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Shows the objects of the chosen name, area and type transposed in dgvObject: one row per field
    ''' (OID first, which the delete buttons read), one column per object.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If cbObject.SelectedItem Is Nothing Then Exit Sub
        Dim da As New MySqlDataAdapter("SELECT OID, Short_name, Area, Type, Lon_dec, Lat_dec, Tube, Mouth, Stope, MetricPoint, Azimuth, Depth, Description FROM Objects_pnts " &
                                       "WHERE Area = @Area AND Type = @Type AND Short_name = @Short_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbAreaDel.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonitDel.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Short_name", cbObject.SelectedItem.ToString)
        Dim dt As New DataTable
        da.Fill(dt)
        Dim dtShow As New DataTable
        dtShow.Columns.Add("Item", GetType(String))
        For i As Integer = 1 To dt.Rows.Count
            dtShow.Columns.Add("Value_" & i, GetType(String))
        Next
        For Each dc As DataColumn In dt.Columns
            Dim lRow As New List(Of Object) From {dc.ColumnName}
            For Each dr As DataRow In dt.Rows
                lRow.Add(dr(dc))
            Next
            dtShow.Rows.Add(lRow.ToArray)
        Next
        ' Column header selection needs columns that cannot be sorted, so it is switched on last.
        dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        dgvObject.DataSource = dtShow
        For Each oCol As DataGridViewColumn In dgvObject.Columns
            oCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For Each oRow As DataGridViewRow In dgvObject.Rows
            oRow.HeaderCell.Value = oRow.Cells(0).Value
        Next
        dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        dgvObject.Columns(0).Visible = False
        dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
    End Sub

    Private Sub chbOB_CheckedChanged(sender As Object, e As EventArgs) Handles chbOB.CheckedChanged
        For Each c As Control In {tbRL, tbDatRL, Label7, Label8}
            c.Enabled = chbOB.Checked
        Next
    End Sub

    Private Sub chbInclino_CheckedChanged(sender As Object, e As EventArgs) Handles chbInclino.CheckedChanged
        tbAzimuth.Enabled = chbInclino.Checked
        Label13.Enabled = chbInclino.Checked
    End Sub

    ''' <summary>
    ''' Edits the types of kind sKind (fAdd_TypMon) of the chosen area, reloads cb with oRead and selects
    ''' the type the dialog returned.
    ''' </summary>
    Private Sub EditTyp(ByVal sKind As String, ByVal cb As ComboBox, ByVal oRead As Action)
        Dim f As New fAdd_TypMon(Convert.ToString(cbArea.SelectedItem), sKind)
        f.ShowDialog()
        If cbArea.SelectedItem Is Nothing Then Exit Sub
        oRead()
        cb.SelectedItem = If(f.sOutputType = "", Nothing, f.sOutputType)
    End Sub

    Private Sub btEditMonitor_Click(sender As Object, e As EventArgs) Handles btEditMonitor.Click
        EditTyp("TypMon", cbMonitor, AddressOf ReadMonitor)
    End Sub

    Private Sub btEditTube_Click(sender As Object, e As EventArgs) Handles btEditTube.Click
        EditTyp("TypTube", cbTunnelTube, AddressOf ReadTube)
    End Sub

    Private Sub btEditMouth_Click(sender As Object, e As EventArgs) Handles btEditMouth.Click
        EditTyp("TypMouth", cbTunnelMouth, AddressOf ReadMouth)
    End Sub

    Private Sub btEditStope_Click(sender As Object, e As EventArgs) Handles btEditStope.Click
        EditTyp("TypStope", cbStope, AddressOf ReadStope)
    End Sub
#End Region

#Region "Create"
    ''' <summary>
    ''' Text key of the fault of a new object name, or Nothing: empty, a forbidden character, an SQL
    ''' keyword or a name the area already has.
    ''' </summary>
    Private Function CheckName(ByVal sName As String, ByVal sArea As String) As String
        If sName = "" Then Return "sMsg1_fAdd_Object"
        If sName.IndexOfAny("+?:*/\|¨@#$%^&()!¤={}[]°ˇ´';<>,".ToCharArray) >= 0 Then Return "sMsg6_fAdd_Object"
        If sKeyWords.Contains(sName.ToUpper) Then Return "sMsg4_fAdd_Object"
        Dim da As New MySqlDataAdapter("SELECT OID FROM Objects_pnts WHERE Area = @Area AND Short_name = @Short_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Short_name", sName)
        Dim dt As New DataTable
        da.Fill(dt)
        Return If(dt.Rows.Count > 0, "sMsg13_fAdd_Object", Nothing)
    End Function

    ''' <summary>
    ''' DBNull for empty text, else the trimmed text (numbers with a decimal point).
    ''' </summary>
    Private Function ValueOrNull(ByVal oValue As Object, Optional ByVal bNumber As Boolean = True) As Object
        Dim s As String = Convert.ToString(oValue).Trim
        If s = "" Then Return DBNull.Value
        Return If(bNumber, s.Replace(",", "."), s)
    End Function

    ''' <summary>
    ''' Inserts one object in transaction tr: its Objects_pnts row (dValues: column -> value), its
    ''' OrderObjects row with Ord iOrd (after the highest Ord when iOrd &lt; 1) and, when oRL is not
    ''' DBNull, its first reference level on oDate.
    ''' </summary>
    Private Sub InsertObject(ByVal tr As MySqlTransaction, ByVal dValues As Dictionary(Of String, Object), ByVal iOrd As Integer, ByVal oRL As Object, ByVal oDate As Object)
        Dim cmd As New MySqlCommand("INSERT INTO Objects_pnts (" & String.Join(", ", dValues.Keys) & ") VALUES (@" & String.Join(", @", dValues.Keys) & ");", conn, tr)
        For Each kv As KeyValuePair(Of String, Object) In dValues
            cmd.Parameters.AddWithValue("@" & kv.Key, kv.Value)
        Next
        cmd.ExecuteNonQuery()
        Dim lOID As Long = cmd.LastInsertedId
        If iOrd < 1 Then iOrd = CInt(New MySqlCommand("SELECT IFNULL(MAX(Ord), 0) + 1 FROM OrderObjects;", conn, tr).ExecuteScalar())
        For Each sSQL As String In {"INSERT INTO OrderObjects (OID, Ord, Short_name, Area) VALUES (@OID, @Ord, @Short_name, @Area);",
                                    "INSERT INTO ObjectsRL (OID, Short_name, myDate, RL) VALUES (@OID, @Short_name, @myDate, @RL);"}
            If sSQL.Contains("ObjectsRL") AndAlso IsDBNull(oRL) Then Exit For
            cmd = New MySqlCommand(sSQL, conn, tr)
            cmd.Parameters.AddWithValue("@OID", lOID)
            cmd.Parameters.AddWithValue("@Ord", iOrd)
            cmd.Parameters.AddWithValue("@Short_name", dValues("Short_name"))
            cmd.Parameters.AddWithValue("@Area", dValues("Area"))
            cmd.Parameters.AddWithValue("@myDate", If(IsDBNull(oRL), "", CDate(oDate).ToString("yyyy-MM-dd HH:mm:ss")))
            cmd.Parameters.AddWithValue("@RL", oRL)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Creates one object from the single tab with its optional tunnel tube, mouth, stope, metric
    ''' point, depth, description, azimuth (inclinometry) and first reference level (reference level
    ''' object). It is ordered right after the object chosen in cbObj2Ord, moving the later ones one
    ''' place, or else after the last object.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        Dim sErr As String = If(cbArea.SelectedItem Is Nothing, "sLbl2_fAdd_TypMon", If(cbMonitor.SelectedItem Is Nothing, "sMsg5_fAdd_Object", Nothing))
        If sErr Is Nothing Then sErr = CheckName(tbName.Text.Trim, cbArea.SelectedItem.ToString)
        If sErr Is Nothing AndAlso Not (IsNumeric(tbX.Text) AndAlso IsNumeric(tbY.Text)) Then sErr = "sMsg2_fAdd_Object"
        If sErr Is Nothing AndAlso {tbMetricLorralin.Text, tbDepth.Text, If(chbInclino.Checked, tbAzimuth.Text, "")}.Any(Function(s) s.Trim <> "" AndAlso Not IsNumeric(s)) Then sErr = "sMsg11_fAdd_Object"
        If sErr Is Nothing AndAlso chbOB.Checked AndAlso Not (IsNumeric(tbRL.Text) AndAlso IsDate(tbDatRL.Text)) Then sErr = "sMsg45_fAdd_Object"
        If sErr IsNot Nothing Then
            MsgBox(LocRM.GetString(sErr), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        tsslStatus.Text = LocRM.GetString("sMsg17_fAdd_Object")
        Refresh()
        Dim d As New Dictionary(Of String, Object) From {{"Short_name", tbName.Text.Trim}, {"Area", cbArea.SelectedItem.ToString}, {"Type", cbMonitor.SelectedItem.ToString},
            {"Lon_dec", ValueOrNull(tbX.Text)}, {"Lat_dec", ValueOrNull(tbY.Text)}, {"Tube", If(cbTunnelTube.SelectedItem, DBNull.Value)},
            {"Mouth", If(cbTunnelMouth.SelectedItem, DBNull.Value)}, {"Stope", If(cbStope.SelectedItem, DBNull.Value)}, {"MetricPoint", ValueOrNull(tbMetricLorralin.Text)},
            {"Azimuth", If(chbInclino.Checked, ValueOrNull(tbAzimuth.Text), DBNull.Value)}, {"Depth", ValueOrNull(tbDepth.Text)}, {"Description", ValueOrNull(tbDesc.Text, False)}}
        Dim oAfter As Object = cbObj2Ord.SelectedItem
        If RunInTransaction(Sub(tr)
                                Dim iOrd As Integer = 0
                                If oAfter IsNot Nothing Then
                                    Dim cmd As New MySqlCommand("SELECT MAX(Ord) + 1 FROM OrderObjects WHERE Area = @Area AND Short_name = @Short_name;", conn, tr)
                                    cmd.Parameters.AddWithValue("@Area", d("Area"))
                                    cmd.Parameters.AddWithValue("@Short_name", oAfter.ToString)
                                    iOrd = CInt(cmd.ExecuteScalar())
                                    cmd.CommandText = "UPDATE OrderObjects SET Ord = Ord + 1 WHERE Ord >= @Ord;"
                                    cmd.Parameters.AddWithValue("@Ord", iOrd)
                                    cmd.ExecuteNonQuery()
                                End If
                                InsertObject(tr, d, iOrd, If(chbOB.Checked, ValueOrNull(tbRL.Text), DBNull.Value), tbDatRL.Text)
                            End Sub, "Class: fAdd_Object; Sub: btCreate_Click, Area: " & d("Area").ToString) Then
            sAreasEdited.Add(New List(Of String) From {d("Area").ToString, d("Type").ToString})
            ReadObject(d("Area").ToString, "add", d("Type").ToString)
        End If
        tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object")
    End Sub
#End Region

#Region "Batch"
    ''' <summary>
    ''' Appends the clipboard rows to the batch table column by column (name, X, Y, area, monitoring,
    ''' reference level, date, azimuth, depth, stationing, description). A first row whose X is not a
    ''' number is a heading and is left out.
    ''' </summary>
    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        Dim dt As DataTable = PasteClipboard()
        If dt Is Nothing Then Exit Sub
        For i As Integer = 0 To dt.Rows.Count - 1
            If i = 0 AndAlso dt.Columns.Count > 1 AndAlso Not IsNumeric(dt.Rows(0)(1)) Then Continue For
            dtImportTable.Rows.Add(dt.Rows(i).ItemArray.Take(dtImportTable.Columns.Count).ToArray)
        Next
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ClearDTandDGW()
    End Sub

    ''' <summary>
    ''' Checks every batch row (name as for a single object and unique in the batch, numeric
    ''' coordinates, an area and monitoring type of the user, optional numbers, a valid date when a
    ''' reference level is given; faulty cells turn salmon) and then creates all objects in one
    ''' transaction.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click
        DataGridView1.EndEdit()
        If dtImportTable.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        tsslStatus.Text = LocRM.GetString("sMsg21_fAdd_Object")
        Refresh()
        Dim da As New MySqlDataAdapter("SELECT Area, myType FROM `vTypMon_" & UserName.Replace("`", "``") & "`;", conn)
        Dim dtTypes As New DataTable
        da.Fill(dtTypes)
        Dim lNames As New List(Of String)
        Dim bOK As Boolean = True
        For i As Integer = 0 To dtImportTable.Rows.Count - 1
            Dim r As DataRow = dtImportTable.Rows(i)
            Dim sArea As String = Convert.ToString(r(3)).Trim.Replace("'", "''")
            For j As Integer = 0 To dtImportTable.Columns.Count - 1
                Dim s As String = Convert.ToString(r(j)).Trim
                Dim sErr As String = Nothing
                Select Case j
                    Case 0
                        sErr = CheckName(s, Convert.ToString(r(3)).Trim)
                        If sErr Is Nothing AndAlso lNames.Contains(s.ToLower) Then sErr = "sMsg12_fAdd_Object"
                        lNames.Add(s.ToLower)
                    Case 1, 2
                        If Not IsNumeric(s) Then sErr = "sMsg2_fAdd_Object"
                    Case 3
                        If dtAreaEPSG.Select("Area = '" & sArea & "'").Length = 0 Then sErr = "sLbl2_fAdd_TypMon"
                    Case 4
                        If dtTypes.Select("Area = '" & sArea & "' AND myType = '" & s.Replace("'", "''") & "'").Length = 0 Then sErr = "sMsg5_fAdd_Object"
                    Case 5, 7, 8, 9
                        If s <> "" AndAlso Not IsNumeric(s) Then sErr = "sMsg11_fAdd_Object"
                    Case 6
                        If (s <> "" OrElse Convert.ToString(r(5)).Trim <> "") AndAlso Not IsDate(s) Then sErr = "sMsg55_fAdd_Object"
                End Select
                DataGridView1.Rows(i).Cells(j).Style.BackColor = If(sErr Is Nothing, Color.White, Color.Salmon)
                DataGridView1.Rows(i).Cells(j).ToolTipText = If(sErr Is Nothing, "", LocRM.GetString(sErr))
                If sErr IsNot Nothing Then bOK = False
            Next
        Next
        If Not bOK Then
            MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, Me.Text)
            tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        End If
        tsslStatus.Text = LocRM.GetString("sMsg17_fAdd_Object")
        Refresh()
        If RunInTransaction(Sub(tr)
                                For Each r As DataRow In dtImportTable.Rows
                                    InsertObject(tr, New Dictionary(Of String, Object) From {{"Short_name", Convert.ToString(r(0)).Trim}, {"Area", Convert.ToString(r(3)).Trim},
                                        {"Type", Convert.ToString(r(4)).Trim}, {"Lon_dec", ValueOrNull(r(1))}, {"Lat_dec", ValueOrNull(r(2))}, {"Azimuth", ValueOrNull(r(7))},
                                        {"Depth", ValueOrNull(r(8))}, {"MetricPoint", ValueOrNull(r(9))}, {"Description", ValueOrNull(r(10), False)}}, 0, ValueOrNull(r(5)), r(6))
                                Next
                            End Sub, "Class: fAdd_Object; Sub: btAddBHs_Click") Then
            For Each r As DataRow In dtImportTable.Rows
                sAreasEdited.Add(New List(Of String) From {Convert.ToString(r(3)).Trim, Convert.ToString(r(4)).Trim})
            Next
            ClearDTandDGW()
        End If
        tsslStatus.Text = LocRM.GetString("sMsg15_fAdd_Object")
    End Sub
#End Region
End Class
