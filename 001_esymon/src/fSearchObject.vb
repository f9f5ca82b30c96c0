Imports MySql.Data.MySqlClient

''' <summary>
''' Finds the objects of one kind ("geol_dok": monitoring types written by fGTMGeolDok,
''' "konverg": by fConvergence) in an area, optionally by tunnel tube, mouth and metric point.
''' SelectedObjects holds the OIDs of the rows chosen with OK, and is empty otherwise.
''' </summary>
Public Class fSearchObject
    Dim sFormWrite As String
    Dim sArea As String
    ''' <summary>
    ''' Filled only in btOK_Click; the property hands out this same list, not a copy.
    ''' </summary>
    Dim lSelected As New List(Of String)

    Public ReadOnly Property SelectedObjects As List(Of String)
        Get
            Return lSelected
        End Get
    End Property

    ''' <summary>
    ''' "konverg" selects "fConvergence", and any other kind selects "fGTMGeolDok". sAreaName is
    ''' only a preselection: Load uses it if the area is among those offered and otherwise leaves no
    ''' area selected.
    ''' </summary>
    Public Sub New(sKind As String, sAreaName As String)
        InitializeComponent()
        sFormWrite = If(sKind = "konverg", "fConvergence", "fGTMGeolDok")
        sArea = sAreaName
    End Sub

    Private Function Fill(sSQL As String, Optional sAreaPar As String = Nothing) As DataTable
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Form", sFormWrite)
        da.SelectCommand.Parameters.AddWithValue("@Area", sAreaPar)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    Private Sub FillCombo(cb As ComboBox, dt As DataTable, bEmptyFirst As Boolean)
        ' The selection is reset before the items are replaced, so no stale choice survives the
        ' refill. Only the first column of dt is used.
        cb.SelectedItem = Nothing
        cb.Items.Clear()
        ' A blank first entry means no filter.
        If bEmptyFirst Then cb.Items.Add("")
        For Each dr As DataRow In dt.Rows
            cb.Items.Add(dr(0).ToString)
        Next
    End Sub

    Private Sub fSearchObject_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fSearchObject")
        gbAreaMonit.Text = LocRM.GetString("sLbl2_fSearchObject")
        lbArea.Text = LocRM.GetString("Area") & ":"
        lbMonit.Text = LocRM.GetString("sLbl3_fSearchObject")
        gbGTM.Text = LocRM.GetString("sLbl4_fSearchObject")
        lbTube.Text = LocRM.GetString("sLbl5_fSearchObject")
        lbMouth.Text = LocRM.GetString("sLbl6_fSearchObject")
        chbMP.Text = LocRM.GetString("sLbl8_fSearchObject")
        lbMPFrom.Text = LocRM.GetString("sLbl9_fSearchObject")
        lbMPTo.Text = LocRM.GetString("sLbl10_fSearchObject")
        btSearch.Text = LocRM.GetString("sLbl11_fSearchObject")
        btOK.Text = LocRM.GetString("myOK")
        btCancel.Text = LocRM.GetString("Cancel")
        lbStatus.Text = LocRM.GetString("Ready")
        lvObjects.Columns.Add(LocRM.GetString("OID"), 60, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("myObject"), 120, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("Tube"), 80, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("Mouth"), 80, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("MetPoint"), 80, HorizontalAlignment.Left)

        ' If the connection check fails, Load stops after the captions and columns, and every
        ' combo stays empty.
        If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub
        ' Only the user's areas that have a monitoring type of this kind are offered.
        FillCombo(cbArea, Fill("SELECT DISTINCT Area FROM `vTypMon_" & UserName.Replace("`", "``") & "` WHERE FormWrite = @Form ORDER BY Area;"), False)
        If cbArea.Items.Count = 0 Then
            lbStatus.ForeColor = Color.Red
            lbStatus.Text = LocRM.GetString("sMsg1_fSearchObject")
        ElseIf Not IsNothing(sArea) AndAlso cbArea.Items.Contains(sArea) Then
            cbArea.SelectedItem = sArea
        End If
    End Sub

    ''' <summary>
    ''' Changing the area refills the type, tube and mouth combos. None of them keeps a selection,
    ''' so the tube and mouth filters start switched off.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        Dim sA As String = CStr(cbArea.SelectedItem)
        Dim sUser As String = UserName.Replace("`", "``")
        FillCombo(cbMonit, Fill("SELECT myType FROM `vTypMon_" & sUser & "` WHERE Area = @Area AND FormWrite = @Form;", sA), False)
        FillCombo(cbTunnelTube, Fill("SELECT myType FROM `vTypTube_" & sUser & "` WHERE Area = @Area;", sA), True)
        FillCombo(cbTunnelMouth, Fill("SELECT myType FROM `vTypMouth_" & sUser & "` WHERE Area = @Area;", sA), True)
        ' A single type is selected automatically. With several types the user must choose one,
        ' because btSearch_Click needs it.
        If cbMonit.Items.Count = 1 Then cbMonit.SelectedIndex = 0
        lbStatus.ForeColor = If(cbMonit.Items.Count = 0, Color.Red, Color.Black)
        lbStatus.Text = LocRM.GetString(If(cbMonit.Items.Count = 0, "sMsg2_fSearchObject", "Ready"))
    End Sub

    Private Sub chbMP_CheckedChanged(sender As Object, e As EventArgs) Handles chbMP.CheckedChanged
        lbMPFrom.Enabled = chbMP.Checked : nudMPFrom.Enabled = chbMP.Checked
        lbMPTo.Enabled = chbMP.Checked : nudMPTo.Enabled = chbMP.Checked
    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then Exit Sub
        If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' Each filter appends a condition together with its parameter, and the command text is set
        ' only once all filters are known. Tube "T1" with metric points 100 to 200 gives "… AND
        ' Tube = @Tube AND MetricPoint BETWEEN @MPFrom AND @MPTo ORDER BY Short_name;". BETWEEN
        ' includes both ends, and a From value above To matches no rows.
        Dim sSQL As String = "SELECT OID, Short_name, Tube, Mouth, MetricPoint FROM Objects_pnts WHERE Area = @Area AND Type = @Type"
        Dim da As New MySqlDataAdapter("", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        da.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem)
        ' CStr(Nothing) is "", so a combo with no selection and the blank first entry both mean no
        ' filter.
        If CStr(cbTunnelTube.SelectedItem) <> "" Then
            sSQL &= " AND Tube = @Tube"
            da.SelectCommand.Parameters.AddWithValue("@Tube", cbTunnelTube.SelectedItem)
        End If
        If CStr(cbTunnelMouth.SelectedItem) <> "" Then
            sSQL &= " AND Mouth = @Mouth"
            da.SelectCommand.Parameters.AddWithValue("@Mouth", cbTunnelMouth.SelectedItem)
        End If
        If chbMP.Checked Then
            sSQL &= " AND MetricPoint BETWEEN @MPFrom AND @MPTo"
            da.SelectCommand.Parameters.AddWithValue("@MPFrom", nudMPFrom.Value)
            da.SelectCommand.Parameters.AddWithValue("@MPTo", nudMPTo.Value)
        End If
        da.SelectCommand.CommandText = sSQL & " ORDER BY Short_name;"
        Dim dt As New DataTable
        da.Fill(dt)

        ' The list is rebuilt on every search, in the column order set up in Load.
        lvObjects.Items.Clear()
        For Each dr As DataRow In dt.Rows
            Dim lvi As New ListViewItem(dr("OID").ToString)
            lvi.SubItems.Add(dr("Short_name").ToString)
            lvi.SubItems.Add(dr("Tube").ToString)
            lvi.SubItems.Add(dr("Mouth").ToString)
            lvi.SubItems.Add(dr("MetricPoint").ToString)
            lvObjects.Items.Add(lvi)
        Next
        lbStatus.ForeColor = If(dt.Rows.Count = 0, Color.Red, Color.Black)
        lbStatus.Text = LocRM.GetString(If(dt.Rows.Count = 0, "sMsg3_fSearchObject", "Ready"))
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub lvObjects_DoubleClick(sender As Object, e As EventArgs) Handles lvObjects.DoubleClick
        ' A double-click takes the same path as OK, including the check for a selection.
        btOK.PerformClick()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        If lvObjects.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg4_fSearchObject"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSearchObject"))
            Exit Sub
        End If
        ' The list is cleared first, so a repeated OK replaces the earlier choice. It stores the
        ' OID text of every selected row.
        lSelected.Clear()
        For Each lvi As ListViewItem In lvObjects.SelectedItems
            lSelected.Add(lvi.Text)
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
