' Opens the editor dialogs for each monitoring type from the map form's menu and then refreshes
' what the map shows for the areas those editors changed. Each handler first requires
' CheckAndUpdateMySQLConnection(conn) to succeed and the user's role to be in an allowed list,
' then shows its editor modally and reads back the area and monitoring pairs the editor reports in
' AreasEdited. A pair whose "area | monitoring" text appears in a legend row has that row's map
' layer and legend entry removed, and the pair is then reselected in tsComboArea and
' tsComboMonitor with tsComboArea_SelectedIndexChanged run directly. If edits were reported but
' none matched a legend row, the current area selection is cleared and restored instead. All
' handlers share lvLegend, AxMap1, the two combo boxes and the fields sLastArea and
' sLastMonitoring.
Imports MapWinGIS
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Data.Common

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

#Region "Var"

#End Region
#Region "Add to map"
#Region "Seismic monitoring"

    ''' <summary>
    ''' Menu handler for the seismic editor. The role test lowercases UserRole, so it is
    ''' case-insensitive, and it uses Or rather than OrElse, so every comparison is evaluated. A
    ''' role outside the six listed gets no dialog and no map change.
    ''' </summary>
    Private Sub tsmiSeismicMonitor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiSeismicMonitor.Click
        'Check connection to MySQL
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub
        'Show dialog
        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then
            Dim f As New fSeismicEdit
            ' ShowDialog blocks until the editor closes, and its DialogResult is not checked, so
            ' AreasEdited is read the same way after a cancel as after a save.
            f.ShowDialog()
            'Find edited areas
            Dim AreasEdited = f.AreasEdited
            Dim bFound As Boolean = False
            'Delete doubles
            AreasEdited = AreasEdited.Distinct.ToList
            ' Distinct relies on the default equality of the element type, so only entries equal
            ' under that comparison collapse into one. Each remaining entry is used as a pair:
            ' index 0 is the area name and index 1 the monitoring name.
            If AreasEdited.Count > 0 Then
                For Each nArea In AreasEdited
                    For Each lvItem As ListViewItem In lvLegend.Items
                        ' Matching is by substring on the second legend column. For the pair
                        ' ("North", "S1") the search text is "North | S1", which matches any label
                        ' containing it, so one pair can remove and reselect more than one legend
                        ' row.
                        If lvItem.SubItems(1).Text.Contains(nArea(0) & " | " & nArea(1)) Then
                            ' Both combo boxes are cleared first, so the area assignment below is
                            ' a real change of selection rather than setting an item that is
                            ' already selected.
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lvItem.Selected = True
                            ' The third legend column holds the map layer handle as text, which is
                            ' passed to RemoveLayer. The legend row is removed right after its
                            ' layer, so the list and the map keep the same set of layers.
                            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            ' The remembered area and monitoring are cleared before reselecting,
                            ' so the code that runs on the reselection starts with no previous
                            ' values.
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = nArea(0)
                            ' The selection handler is called directly after the assignment, so
                            ' its work is finished before tsComboMonitor is searched for the
                            ' monitoring name in the next loop.
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            ' The monitoring name is selected only if tsComboMonitor lists it
                            ' after the area handler has run. If it is absent, the combo stays
                            ' unselected. There is no Exit For, so the whole list is always
                            ' scanned.
                            For i = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = nArea(1) Then
                                    tsComboMonitor.SelectedItem = nArea(1)
                                End If
                            Next
                            bFound = True
                        End If
                    Next
                Next
            Else
                ' An empty AreasEdited means the editor reported no changes, so bFound is set True
                ' only to skip the fallback refresh below.
                bFound = True
            End If
            ' The fallback runs only when edits were reported but no legend row matched any of
            ' them. For example, AreasEdited holds ("North", "S1") and no legend label contains
            ' "North | S1". The current selection is then refreshed instead, if an area is
            ' selected.
            If bFound = False Then
                If Not IsNothing(tsComboArea.SelectedItem) Then
                    Dim tsComboAreaItem As String = tsComboArea.SelectedItem
                    Dim tsComboSeismicItem As String = ""
                    If Not IsNothing(tsComboMonitor.SelectedItem) Then tsComboSeismicItem = tsComboMonitor.SelectedItem
                    ' Setting SelectedIndex to -1 and then restoring the same item forces a
                    ' selection change, so the area handlers run again for an area that was
                    ' already chosen.
                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = tsComboAreaItem
                    ' An empty saved string means no monitoring was selected before, so none is
                    ' restored.
                    If Not tsComboSeismicItem = "" Then tsComboMonitor.SelectedItem = tsComboSeismicItem
                End If
            End If
        End If
    End Sub

#End Region
#Region "Dilatometry"

    ''' <summary>
    ''' Same flow as the seismic handler, with fDilatoEdit as the editor and the same six allowed
    ''' roles. The map refresh depends only on the pairs the editor returns, not on which editor
    ''' produced them.
    ''' </summary>
    Private Sub tsmiDilatometry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiDilatometry.Click
        'Check connection to MySQL
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub
        'Show dialog
        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then
            Dim f As New fDilatoEdit
            f.ShowDialog()
            'Find edited areas
            Dim AreasEdited = f.AreasEdited
            Dim bFound As Boolean = False
            'Delete doubles
            AreasEdited = AreasEdited.Distinct.ToList
            ' Each reported pair is checked against every legend row, so the work is pairs times
            ' legend rows. For two pairs and five legend rows, ten label comparisons are made.
            If AreasEdited.Count > 0 Then
                For Each nArea In AreasEdited
                    For Each lvItem As ListViewItem In lvLegend.Items
                        If lvItem.SubItems(1).Text.Contains(nArea(0) & " | " & nArea(1)) Then
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lvItem.Selected = True
                            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            ' The area is reselected by its name from the pair. If tsComboArea
                            ' does not list that name, SelectedItem stays Nothing after the
                            ' earlier clearing, and the direct handler call below still runs.
                            tsComboArea.SelectedItem = nArea(0)
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = nArea(1) Then
                                    tsComboMonitor.SelectedItem = nArea(1)
                                End If
                            Next
                            bFound = True
                        End If
                    Next
                Next
            Else
                bFound = True
            End If
            If bFound = False Then
                If Not IsNothing(tsComboArea.SelectedItem) Then
                    Dim tsComboAreaItem As String = tsComboArea.SelectedItem
                    Dim tsComboSeismicItem As String = ""
                    If Not IsNothing(tsComboMonitor.SelectedItem) Then tsComboSeismicItem = tsComboMonitor.SelectedItem
                    ' The clear-and-restore cycle requires tsComboAreaItem to still be in the
                    ' combo's list, otherwise the area stays unselected.
                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = tsComboAreaItem
                    If Not tsComboSeismicItem = "" Then tsComboMonitor.SelectedItem = tsComboSeismicItem
                End If
            End If
        End If
    End Sub

