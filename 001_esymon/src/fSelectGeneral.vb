' A dialog that lists every row of a DataTable in a details-view ListView, lets the user jump to
' the first row whose chosen column contains typed text, and hands back the picked row as a
' one-row table with the source's columns. The constructor only stores the inputs, and Load builds
' the columns and items from them. The text box and the case checkbox run the same search, and
' double-click or OK runs GenerateOutput and then closes. The caller reads SelectedItems after the
' dialog closes.
Option Explicit On
Option Strict On
Imports System.Globalization
Imports System.Windows.Forms.ListView

Public Class fSelectGeneral
    Dim sLabel As String
    Dim bCheck As Boolean
    Dim bMulti As Boolean
    Dim iColNum As Integer
    Dim dtItems2Select As DataTable
    Dim dtSelectedItems As DataTable

    ''' <summary>
    ''' Returns the field itself, not a copy; each successful GenerateOutput replaces it with a new
    ''' table.
    ''' </summary>
    Public ReadOnly Property SelectedItems As DataTable
        Get
            SelectedItems = dtSelectedItems
        End Get
    End Property

    ''' <summary>
    ''' ColNum2Select indexes the ListView sub-items that the search reads, so it must lie between 0
    ''' and the column count minus 1.
    ''' </summary>
    Sub New(Items2Select As DataTable, ColNum2Select As Integer, LabelInfo As String, UseCheckBoxes As Boolean, MultiSelect As Boolean)
        InitializeComponent()
        dtItems2Select = Items2Select : iColNum = ColNum2Select : sLabel = LabelInfo : bCheck = UseCheckBoxes : bMulti = MultiSelect
    End Sub

    Private Sub fSelectGeneral_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl2_fSelectGeneral")
        Label1.Text = LocRM.GetString("sLbl1_fSelectGeneral") + ":"
        btOK.Text = LocRM.GetString("sLbl13_fMap")
        chbInsensitive.Text = LocRM.GetString("sLbl4_fSelectGeneral")

        ' Clear removes both items and column headers, so the columns added below start from an
        ' empty list.
        lvItems.Clear()
        lvItems.View = View.Details
        lvItems.LabelEdit = False
        lvItems.AllowColumnReorder = False
        lvItems.CheckBoxes = bCheck
        lvItems.FullRowSelect = True
        lvItems.GridLines = True
        lvItems.MultiSelect = bMulti
        For Each dca As DataColumn In dtItems2Select.Columns
            lvItems.Columns.Add(dca.ColumnName, -2, HorizontalAlignment.Left)
        Next
        'the individual records will go into this......
        For i As Integer = 0 To dtItems2Select.Rows.Count - 1
            ' Column 0 becomes the item text and the rest become sub-items, so sub-item k matches
            ' table column k.
            Dim lvSubItem As ListViewItem = New ListViewItem(dtItems2Select.Rows(i)(0).ToString)
            For k As Integer = 1 To dtItems2Select.Columns.Count - 1
                lvSubItem.SubItems.Add(dtItems2Select.Rows(i)(k).ToString)
            Next k
            lvSubItem.ToolTipText = LocRM.GetString("sLbl3_fSelectGeneral")
            lvItems.Items.Add(lvSubItem)
        Next i
        lvItems.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvItems.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Me.ActiveControl = tbNaseptavac
    End Sub

    ''' <summary>
    ''' The old selection is cleared first, then items are scanned in list order and only the first
    ''' match is selected and scrolled into view. An empty search string matches every row, so
    ''' clearing the box selects the first row. With rows "xAb" then "ab" and the text "ab",
    ''' case-sensitive search picks "ab" and the insensitive search picks "xAb".
    ''' </summary>
    Private Sub tbNaseptavac_TextChanged(sender As Object, e As EventArgs) Handles tbNaseptavac.TextChanged
        'Go and Find and Select the item in the listview, then "show" it.....
        lvItems.SelectedIndices.Clear()
        For Each itmFC As ListViewItem In lvItems.Items
            If chbInsensitive.Checked Then
                If CultureInfo.InvariantCulture.CompareInfo.IndexOf(itmFC.SubItems(iColNum).Text, tbNaseptavac.Text, CompareOptions.IgnoreCase) >= 0 Then
                    itmFC.Selected = True : lvItems.EnsureVisible(itmFC.Index) : Exit For
                End If
            Else
                If itmFC.SubItems(iColNum).Text.Contains(tbNaseptavac.Text) Then
                    itmFC.Selected = True : lvItems.EnsureVisible(itmFC.Index) : Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Repeats the search when the matching mode changes, but only when there is text, so toggling
    ''' with an empty box keeps the current selection.
    ''' </summary>
    Private Sub chbInsensitive_CheckedChanged(sender As Object, e As EventArgs) Handles chbInsensitive.CheckedChanged
        If tbNaseptavac.Text.Length > 0 Then
            lvItems.SelectedIndices.Clear()
            For Each itmFC As ListViewItem In lvItems.Items
                If chbInsensitive.Checked Then
                    If CultureInfo.InvariantCulture.CompareInfo.IndexOf(itmFC.SubItems(iColNum).Text, tbNaseptavac.Text, CompareOptions.IgnoreCase) >= 0 Then
                        itmFC.Selected = True : lvItems.EnsureVisible(itmFC.Index) : Exit For
                    End If
                Else
                    If itmFC.SubItems(iColNum).Text.Contains(tbNaseptavac.Text) Then
                        itmFC.Selected = True : lvItems.EnsureVisible(itmFC.Index) : Exit For
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub lvItems_DoubleClick(sender As Object, e As EventArgs) Handles lvItems.DoubleClick
        GenerateOutput() : Me.DialogResult = DialogResult.OK : Me.Close()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        GenerateOutput() : Me.DialogResult = DialogResult.OK : Me.Close()
    End Sub

    Private Sub GenerateOutput()
        ' With no row selected SelectedItems stays Nothing, which the caller checks; the callers below
        ' still close with OK. Clone copies only the columns, so the result has the source's schema.
        If lvItems.SelectedItems.Count = 0 Then MsgBox(LocRM.GetString("sMsg2_fSelect"), vbExclamation Or vbOKOnly, LocRM.GetString("sLbl1_fSelect")) : Exit Sub
        dtSelectedItems = dtItems2Select.Clone()
        ' Only the first selected item is copied, even when MultiSelect lets more be selected;
        ' checkbox ticks are not read here.
        Dim li As ListViewItem = lvItems.SelectedItems(0)
        Dim rowSl As DataRow = dtSelectedItems.NewRow
        For c As Integer = 0 To dtSelectedItems.Columns.Count - 1
            ' Sub-item c holds column c because Load puts column 0 in the item text. Values come
            ' back as display text, so non-string columns depend on converting that text back; an
            ' empty cell of such a column was a null and goes back as DBNull.
            rowSl(c) = If(li.SubItems(c).Text = "" AndAlso dtSelectedItems.Columns(c).DataType IsNot GetType(String), DBNull.Value, CObj(li.SubItems(c).Text))
        Next c
        ' The new table therefore holds exactly one row.
        dtSelectedItems.Rows.Add(rowSl)
    End Sub
End Class
