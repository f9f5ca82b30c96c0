''' <summary>
''' Lets the user pick rows of a list. With a string array the table has two columns, the order
''' number (column 0) and the text (column 1); a DataTable is shown as it is. SelectedItems holds
''' the picked rows with the source's columns.
''' </summary>
Public Class fSelect
    Dim dtItems As DataTable
    Dim sInfo As String
    Dim bMulti As Boolean
    Dim dtSelectedItems As DataTable

    Public ReadOnly Property SelectedItems As DataTable
        Get
            Return dtSelectedItems
        End Get
    End Property

    Public Sub New(Items As String(), sLabel As String, MultiSelect As Boolean)
        InitializeComponent()
        dtItems = New DataTable
        dtItems.Columns.Add("#", GetType(Integer))
        dtItems.Columns.Add(LocRM.GetString("Item"), GetType(String))
        For i As Integer = 0 To Items.Length - 1
            dtItems.Rows.Add(i + 1, Items(i))
        Next
        sInfo = sLabel : bMulti = MultiSelect
    End Sub

    Public Sub New(Items As DataTable, sLabel As String, MultiSelect As Boolean)
        InitializeComponent()
        dtItems = Items : sInfo = sLabel : bMulti = MultiSelect
    End Sub

    Private Sub fSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fSelect")
        lbInfo.Text = sInfo
        chbSelectAll.Text = LocRM.GetString("sLbl2_fSelect")
        btOK.Text = LocRM.GetString("myOK")
        btCancel.Text = LocRM.GetString("Cancel")
        ' Several rows are picked with check boxes, one row by selecting it.
        chbSelectAll.Visible = bMulti
        lvItems.CheckBoxes = bMulti
        lvItems.MultiSelect = False
        For Each dc As DataColumn In dtItems.Columns
            lvItems.Columns.Add(dc.ColumnName, -2, HorizontalAlignment.Left)
        Next
        For Each dr As DataRow In dtItems.Rows
            Dim lvi As New ListViewItem(dr(0).ToString)
            For k As Integer = 1 To dtItems.Columns.Count - 1
                lvi.SubItems.Add(dr(k).ToString)
            Next
            lvItems.Items.Add(lvi)
        Next
        lvItems.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAll.CheckedChanged
        For Each lvi As ListViewItem In lvItems.Items
            lvi.Checked = chbSelectAll.Checked
        Next
    End Sub

    Private Sub lvItems_DoubleClick(sender As Object, e As EventArgs) Handles lvItems.DoubleClick
        If Not bMulti Then btOK.PerformClick()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' The rows are copied from the source table, so they keep its column types.
        Dim dtSel As DataTable = dtItems.Clone()
        For Each lvi As ListViewItem In lvItems.Items
            If (bMulti And lvi.Checked) Or (Not bMulti And lvi.Selected) Then dtSel.ImportRow(dtItems.Rows(lvi.Index))
        Next
        If dtSel.Rows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg2_fSelect"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSelect"))
            Exit Sub
        End If
        dtSelectedItems = dtSel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