#End Region
#Region "Deformometry"
    ''' <summary>
    ''' Deformometry editor handler. Its role list, refresh loop and fallback are the same as the
    ''' seismic handler's, with fDeformoEdit supplying AreasEdited.
    ''' </summary>
    Private Sub tsmiDeformometry_Click(sender As Object, e As EventArgs) Handles tsmiDeformometry.Click
        'Check connection to MySQL
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub
        'Show dialog
        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then
            Dim f As New fDeformoEdit
            f.ShowDialog()
            'Find edited areas
            Dim AreasEdited = f.AreasEdited
            Dim bFound As Boolean = False
            'Delete doubles
            AreasEdited = AreasEdited.Distinct.ToList
            If AreasEdited.Count > 0 Then
                For Each nArea In AreasEdited
                    For Each lvItem As ListViewItem In lvLegend.Items
                        ' A pair selects the legend row only when its area and monitoring names
                        ' appear together, joined by " | ", in the second column.
                        If lvItem.SubItems(1).Text.Contains(nArea(0) & " | " & nArea(1)) Then
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lvItem.Selected = True
                            ' SelectedItems(0) is the first selected legend row in list order,
                            ' taken just after lvItem is marked selected.
                            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = nArea(0)
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = nArea(1) Then
                                    tsComboMonitor.SelectedItem = nArea(1)
                                End If
                            Next
                            bFound = True
                        End If
                    Next
                Next
            Else
                bFound = True
            End If
            If bFound = False Then
                If Not IsNothing(tsComboArea.SelectedItem) Then
                    Dim tsComboAreaItem As String = tsComboArea.SelectedItem
                    Dim tsComboSeismicItem As String = ""
                    If Not IsNothing(tsComboMonitor.SelectedItem) Then tsComboSeismicItem = tsComboMonitor.SelectedItem
                    ' Restoring the saved area reruns the area logic with the same choice, so a
                    ' layer edited without a legend entry can be rebuilt for the area on screen.
                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = tsComboAreaItem
                    If Not tsComboSeismicItem = "" Then tsComboMonitor.SelectedItem = tsComboSeismicItem
                End If
            End If
        End If
    End Sub
