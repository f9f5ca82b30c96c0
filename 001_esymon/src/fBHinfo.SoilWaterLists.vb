' Event handlers that keep the parameter lists, the chbSeparate option, the data grid and the text
' export in step. The check handlers gather the checked items from every tab in tcParameter and,
' using the strBHs count, decide whether chbSeparate is enabled. The selection handlers count the
' tabs that have a selection and act only while bUserFixParam is set. The grid edit handlers work
' as a pair: CellBeginEdit logs the old value in dtPuvodHodn and sets bEmptyValue, and CellEndEdit
' uses both, rebinds dtEditTable and redraws zg1. The export picks one of three table builders and
' writes the result as tab-separated text.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Drawing.Printing
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    Private Sub lvParametr_soil_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvParametr_soil.ItemChecked

        ' Collects the checked items of every tab in tcParameter, not only the soil tab, so the
        ' result reflects all lists together; only its count is used below.
        Dim lsPIDParams As New Generic.List(Of PIDParamName)

        For Each tabP As TabPage In tcParameter.TabPages

            Select Case tabP.Name
                Case "tpAir"
                    For Each itm As ListViewItem In lvParametr.CheckedItems
                        Dim oPPN As PIDParamName
                        ' Column 0 of each list item holds the PID and column 1 holds the
                        ' parameter name.
                        oPPN.iPID = itm.SubItems(0).Text
                        oPPN.sParamName = itm.SubItems(1).Text
                        lsPIDParams.Add(oPPN)
                    Next

                Case "tpSoil"
                    For Each itm As ListViewItem In lvParametr_soil.CheckedItems
                        Dim oPPN As PIDParamName
                        oPPN.iPID = itm.SubItems(0).Text
                        oPPN.sParamName = itm.SubItems(1).Text
                        lsPIDParams.Add(oPPN)
                    Next

                Case "tpWater"
                    For Each itm As ListViewItem In lvParametr_water.CheckedItems
                        Dim oPPN As PIDParamName
                        oPPN.iPID = itm.SubItems(0).Text
                        oPPN.sParamName = itm.SubItems(1).Text
                        lsPIDParams.Add(oPPN)
                    Next
            End Select

        Next

        ' Example: one entry in strBHs and two checked parameters disables the option; one entry
        ' with a single checked parameter, or several entries, enables it.
        If strBHs.Count = 1 AndAlso lsPIDParams.Count > 1 Then
            chbSeparate.Enabled = False
        Else
            chbSeparate.Enabled = True
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    Private Sub lvParametr_soil_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvParametr_soil.SelectedIndexChanged

        ' Selection changes matter only while bUserFixParam is set; then any change clears
        ' chFixParam.
        If bUserFixParam Then
            chFixParam.CheckState = CheckState.Unchecked

            ' With a single entry in strBHs, chbSeparate is left as it is here.
            If strBHs.Count > 1 Then
                ' Counts the tabs, not the items, whose list has at least one selected item.
                ' Example: selections on soil and water give 2, which disables the option; a count
                ' of 0 leaves chbSeparate unchanged.
                Dim byTabsAP As Byte = 0
                For Each tabP As TabPage In tcParameter.TabPages

                    Select Case tabP.Name
                        Case "tpAir"
                            If lvParametr.SelectedItems.Count > 0 Then byTabsAP += 1
                        Case "tpSoil"
                            If lvParametr_soil.SelectedItems.Count > 0 Then byTabsAP += 1
                        Case "tpWater"
                            If lvParametr_water.SelectedItems.Count > 0 Then byTabsAP += 1
                    End Select

                Next

                If byTabsAP = 1 Then
                    chbSeparate.Enabled = True
                ElseIf byTabsAP > 1 Then
                    chbSeparate.Enabled = False
                End If
            End If
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's checked state changes; under bUserFixParam it clears
    ''' chbAxfuse and chFixParam and raises bItemCheck.
    ''' </summary>
    Private Sub lvParametr_water_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvParametr_water.ItemCheck
        If bUserFixParam Then
            chbAxfuse.Checked = False
            chFixParam.CheckState = CheckState.Unchecked
            bItemCheck = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same rule as the soil handler, so checking in either list gives the same result for
    ''' chbSeparate.
    ''' </summary>
    Private Sub lvParametr_water_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvParametr_water.ItemChecked

        Dim lsPIDParams As New Generic.List(Of PIDParamName)

        For Each tabP As TabPage In tcParameter.TabPages
            Select Case tabP.Name
                Case "tpAir"
                    For Each itm As ListViewItem In lvParametr.CheckedItems
                        Dim oPPN As PIDParamName
                        oPPN.iPID = itm.SubItems(0).Text
                        oPPN.sParamName = itm.SubItems(1).Text
                        lsPIDParams.Add(oPPN)
                    Next

                Case "tpSoil"
                    For Each itm As ListViewItem In lvParametr_soil.CheckedItems
                        Dim oPPN As PIDParamName
                        oPPN.iPID = itm.SubItems(0).Text
                        oPPN.sParamName = itm.SubItems(1).Text
                        lsPIDParams.Add(oPPN)
                    Next

                Case "tpWater"
                    For Each itm As ListViewItem In lvParametr_water.CheckedItems
                        Dim oPPN As PIDParamName
                        oPPN.iPID = itm.SubItems(0).Text
                        oPPN.sParamName = itm.SubItems(1).Text
                        lsPIDParams.Add(oPPN)
                    Next
            End Select
        Next

        If strBHs.Count = 1 AndAlso lsPIDParams.Count > 1 Then
            chbSeparate.Enabled = False
        Else
            chbSeparate.Enabled = True
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Mirrors the soil selection handler, so a selection in any list recounts all three tabs.
    ''' </summary>
    Private Sub lvParametr_water_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvParametr_water.SelectedIndexChanged

        If bUserFixParam Then
            chFixParam.CheckState = CheckState.Unchecked

            If strBHs.Count > 1 Then
                Dim byTabsAP As Byte = 0
                For Each tabP As TabPage In tcParameter.TabPages
                    Select Case tabP.Name
                        Case "tpAir"
                            If lvParametr.SelectedItems.Count > 0 Then byTabsAP += 1
                        Case "tpSoil"
                            If lvParametr_soil.SelectedItems.Count > 0 Then byTabsAP += 1
                        Case "tpWater"
                            If lvParametr_water.SelectedItems.Count > 0 Then byTabsAP += 1
                    End Select
                Next

                If byTabsAP = 1 Then
                    chbSeparate.Enabled = True
                ElseIf byTabsAP > 1 Then
                    chbSeparate.Enabled = False
                End If
            End If
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        If bEditMode Then

            ' An empty (DBNull) cell is not edited: the user is warned and bEmptyValue makes
            ' CellEndEdit put DBNull back.
            If IsDBNull(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                MsgBox(locRM.GetString("sMsg12_fBHinfo"), MsgBoxStyle.Exclamation, locRM.GetString("sMsgTitle_fBHinfo"))
                bEmptyValue = True
            Else
                ' Appends a log row holding the SID from column 0, the column name, the old value,
                ' a timestamp and the cell's row and column indexes; myNew stays blank until the
                ' edit ends.
                Dim dtRowNew As DataRow = dtPuvodHodn.NewRow
                dtRowNew("SID") = DataGridView1.Rows(e.RowIndex).Cells(0).Value
                dtRowNew("Parameter") = DataGridView1.Columns(e.ColumnIndex).Name
                dtRowNew("Old") = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                dtRowNew("myNew") = ""
                dtRowNew("myDate") = Format(Now(), "yyyy-MM-dd HH:mm:ss")
                dtRowNew("Icko") = e.RowIndex
                dtRowNew("Jcko") = e.ColumnIndex
                dtPuvodHodn.Rows.Add(dtRowNew)
                bEmptyValue = False
            End If
        End If

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If bEditMode Then
            If Not bEmptyValue Then
                ' Assumes the last row of dtPuvodHodn is the one CellBeginEdit added for this same
                ' cell, so the two events must stay paired.
                dtPuvodHodn.Rows.Item(dtPuvodHodn.Rows.Count - 1)("myNew") = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                Try
                    ' Unbinding and clearing the grid, then binding dtEditTable again, redraws it
                    ' from the table; any error from the clearing is ignored.
                    DataGridView1.DataSource = Nothing
                    DataGridView1.Columns.Clear()
                    DataGridView1.Rows.Clear()
                Catch ex As Exception
                End Try
                DataGridView1.DataSource = dtEditTable
                ' After rebinding, the first three columns are made read-only again, so only value
                ' columns can be edited.
                DataGridView1.Columns(0).ReadOnly = True
                DataGridView1.Columns(1).ReadOnly = True
                DataGridView1.Columns(2).ReadOnly = True

                ' The graph is rebuilt from dtEditTable so that it shows the edited value.
                CreateGraphPar(zg1, dtEditTable, False)
                SetSize(zg1)
            Else
                ' Puts back the empty value the user tried to edit.
                DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            End If
        End If
    End Sub

    Private Sub tsbExportI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExportI.Click
        ' Exporting leaves edit mode, so grid edits stop being logged.
        bEditMode = False

        'Zjistit jaká data se mají ukládat:
        Dim dtSaveTable As New DataTable
        ' One entry in strBHs and a specific depth (not "All") takes this branch; any tab with
        ' checked items leads to CreateTab_OP_1N.
        If strBHs.Count = 1 And Not cbDepth.SelectedItem = LocRM.GetString("All") Then
            'Podle zaskrtnutých OP ZOO
            Dim byTabsAP As Byte = 0

            For Each tabP As TabPage In tcParameter.TabPages

                Select Case tabP.Name

                    Case "tpAir"
                        If lvParametr.CheckedItems.Count > 0 Then byTabsAP += 1

                    Case "tpSoil"
                        If lvParametr_soil.CheckedItems.Count > 0 Then byTabsAP += 1

                    Case "tpWater"
                        If lvParametr_water.CheckedItems.Count > 0 Then byTabsAP += 1

                End Select

            Next

            If byTabsAP > 0 Then dtSaveTable = CreateTab_OP_1N()
        ElseIf strBHs.Count > 1 Or cbDepth.SelectedItem = LocRM.GetString("All") Then

            ' Here each tab adds 1 for having checked items and 1 more when its list shows
            ' checkboxes. Example: one tab with checkboxes and two checked items gives 2, so
            ' CreateTab_OP_MN is used; a list with no checkboxes and one checked item gives 1, so
            ' CreateTab_OP_M1 is used. A total of 0 leaves the table empty, and nothing is
            ' exported.
            Dim byTabsAP As Byte = 0

            For Each tabP As TabPage In tcParameter.TabPages

                Select Case tabP.Name

                    Case "tpAir"
                        If lvParametr.CheckedItems.Count > 0 Then byTabsAP += 1
                        If lvParametr.CheckBoxes = True Then byTabsAP += 1

                    Case "tpSoil"
                        If lvParametr_soil.CheckedItems.Count > 0 Then byTabsAP += 1
                        If lvParametr_soil.CheckBoxes = True Then byTabsAP += 1

                    Case "tpWater"
                        If lvParametr_water.CheckedItems.Count > 0 Then byTabsAP += 1
                        If lvParametr_water.CheckBoxes = True Then byTabsAP += 1

                End Select

            Next

            If byTabsAP = 1 Then
                dtSaveTable = CreateTab_OP_M1()

            ElseIf byTabsAP > 1 Then
                dtSaveTable = CreateTab_OP_MN()

            End If
        End If

        'export
        If Not IsNothing(dtSaveTable) AndAlso dtSaveTable.Rows.Count > 0 Then
            ' The save dialog offers only .txt files.
            SaveFileDialog1.Filter = "Text File (*.txt)|*.txt"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim oRadka As String = ""
                ' Passing False overwrites an existing file instead of appending to it.
                Dim oStreamWriter As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(SaveFileDialog1.FileName, False)
                ' The header row joins the column names with tabs; the trailing tab is then cut
                ' off by taking all but the last character.
                For i1 As Integer = 0 To dtSaveTable.Columns.Count - 1
                    oRadka = oRadka & dtSaveTable.Columns(i1).ColumnName & "" & vbTab
                Next
                oRadka = Strings.Left(oRadka, Len(oRadka) - 1)
                oStreamWriter.WriteLine(oRadka)

                For i2 As Integer = 0 To dtSaveTable.Rows.Count - 1
                    oRadka = ""
                    For j1 As Integer = 0 To dtSaveTable.Columns.Count - 1
                        ' Appending "" makes each cell value into text before the tab is added; as
                        ' with the header, the last tab is trimmed.
                        oRadka += dtSaveTable.Rows(i2).Item(j1) & "" & vbTab
                    Next
                    oRadka = Strings.Left(oRadka, Len(oRadka) - 1)
                    oStreamWriter.WriteLine(oRadka)
                Next
                oStreamWriter.Close()
            End If

        End If

    End Sub

End Class
