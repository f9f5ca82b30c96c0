Imports MySql.Data.MySqlClient

''' <summary>
''' Export of the blastings of an area: the geological documentation records with GeolDokTab rows of
''' Entity 'blasting' (Blasting_number, Blasting_datetime, Max_weight_explosives, as fGTMGeolDok writes
''' them), shown in a grid that is copied out through its context menu.
''' </summary>
Public Class fBlasting
    Private sLocArea As String

    ''' <summary>
    ''' sArea preselects that area when it is one of the user's areas; an empty string preselects none.
    ''' </summary>
    Public Sub New(ByVal sArea As String)
        InitializeComponent()
        sLocArea = sArea
    End Sub

    Private Sub fBlasting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fBlasting")
        Label1.Text = LocRM.GetString("Area") & ":"
        chbDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label2.Text = LocRM.GetString("From") & ":"
        Label3.Text = LocRM.GetString("myTo") & ":"
        btShow.Text = LocRM.GetString("sLbl17_fWarningConverg")
        tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")
        myStatusLabel.Text = LocRM.GetString("Ready")

        ReadAreas(cbArea)
        If cbArea.Items.Contains(sLocArea) Then cbArea.SelectedItem = sLocArea
        dtpFrom.Value = Today.AddMonths(-1)
        dtpTo.Value = Today
        chbDate.Checked = True
    End Sub

    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        dtpFrom.Enabled = chbDate.Checked
        dtpTo.Enabled = chbDate.Checked
    End Sub

    ''' <summary>
    ''' One row per documentation record with a blasting; with the date filter only blastings from the
    ''' start of the From day to the end of the To day.
    ''' </summary>
    Private Sub btShow_Click(sender As Object, e As EventArgs) Handles btShow.Click
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim sSQL As String = "SELECT g.Object, o.Tube, o.Mouth, o.MetricPoint AS TunnelMeter, g.myDate, " &
                "MAX(IF(g.Param_name = 'Blasting_number', g.Value, NULL)) AS Blasting_number, " &
                "MAX(IF(g.Param_name = 'Blasting_datetime', g.Value, NULL)) AS Blasting_datetime, " &
                "MAX(IF(g.Param_name = 'Max_weight_explosives', g.Value, NULL)) AS Max_weight_explosives " &
                "FROM `vSampleGeolDok_" & UserName.Replace("`", "``") & "` g INNER JOIN Objects_pnts o ON o.OID = g.OID " &
                "WHERE g.Area = @Area AND g.Entity = 'blasting' GROUP BY g.SID, g.Object, o.Tube, o.Mouth, o.MetricPoint, g.myDate" &
                If(chbDate.Checked, " HAVING Blasting_datetime >= @From AND Blasting_datetime < @To", "") & " ORDER BY Blasting_datetime, g.Object;"
            Dim da As New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
            da.SelectCommand.Parameters.AddWithValue("@From", Format(dtpFrom.Value.Date, "yyyy-MM-dd HH:mm:ss"))
            da.SelectCommand.Parameters.AddWithValue("@To", Format(dtpTo.Value.Date.AddDays(1), "yyyy-MM-dd HH:mm:ss"))
            Dim dt As New DataTable
            da.Fill(dt)
            dgvBlasting.DataSource = dt
            For Each sCol As String In {"Tube", "Mouth", "TunnelMeter", "myDate"}
                dgvBlasting.Columns(sCol).HeaderText = LocRM.GetString(sCol)
            Next
            dgvBlasting.Columns("Object").HeaderText = LocRM.GetString("myObject")
            GenerateNumOfRows(dgvBlasting)
            myStatusLabel.Text = LocRM.GetString("sLbl1_fBlasting") & ": " & dt.Rows.Count
        Catch ex As Exception
            Dim asc As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fBlasting; Sub: btShow_Click, Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
                f.ShowDialog()
            End Using
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tsmiCopy_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click, tsmiCopyHead.Click, tsmiCopyNoHead.Click
        If sender Is tsmiSelectAll Then dgvBlasting.SelectAll() : Exit Sub
        dgvBlasting.ClipboardCopyMode = If(sender Is tsmiCopyHead, DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText, DataGridViewClipboardCopyMode.EnableWithoutHeaderText)
        If dgvBlasting.GetCellCount(DataGridViewElementStates.Selected) > 0 Then Clipboard.SetDataObject(dgvBlasting.GetClipboardContent(), True)
    End Sub
End Class