#End Region
#Region "Document points"
    ''' <summary>
    ''' Document points handler. Unlike the other editors, fDocuLorralinEdit is built with
    ''' constructor arguments: two empty strings and the same numeric value twice. The refresh logic
    ''' after the dialog matches the other handlers.
    ''' </summary>
    Private Sub tsmiDocuPnts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiDocuPnts.Click
        'Check connection to MySQL
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub
        'Show dialog
        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then
            Dim f As New fDocuLorralinEdit("", "", -1.0E+20, -1.0E+20)
            f.ShowDialog()
            'Find edited areas
            Dim AreasEdited = f.AreasEdited
            Dim bFound As Boolean = False
            'Delete doubles
            AreasEdited = AreasEdited.Distinct.ToList
            If AreasEdited.Count > 0 Then
                For Each nArea In AreasEdited
                    For Each lvItem As ListViewItem In lvLegend.Items
                        If lvItem.SubItems(1).Text.Contains(nArea(0) & " | " & nArea(1)) Then
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lvItem.Selected = True
                            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = nArea(0)
                            ' The direct call refills tsComboMonitor for the reselected area
                            ' before the loop below searches it.
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = nArea(1) Then
                                    tsComboMonitor.SelectedItem = nArea(1)
                                    ' This handler stops at the first monitoring entry whose text
                                    ' equals the pair's name, while the other handlers keep
                                    ' scanning. The selection ends the same way, because every
                                    ' match sets the same value.
                                    Exit For
                                End If
                            Next
                            bFound = True
                        End If
                    Next
                Next
            Else
                bFound = True
            End If
            ' With no matching legend row, the document points editor's changes are applied by
            ' re-triggering the current area and monitoring selection.
            If bFound = False Then
                If Not IsNothing(tsComboArea.SelectedItem) Then
                    Dim tsComboAreaItem As String = tsComboArea.SelectedItem
                    Dim tsComboSeismicItem As String = ""
                    If Not IsNothing(tsComboMonitor.SelectedItem) Then tsComboSeismicItem = tsComboMonitor.SelectedItem
                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = tsComboAreaItem
                    If Not tsComboSeismicItem = "" Then tsComboMonitor.SelectedItem = tsComboSeismicItem
                End If
            End If
        End If
    End Sub
#End Region
#Region "Tilt measurement"

    ''' <summary>
    ''' Tilt measurement editor handler, with fTiltEdit and the same six allowed roles as the
    ''' seismic handler.
    ''' </summary>
    Private Sub tsmiTiltMeas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiTiltMeas.Click
        'Check connection to MySQL
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub
        'Show dialog
        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then
            Dim f As New fTiltEdit
            f.ShowDialog()
            'Find edited areas
            Dim AreasEdited = f.AreasEdited
            Dim bFound As Boolean = False
            'Delete doubles
            AreasEdited = AreasEdited.Distinct.ToList
            If AreasEdited.Count > 0 Then
                For Each nArea In AreasEdited
                    For Each lvItem As ListViewItem In lvLegend.Items
                        If lvItem.SubItems(1).Text.Contains(nArea(0) & " | " & nArea(1)) Then
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lvItem.Selected = True
                            ' The layer is removed before its legend row, while the row is still
                            ' selected and its handle can be read from it.
                            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = nArea(0)
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = nArea(1) Then
                                    tsComboMonitor.SelectedItem = nArea(1)
                                End If
                            Next
                            ' bFound records that at least one reported pair matched a legend row.
                            ' Once set, it stays True for the rest of both loops and blocks the
                            ' fallback.
                            bFound = True
                        End If
                    Next
                Next
            Else
                bFound = True
            End If
            If bFound = False Then
                If Not IsNothing(tsComboArea.SelectedItem) Then
                    Dim tsComboAreaItem As String = tsComboArea.SelectedItem
                    Dim tsComboSeismicItem As String = ""
                    If Not IsNothing(tsComboMonitor.SelectedItem) Then tsComboSeismicItem = tsComboMonitor.SelectedItem
                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = tsComboAreaItem
                    If Not tsComboSeismicItem = "" Then tsComboMonitor.SelectedItem = tsComboSeismicItem
                End If
            End If
        End If
    End Sub

#End Region
#Region "Dynamo measurement"

    ''' <summary>
    ''' Dynamo measurement editor handler. It follows the same connection check, role check, modal
    ''' dialog and refresh sequence, with fDynamoEdit supplying the edited pairs.
    ''' </summary>
    Private Sub tsmiDynaMeas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiDynaMeas.Click
        'Check connection to MySQL
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub
        'Show dialog
        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then
            Dim f As New fDynamoEdit
            f.ShowDialog()
            'Find edited areas
            Dim AreasEdited = f.AreasEdited
            Dim bFound As Boolean = False
            'Delete doubles
            AreasEdited = AreasEdited.Distinct.ToList
            If AreasEdited.Count > 0 Then
                For Each nArea In AreasEdited
                    For Each lvItem As ListViewItem In lvLegend.Items
                        If lvItem.SubItems(1).Text.Contains(nArea(0) & " | " & nArea(1)) Then
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lvItem.Selected = True
                            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = nArea(0)
                            ' Reselecting the area and calling its handler comes before the
                            ' monitoring selection, because tsComboMonitor is searched only after
                            ' the handler runs.
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = nArea(1) Then
                                    tsComboMonitor.SelectedItem = nArea(1)
                                End If
                            Next
                            bFound = True
                        End If
                    Next
                Next
            Else
                bFound = True
            End If
            If bFound = False Then
                If Not IsNothing(tsComboArea.SelectedItem) Then
                    Dim tsComboAreaItem As String = tsComboArea.SelectedItem
                    Dim tsComboSeismicItem As String = ""
                    If Not IsNothing(tsComboMonitor.SelectedItem) Then tsComboSeismicItem = tsComboMonitor.SelectedItem
                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = tsComboAreaItem
                    ' The variable is named tsComboSeismicItem in every handler, but here it holds
                    ' the selected dynamo monitoring name.
                    If Not tsComboSeismicItem = "" Then tsComboMonitor.SelectedItem = tsComboSeismicItem
                End If
            End If
        End If
    End Sub
#End Region
#Region "Geodetic measurement"

    ''' <summary>
    ''' Geodetic measurement handler. Its role list is narrower than the others: only master,
    ''' supervizor, localadmin and surveyor open fSurveyEdit, so geologist and geophysicist users
    ''' get no dialog here.
    ''' </summary>
    Private Sub tsmiGeodezie_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiGeodezie.Click
        'Check connection to MySQL
        If CheckAndUpdateMySQLConnection(conn) = False Then Exit Sub
        'Show dialog
        If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "surveyor" Then
            Dim f As New fSurveyEdit
            f.ShowDialog()
            'Find edited areas
            Dim AreasEdited = f.AreasEdited
            Dim bFound As Boolean = False
            'Delete doubles
            AreasEdited = AreasEdited.Distinct.ToList
            If AreasEdited.Count > 0 Then
                For Each nArea In AreasEdited
                    For Each lvItem As ListViewItem In lvLegend.Items
                        ' Survey edits use the same "area | monitoring" label match, so geodetic
                        ' layers are found in the legend the same way as the other monitoring
                        ' types.
                        If lvItem.SubItems(1).Text.Contains(nArea(0) & " | " & nArea(1)) Then
                            tsComboArea.SelectedItem = Nothing
                            tsComboMonitor.SelectedItem = Nothing
                            lvItem.Selected = True
                            AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                            lvLegend.Items.Remove(lvLegend.SelectedItems(0))
                            sLastArea = ""
                            sLastMonitoring = ""
                            tsComboArea.SelectedItem = nArea(0)
                            Call tsComboArea_SelectedIndexChanged(tsComboArea, System.EventArgs.Empty)
                            For i = 0 To tsComboMonitor.Items.Count - 1
                                If tsComboMonitor.Items(i).ToString = nArea(1) Then
                                    tsComboMonitor.SelectedItem = nArea(1)
                                End If
                            Next
                            bFound = True
                        End If
                    Next
                Next
            Else
                bFound = True
            End If
            ' If the survey editor reported pairs that have no legend row, the currently chosen
            ' area is re-triggered so its display is rebuilt.
            If bFound = False Then
                If Not IsNothing(tsComboArea.SelectedItem) Then
                    Dim tsComboAreaItem As String = tsComboArea.SelectedItem
                    Dim tsComboSeismicItem As String = ""
                    If Not IsNothing(tsComboMonitor.SelectedItem) Then tsComboSeismicItem = tsComboMonitor.SelectedItem
                    tsComboArea.SelectedIndex = -1
                    tsComboArea.SelectedItem = tsComboAreaItem
                    If Not tsComboSeismicItem = "" Then tsComboMonitor.SelectedItem = tsComboSeismicItem
                End If
            End If
        End If
    End Sub
#End Region
#End Region

End Class
