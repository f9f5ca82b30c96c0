' Edits parameter limits for a chosen limit type on the form, using three tables held by the
' class: dtLimitTypes holds the stored limits, dtObjectLimits fills the object list and
' dtParameterLimits fills the parameter list. Picking a limit type checks its objects, moves its
' parameters to the top of the parameter list and loads the first parameter's per-object Min/Max
' into dgvLimits. Later parameter selections reload that grid through the selection handler. The
' flag bUploadingLimits is set while the parameter list is rebuilt so that handler ignores the
' selections made during the rebuild. Deleting writes a transaction script to a temp file, which
' bWorker3 is started on before the file is removed.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports DocumentFormat.OpenXml.Bibliography
Imports DocumentFormat.OpenXml.Office2010.Excel
Imports DocumentFormat.OpenXml.Vml.Office

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts to a new limit type: resets check marks and selection, marks the objects that have
    ''' limits under this type, reorders the parameters and fills the grid for the first one.
    ''' </summary>
    Private Sub cbLimitType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLimitType.SelectedIndexChanged
        If IsNothing(cbLimitType.SelectedItem) Then Exit Sub

        For Each item As ListViewItem In lvObjectsLimitType.Items
            item.Checked = False
        Next

        For Each item As ListViewItem In lvParamsLimitType.Items
            item.Selected = False
        Next

        ' FilterText doubles quotes so the type name stays inside the quoted literal of the Select
        ' filter.
        Dim objectrows() As DataRow = dtLimitTypes.Select("Limit_type = '" & FilterText(cbLimitType.SelectedItem) & "'")
        Dim pidrows As New List(Of Integer)

        If objectrows.Count > 0 Then
            For i = 0 To objectrows.Count - 1
                For Each item As ListViewItem In lvObjectsLimitType.Items
                    ' An object matches only when both its OID and its Depth text agree, so
                    ' Depth.ToString must format the same way as the text shown in the object
                    ' list.
                    If objectrows(i)("OID") = item.SubItems(0).Text And objectrows(i)("Depth").ToString = item.SubItems(2).Text Then
                        item.Checked = True
                        Exit For
                    End If
                Next
                ' Each stored row adds its PID, so one parameter with limits on several objects is
                ' added once per object; the duplicates are removed below.
                pidrows.Add(objectrows(i)("PID"))
            Next
        End If

        pidrows = pidrows.Distinct.ToList

        ' Parameters with limits get Ord 1, 2, … and the rest start after a gap of 10. Example:
        ' pidrows {5, 9} gives countOrd2 = 12, so rows with PID 3, 5, 7, 9 get Ord 12, 1, 13, 2
        ' and sort as 5, 9, 3, 7.
        Dim countOrd As Integer = 1
        Dim countOrd2 As Integer = pidrows.Count + 10

        Dim irow As Integer
        For irow = 0 To dtParameterLimits.Rows.Count - 1
            If pidrows.Contains(CInt(dtParameterLimits.Rows(irow)("PID"))) Then
                dtParameterLimits.Rows(irow)("Ord") = countOrd
                countOrd = countOrd + 1
            Else
                dtParameterLimits.Rows(irow)("Ord") = countOrd2
                countOrd2 = countOrd2 + 1
            End If
        Next

        ' Keeps lvParamsLimitType_ItemSelectionChanged from acting while the list is cleared,
        ' refilled and its first item is selected; the grid is filled directly further down
        ' instead.
        bUploadingLimits = True

        ' sort by ord - first shows preset limits
        Dim datav As New DataView
        datav = dtParameterLimits.DefaultView
        datav.Sort = "Ord Asc"
        ' Records the list as ascending by Order, so the next click on the Order header sorts it
        ' descending.
        iParColOrd(1) = 1
        ' ToTable replaces the field with a sorted copy, so later column sorts and this handler
        ' work on the reordered table.
        dtParameterLimits = datav.ToTable

        lvParamsLimitType.Items.Clear()
        lvParamsLimitType.Columns.Clear()

        lvParamsLimitType.View = View.Details
        lvParamsLimitType.CheckBoxes = False
        lvParamsLimitType.MultiSelect = False

        lvParamsLimitType.Columns.Add("PID", -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Order"), -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Parameter"), -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString("Water").ToLower, -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString("Air").ToLower, -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString("Soil").ToLower, -2, HorizontalAlignment.Left)

        For i = 0 To dtParameterLimits.Rows.Count - 1
            ' The first table column becomes the item text and each further column a subitem in
            ' table order, so column 0 must hold PID, which is read back from SubItems(0).
            Dim ss As New ListViewItem(dtParameterLimits.Rows(i).Item(0).ToString)
            For ii = 1 To dtParameterLimits.Columns.Count - 1
                ss.SubItems.Add(dtParameterLimits.Rows(i).Item(ii).ToString)
            Next
            lvParamsLimitType.Items.Add(ss)
        Next

        lvParamsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvParamsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        ' Assumes the list has at least one row; with bUploadingLimits set, the selection event
        ' returns at once and the grid is filled below.
        lvParamsLimitType.Items(0).Selected = True
        If lvParamsLimitType.SelectedItems.Count > 0 Then
            ' The PID text is converted to Integer by Visual Basic's implicit conversion.
            Dim pid As Integer = lvParamsLimitType.SelectedItems(0).SubItems(0).Text
            objectrows = dtLimitTypes.Select("Limit_type = '" & FilterText(cbLimitType.SelectedItem) & "' AND PID = " & pid)
            If objectrows.Count > 0 Then
                ' Builds a fresh table of the stored Min/Max per object for this type and
                ' parameter; the same layout is built in the selection handler and in
                ' btCreateTable_Click.
                Dim dtLimits As New DataTable
                dtLimits.Clear()
                dtLimits.Columns.Add("OID", Type.GetType("System.Double"))
                dtLimits.Columns.Add("Object", Type.GetType("System.String"))
                dtLimits.Columns.Add("Depth", Type.GetType("System.Double"))
                dtLimits.Columns.Add("Min", Type.GetType("System.Double"))
                dtLimits.Columns.Add("Max", Type.GetType("System.Double"))

                For i = 0 To objectrows.Count - 1
                    Dim newRow As DataRow = dtLimits.NewRow
                    newRow("OID") = objectrows(i)("OID")
                    newRow("Object") = objectrows(i)("Short_name")
                    newRow("Depth") = objectrows(i)("Depth")
                    newRow("Min") = objectrows(i)("Min")
                    newRow("Max") = objectrows(i)("Max")
                    dtLimits.Rows.Add(newRow)
                Next

                ' The grid is unbound before Rows.Clear, since clearing rows of a data-bound
                ' DataGridView throws.
                dgvLimits.DataSource = Nothing
                dgvLimits.Rows.Clear()
                dgvLimits.Columns.Clear()

                dgvLimits.DataSource = dtLimits
                ' Only Min and Max can be edited; OID, object name and depth stay fixed.
                dgvLimits.Columns(0).ReadOnly = True
                dgvLimits.Columns(1).ReadOnly = True
                dgvLimits.Columns(2).ReadOnly = True
                dgvLimits.Columns(3).ReadOnly = False
                dgvLimits.Columns(4).ReadOnly = False
                dgvLimits.Columns(1).HeaderText = LocRM.GetString("myObject")
                dgvLimits.Columns(2).HeaderText = LocRM.GetString("Depth")
                dgvLimits.Columns(3).HeaderText = LocRM.GetString("Min")
                dgvLimits.Columns(4).HeaderText = LocRM.GetString("Max")
            End If
        End If

        bUploadingLimits = False
    End Sub

    ''' <summary>
    ''' Checks or unchecks every object to match the box, but only while the object list is enabled.
    ''' </summary>
    Private Sub chbSelAllLimitType_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelAllLimitType.CheckedChanged
        If lvObjectsLimitType.Enabled Then
            For Each item As ListViewItem In lvObjectsLimitType.Items
                If chbSelAllLimitType.Checked = True Then
                    item.Checked = True
                Else
                    item.Checked = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each of the first three headers flips between ascending and descending through its flag in
    ''' iObjColOrd. The sort is set on dtObjectLimits' DefaultView, so it persists on that view
    ''' between clicks.
    ''' </summary>
    Private Sub lvObjectsLimitType_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvObjectsLimitType.ColumnClick
        Dim datav As New DataView
        datav = dtObjectLimits.DefaultView

        Select Case e.Column
            Case 0
                If iObjColOrd(0) = 0 Then
                    datav.Sort = "OID Asc"
                    iObjColOrd(0) = 1
                ElseIf iObjColOrd(0) = 1 Then
                    datav.Sort = "OID Desc"
                    iObjColOrd(0) = 0
                End If
            Case 1
                If iObjColOrd(1) = 0 Then
                    datav.Sort = "Object Asc"
                    iObjColOrd(1) = 1
                ElseIf iObjColOrd(1) = 1 Then
                    datav.Sort = "Object Desc"
                    iObjColOrd(1) = 0
                End If
            Case 2
                If iObjColOrd(2) = 0 Then
                    datav.Sort = "Depth Asc"
                    iObjColOrd(2) = 1
                ElseIf iObjColOrd(2) = 1 Then
                    datav.Sort = "Depth Desc"
                    iObjColOrd(2) = 0
                End If
        End Select

        ' Any other column leaves the previous view sort in place, but the list is still rebuilt
        ' from it.
        Dim dataobjecttemp As New DataTable
        dataobjecttemp.Clear()
        dataobjecttemp = datav.ToTable

        ' Rebuilding creates new unchecked items, so check marks set earlier are not carried into
        ' the new list.
        lvObjectsLimitType.Items.Clear()
        lvObjectsLimitType.Columns.Clear()

        lvObjectsLimitType.View = View.Details
        lvObjectsLimitType.CheckBoxes = True
        lvObjectsLimitType.MultiSelect = False
        lvObjectsLimitType.Columns.Add("OID", -2, HorizontalAlignment.Left)
        lvObjectsLimitType.Columns.Add(LocRM.GetString("myObject"), -2, HorizontalAlignment.Left)
        lvObjectsLimitType.Columns.Add(LocRM.GetString("Depth"), -2, HorizontalAlignment.Left)

        For i = 0 To dataobjecttemp.Rows.Count - 1
            Dim ss As New ListViewItem(dataobjecttemp.Rows(i).Item(0).ToString)
            For ii = 1 To dataobjecttemp.Columns.Count - 1
                ss.SubItems.Add(dataobjecttemp.Rows(i).Item(ii).ToString)
            Next
            lvObjectsLimitType.Items.Add(ss)
        Next
        lvObjectsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvObjectsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    ''' <summary>
    ''' Sorts the parameter list by PID, Order or name, each flipping direction through iParColOrd;
    ''' unit columns return without changing anything. dtParameterLimits itself keeps its row order;
    ''' only its DefaultView sort and the displayed copy change.
    ''' </summary>
    Private Sub lvParamsLimitType_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvParamsLimitType.ColumnClick
        Dim datav As New DataView
        datav = dtParameterLimits.DefaultView

        Select Case e.Column
            Case 0
                If iParColOrd(0) = 0 Then
                    datav.Sort = "PID Asc"
                    iParColOrd(0) = 1
                ElseIf iParColOrd(0) = 1 Then
                    datav.Sort = "PID Desc"
                    iParColOrd(0) = 0
                End If
            Case 1
                If iParColOrd(1) = 0 Then
                    datav.Sort = "Ord Asc"
                    iParColOrd(1) = 1
                ElseIf iParColOrd(1) = 1 Then
                    datav.Sort = "Ord Desc"
                    iParColOrd(1) = 0
                End If
            Case 2
                If iParColOrd(2) = 0 Then
                    datav.Sort = "Param_name Asc"
                    iParColOrd(2) = 1
                ElseIf iParColOrd(2) = 1 Then
                    datav.Sort = "Param_name Desc"
                    iParColOrd(2) = 0
                End If
            Case Else

                Exit Sub
        End Select

        ' Blocks the selection handler while the list is rebuilt; the grid keeps whatever it
        ' showed before.
        bUploadingLimits = True

        Dim datalimitstemp As New DataTable
        datalimitstemp.Clear()
        datalimitstemp = datav.ToTable

        lvParamsLimitType.Items.Clear()
        lvParamsLimitType.Columns.Clear()

        lvParamsLimitType.View = View.Details
        lvParamsLimitType.CheckBoxes = False
        lvParamsLimitType.MultiSelect = False
        lvParamsLimitType.Columns.Add("PID", -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Order"), -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Parameter"), -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString("Water").ToLower, -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString("Air").ToLower, -2, HorizontalAlignment.Left)
        lvParamsLimitType.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString("Soil").ToLower, -2, HorizontalAlignment.Left)

        For i = 0 To datalimitstemp.Rows.Count - 1
            Dim ss As New ListViewItem(datalimitstemp.Rows(i).Item(0).ToString)
            For ii = 1 To datalimitstemp.Columns.Count - 1
                ss.SubItems.Add(datalimitstemp.Rows(i).Item(ii).ToString)
            Next
            lvParamsLimitType.Items.Add(ss)
        Next

        lvParamsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvParamsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        bUploadingLimits = False
    End Sub

    ''' <summary>
    ''' Loads the stored per-object limits of the clicked parameter under the current limit type
    ''' into dgvLimits, or empties the grid if there are none.
    ''' </summary>
    Private Sub lvParamsLimitType_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lvParamsLimitType.ItemSelectionChanged
        If bUploadingLimits Then Exit Sub

        ' Selecting a new item also raises this event for the item being deselected; only the
        ' selecting call goes on.
        If e.IsSelected = False Then Exit Sub

        If IsNothing(lvParamsLimitType.SelectedItems) Then Exit Sub

        If IsNothing(cbLimitType.SelectedItem) Then Exit Sub

        ' Reads PID from the first column, the same column the list is built with.
        Dim pid As Integer = lvParamsLimitType.SelectedItems(0).SubItems(0).Text

        Dim objectrows() As DataRow = dtLimitTypes.Select("Limit_type = '" & FilterText(cbLimitType.SelectedItem) & "' AND PID = " & pid)

        If objectrows.Count > 0 Then
            Dim dtLimits As New DataTable
            dtLimits.Clear()
            dtLimits.Columns.Add("OID", Type.GetType("System.Double"))
            dtLimits.Columns.Add("Object", Type.GetType("System.String"))
            dtLimits.Columns.Add("Depth", Type.GetType("System.Double"))
            dtLimits.Columns.Add("Min", Type.GetType("System.Double"))
            dtLimits.Columns.Add("Max", Type.GetType("System.Double"))

            For i = 0 To objectrows.Count - 1
                Dim newRow As DataRow = dtLimits.NewRow
                newRow("OID") = objectrows(i)("OID")
                newRow("Object") = objectrows(i)("Short_name")
                newRow("Depth") = objectrows(i)("Depth")
                newRow("Min") = objectrows(i)("Min")
                newRow("Max") = objectrows(i)("Max")
                dtLimits.Rows.Add(newRow)
            Next

            dgvLimits.DataSource = Nothing
            dgvLimits.Rows.Clear()
            dgvLimits.Columns.Clear()

            dgvLimits.DataSource = dtLimits
            dgvLimits.Columns(0).ReadOnly = True
            dgvLimits.Columns(1).ReadOnly = True
            dgvLimits.Columns(2).ReadOnly = True
            dgvLimits.Columns(3).ReadOnly = False
            dgvLimits.Columns(4).ReadOnly = False
            dgvLimits.Columns(1).HeaderText = LocRM.GetString("myObject")
            dgvLimits.Columns(2).HeaderText = LocRM.GetString("Depth")
            dgvLimits.Columns(3).HeaderText = LocRM.GetString("Min")
            dgvLimits.Columns(4).HeaderText = LocRM.GetString("Max")
        Else
            dgvLimits.DataSource = Nothing
            dgvLimits.Rows.Clear()
            dgvLimits.Columns.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Resets the limit type choice and switches to creating a new type, then reloads through
    ''' ReadLimitTypes for the selected area, ReadParameters and ReadParamTable before emptying the
    ''' grid.
    ''' </summary>
    Private Sub btRefresh_Click(sender As Object, e As EventArgs) Handles btRefresh.Click
        ' The selection is cleared before Items.Clear so the combo box holds no item from the old
        ' list.
        cbLimitType.SelectedItem = Nothing
        cbLimitType.SelectedIndex = -1
        cbLimitType.Items.Clear()
        rbCreateNewLimitType.Checked = True

        ReadLimitTypes(cbArea.SelectedItem)
        ReadParameters()
        ReadParamTable()

        dgvLimits.DataSource = Nothing
        dgvLimits.Rows.Clear()
        dgvLimits.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Deletes all stored limits of the selected limit type by writing a one-transaction script to
    ''' Limits.sql and running bWorker3, then reloads the limit types.
    ''' </summary>
    Private Sub btDeleteLimit_Click(sender As Object, e As EventArgs) Handles btDeleteLimit.Click
        If rbEditExistingLimitType.Checked Then
            If IsNothing(cbLimitType.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg96_fHGEdit"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fHGEdit"))
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ' Every statement written to the script ends with "$$".
        Dim fsq As StreamWriter, query As Object
        fsq = My.Computer.FileSystem.OpenTextFileWriter(PublicSubsFcsVars.sAppLocalTemp & "\Limits.sql", False)
        fsq.WriteLine("START TRANSACTION$$")
        ' nr counts script lines for the progress bar: it starts at 1 and ends at 3 after the
        ' DELETE and COMMIT lines, and is passed to bWorker3.
        Dim nr As Integer = 1

        Dim objectrows() As DataRow = dtLimitTypes.Select("Limit_type = '" & FilterText(cbLimitType.SelectedItem) & "'")
        ' When the type has no stored rows, the temp file is removed and nothing is run.
        If objectrows.Count = 0 Then
            fsq.Close()
            File.Delete(PublicSubsFcsVars.sAppLocalTemp & "\Limits.sql")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Lists the first column of each matching row as LID values. Example: values 4 and 7 give
        ' "In (4, 7, ", and cutting the last two characters gives "In (4, 7)".
        Dim whstr As String = "In ("
        For i = 0 To objectrows.Count - 1
            whstr = whstr + (objectrows(i).Item(0) & ", ")
        Next
        whstr = Strings.Left(whstr, Len(whstr) - 2) & ")"

        query = "DELETE FROM ParamObjectLimit WHERE LID " & whstr & "$$"
        nr += 1
        fsq.WriteLine(query)
        fsq.WriteLine("COMMIT$$")
        nr += 1
        fsq.Close()

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = nr
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        bWorker3.WorkerReportsProgress = True
        bWorker3.RunWorkerAsync(nr)
        ' Waits for the worker on the UI thread, bumping the bar each iSleepTime milliseconds;
        ' ProgressBar.Increment stops at Maximum, and DoEvents keeps the form painting.
        While bWorker3.IsBusy = True
            ProgressBar1.Increment(1)
            System.Threading.Thread.Sleep(iSleepTime)
            Application.DoEvents()
        End While

        ' The script is deleted only after the worker has finished.
        File.Delete(PublicSubsFcsVars.sAppLocalTemp & "\Limits.sql")

        ReadLimitTypes(cbArea.SelectedItem)
    End Sub

    ''' <summary>
    ''' Prepares a grid of new limits: one row for each checked object, with Min and Max taken from
    ''' the two text boxes, ready for editing.
    ''' </summary>
    Private Sub btCreateTable_Click(sender As Object, e As EventArgs) Handles btCreateTable.Click
        If lvObjectsLimitType.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg28_fInklinoEdit"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If

        ' A parameter must be selected, although its PID is not stored in the grid rows.
        If lvParamsLimitType.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg10_fBHinfo"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If

        Dim dtLimits As New DataTable
        dtLimits.Clear()
        dtLimits.Columns.Add("OID", Type.GetType("System.Double"))
        dtLimits.Columns.Add("Object", Type.GetType("System.String"))
        dtLimits.Columns.Add("Depth", Type.GetType("System.Double"))
        dtLimits.Columns.Add("Min", Type.GetType("System.Double"))
        dtLimits.Columns.Add("Max", Type.GetType("System.Double"))

        For Each oitem As ListViewItem In lvObjectsLimitType.CheckedItems
            Dim newRow As DataRow = dtLimits.NewRow

            newRow("OID") = CInt(oitem.SubItems(0).Text)
            newRow("Object") = oitem.SubItems(1).Text
            ' A blank or non-numeric depth, min or max is left as DBNull instead of failing the
            ' conversion.
            If IsNumeric(oitem.SubItems(2).Text.ToString) Then newRow("Depth") = CDbl(oitem.SubItems(2).Text)
            If IsNumeric(tbMinimumLimit.Text) Then newRow("Min") = CDbl(tbMinimumLimit.Text)
            If IsNumeric(tbMaximumLimit.Text) Then newRow("Max") = CDbl(tbMaximumLimit.Text)

            dtLimits.Rows.Add(newRow)
        Next

        dgvLimits.DataSource = Nothing
        dgvLimits.Rows.Clear()
        dgvLimits.Columns.Clear()

        dgvLimits.DataSource = dtLimits
        dgvLimits.Columns(0).ReadOnly = True
        dgvLimits.Columns(1).ReadOnly = True
        dgvLimits.Columns(2).ReadOnly = True
        dgvLimits.Columns(3).ReadOnly = False
        dgvLimits.Columns(4).ReadOnly = False
        dgvLimits.Columns(1).HeaderText = LocRM.GetString("myObject")
        dgvLimits.Columns(2).HeaderText = LocRM.GetString("Depth")
        dgvLimits.Columns(3).HeaderText = LocRM.GetString("Min")
        dgvLimits.Columns(4).HeaderText = LocRM.GetString("Max")
    End Sub

    ''' <summary>
    ''' Empties the grid, unbinding first for the same reason as above.
    ''' </summary>
    Private Sub btClearTableLimits_Click(sender As Object, e As EventArgs) Handles btClearTableLimits.Click
        dgvLimits.DataSource = Nothing
        dgvLimits.Rows.Clear()
        dgvLimits.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted DataTable.Select literal; for
    ''' example, "A'B" becomes "A''B". Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function FilterText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
