' Handles the map form's layer context menu and its data menu. It shows a shapefile layer's
' attributes, removes a layer with its legend row, WMS record and scale picture box, and opens the
' dialogs for importing data and documents and for editing objects, GWL heights, monitoring types,
' authors, recipients and documents. The legend list view links these parts: column 0 holds a
' running index, column 1 the display name ("area | monitor" or "WMS | name"), and column 2 the
' AxMap1 layer handle. Each handler that opens a database dialog first calls
' CheckAndUpdateMySQLConnection and returns when it gives False. After objects or monitoring types
' are edited, the handlers reset the shared area and monitor state: the combo selections,
' sLastArea and sLastMonitoring, the monitor combo items and the menu items that depend on the
' user's role.
Imports MapWinGIS
Imports MySql.Data.MySqlClient
Imports System.IO
Imports esymon.gPubSubs
Imports esymon.PublicSubsFcsVars
Imports System.Runtime.InteropServices
Imports System.Net.NetworkInformation

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' otevře malé okno pro zobrazení dat příslušné vrstvy
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmiAttrTab_Click(sender As Object, e As EventArgs) Handles cmiAttrTab.Click
        ' Reads the layer handle as text from legend column 2 of the first selected row and
        ' converts it to Integer.
        Dim iIDlr As Integer = lvLegend.SelectedItems(0).SubItems(2).Text
        Dim lyr As Shapefile

        ' If the handle does not give a shapefile, lyr stays Nothing and the handler does nothing.
        lyr = AxMap1.Shapefile(iIDlr)
        If Not lyr Is Nothing Then
            Dim dtAttr As New DataTable
            ' Builds one DataColumn per shapefile field, in field order, so DataRow index j below
            ' matches field index j.
            For i = 0 To lyr.Table.NumFields - 1
                Dim iType As FieldType = lyr.Table.Field(i).Type
                Dim dc As New DataColumn
                dc.ColumnName = lyr.Table.Field(i).Name
                ' String fields stay text and numeric fields become Double columns. Other field
                ' types keep their own values in an Object column.
                If iType = FieldType.STRING_FIELD Then
                    dc.DataType = System.Type.GetType("System.String")
                ElseIf iType = FieldType.INTEGER_FIELD Or iType = FieldType.DOUBLE_FIELD Then
                    ' Integer fields also go into Double columns, so a stored 5 appears in the
                    ' table as 5.0.
                    dc.DataType = System.Type.GetType("System.Double")
                Else
                    dc.DataType = System.Type.GetType("System.Object")
                End If
                dtAttr.Columns.Add(dc)
            Next

            ' CellValue takes the field index first and the row index second, so j picks the
            ' column and i the shape row.
            For i = 0 To lyr.Table.NumRows - 1
                Dim dr As DataRow = dtAttr.NewRow
                For j = 0 To lyr.Table.NumFields - 1
                    dr(j) = lyr.Table.CellValue(j, i)
                Next
                dtAttr.Rows.Add(dr)
            Next

            Dim fVWtbmini As New fViewTable_mini(dtAttr)
            ' The table window is modal, so the handler waits here until it is closed.
            fVWtbmini.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' odebere vrstvu z mapy
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmiRemLyr_Click(sender As Object, e As EventArgs) Handles cmiRemLyr.Click
        Dim lvFromLegend As ListViewItem
        ' Removes the layer by the handle text in column 2, using only the first selected legend
        ' row.
        AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
        ' The removed legend row is kept in lvFromLegend because its name in column 1 is still
        ' needed below.
        lvFromLegend = lvLegend.SelectedItems(0) 'v případě více položek?
        lvLegend.Items.Remove(lvFromLegend)
        Dim iCount As Integer = 0

#Region "REMOVE LAYER - FIND LAYER IN WMS DATATABLE AND UPDATE"
        ' Renumbers legend column 0 from 0 after the removal, so three remaining rows become 0, 1,
        ' 2 with no gap.
        For Each fromLegend As ListViewItem In lvLegend.Items
            fromLegend.SubItems(0).Text = iCount
            iCount = iCount + 1
        Next

        ' If the removed layer is the one named after the current combo pair, such as "A | B" for
        ' area A and monitor B, both combos are cleared so that layer is not treated as still
        ' selected.
        If lvFromLegend.SubItems(1).Text = tsComboArea.SelectedItem & " | " & tsComboMonitor.SelectedItem Then
            tsComboArea.SelectedItem = Nothing
            tsComboMonitor.SelectedItem = Nothing
        End If

        Dim sNazev As String = lvFromLegend.SubItems(1).Text
        If sNazev.Contains("WMS |") Then
            ' Substring(6) drops the six characters of the "WMS | " prefix, so "WMS | Base" gives
            ' "Base", which is compared with the WMS combo and the stored WMS list.
            If cbWMS.SelectedItem = sNazev.Substring(6, sNazev.Length - 6) Then
                cbWMS.SelectedItem = Nothing
            End If
            ' SingleOrDefault expects at most one lWMS_used entry with that name; the record found
            ' is then taken out of the list of WMS layers in use.
            Dim WMSfrmLW As WMS_used = lWMS_used.SingleOrDefault(Function(s) s.sName = lvFromLegend.SubItems(1).Text.Substring(6, lvFromLegend.SubItems(1).Text.Length - 6))
            If Not WMSfrmLW.iWID = Nothing Then
                lWMS_used.Remove(WMSfrmLW)
            End If
        End If
#End Region

        Dim pboxCntrl As PictureBox
        ' Finds scale picture boxes whose Tag holds a file path as its first element; the file
        ' name without extension, with its last "scale" turned into "proxy", must equal the
        ' removed layer's name.
        For Each pboxCntrl In Me.Controls.OfType(Of PictureBox)
            If pboxCntrl.Name.Contains("scale") Then
                If Not IsNothing(pboxCntrl.Tag) Then
                    Dim sProxy As String = Path.GetFileNameWithoutExtension(pboxCntrl.Tag(0))
                    If ReplaceLastOccurrence(sProxy, "scale", "proxy") = lvFromLegend.SubItems(1).Text Then
                        Me.Controls.Remove(pboxCntrl)
                        ' Only the first matching picture box is removed.
                        Exit For
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' slouží k importu dat 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiImportData_Click(sender As Object, e As EventArgs) Handles tsmiImportData.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        ' The file name is cleared so the dialog does not offer the previous selection.
        OpenFileDialog1.Filter = "ASCII Files (*.txt;*.csv)|*.txt;*.csv"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            ' The options dialog gets the chosen file and Tab as its delimiter argument.
            Dim fASCIIopt As New fASCIIDataImportOption(OpenFileDialog1.FileName, ControlChars.Tab)
            If fASCIIopt.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The finishing dialog gets dtImportText only after the options dialog returned
                ' OK; cancelling either dialog ends the import without the success message.
                Dim IDI As New fASCIIDataImportFin(dtImportText)
                If IDI.ShowDialog = DialogResult.OK Then
                    MsgBox("Data import completed successfully.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "eSymon")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' slouží k importu dat pomocí schránky
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiImportClipboard_Click(sender As Object, e As EventArgs) Handles tsmiImportClipboard.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        ' The clipboard path passes Nothing instead of a table to the same finishing dialog used
        ' by the file import.
        Dim fADIF As New fASCIIDataImportFin(Nothing)
        If fADIF.ShowDialog = DialogResult.OK Then
            MsgBox("Data import completed successfully.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "eSymon")
        End If
    End Sub

    ''' <summary>
    ''' slouží k importu dokumentů
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiImportDocs_Click(sender As Object, e As EventArgs) Handles tsmiImportDocs.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        ' The documents dialog opens with empty strings and Nothing, so no area, monitor or
        ' context is set in advance.
        Dim fADoc As New fAddDocs("", "", Nothing)
        fADoc.ShowDialog()
    End Sub

    ''' <summary>
    ''' slouží k editaci objektů
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiEditObj_Click(sender As Object, e As EventArgs) Handles tsmiEditObj.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        ' The object editor is modal; AreasEdited is read only after it closes.
        Dim fAddObjs As New fAdd_Object(-999)
        fAddObjs.ShowDialog()

#Region "CHECK EDITED AREAS"
        ' Each entry is a string pair: index 0 is the area and index 1 is the monitoring type,
        ' matching the "area | monitor" legend names.
        Dim lEditedAreas As List(Of List(Of String))
        lEditedAreas = fAddObjs.AreasEdited
        Dim bReturn As Boolean = False
        ' Distinct compares the inner lists by reference, so two separate lists with the same
        ' strings both stay.
        lEditedAreas = lEditedAreas.Distinct.ToList
        If lEditedAreas.Count > 0 Then
            For Each aie In lEditedAreas
                For Each itm As ListViewItem In lvLegend.Items
                    ' For each edited pair shown in the legend, the layer is removed and the pair
                    ' is selected again in the combos, so the layer can be built from the edited
                    ' data.
                    If itm.SubItems(1).Text.Contains(aie(0) & " | " & aie(1)) Then
                        tsComboArea.SelectedItem = Nothing
                        tsComboMonitor.SelectedItem = Nothing
                        itm.Selected = True
                        ' Selecting the row makes it one of SelectedItems; the removal takes the
                        ' layer handle of SelectedItems(0).
                        AxMap1.RemoveLayer(lvLegend.SelectedItems(0).SubItems(2).Text)
                        Dim lvFromLegend As ListViewItem = lvLegend.SelectedItems(0)
                        lvLegend.Items.Remove(lvFromLegend)

                        ' Clearing the last area and monitoring values means the reselection below
                        ' is not treated as the same choice as before.
                        sLastArea = ""
                        sLastMonitoring = ""

                        ' The area is selected again only if it is still an item of the combo; the
                        ' monitor loop below follows the same rule.
                        For i = 0 To tsComboArea.Items.Count - 1
                            If tsComboArea.Items(i).ToString = aie(0) Then
                                tsComboArea.SelectedItem = aie(0)
                                Exit For
                            End If
                        Next

                        For i = 0 To tsComboMonitor.Items.Count - 1
                            If tsComboMonitor.Items(i).ToString = aie(1) Then
                                tsComboMonitor.SelectedItem = aie(1)
                                Exit For
                            End If
                        Next
                        bReturn = True
                    End If
                Next
            Next
        Else
            ' With no edited areas there is nothing to refresh, so the reselection step below is
            ' skipped.
            bReturn = True
        End If
        ' bReturn stays False only when areas were edited but none of them is shown in the legend;
        ' then the current area is deselected and selected again.
        If bReturn = False Then
            If IsNothing(tsComboArea.SelectedItem) = False Then
                Dim sSelectedArea As String = tsComboArea.SelectedItem
                Dim sSelectedMonitor As String = ""
                If IsNothing(tsComboMonitor.SelectedItem) = False Then
                    sSelectedMonitor = tsComboMonitor.SelectedItem
                End If
                ' Setting the index to -1 before selecting the same area makes the combo see a
                ' change; otherwise setting the same item again would do nothing.
                tsComboArea.SelectedIndex = -1
                tsComboArea.SelectedItem = sSelectedArea
                If sSelectedMonitor <> "" Then
                    tsComboMonitor.SelectedItem = sSelectedMonitor
                End If
            End If
        End If
#End Region

    End Sub

    ''' <summary>
    ''' slouží k aktualizaci absolutních výšek GWL v databázi
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiRecalcGWL_Click(sender As Object, e As EventArgs) Handles tsmiRecalcGWL.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        ' fAbsGWL is modal, so the handler returns only after the GWL recalculation dialog closes.
        Dim fAbsGWLform As New fAbsGWL
        fAbsGWLform.ShowDialog()
    End Sub

    ''' <summary>
    ''' slouží k nastavení typů monitoringu pro jednotlivé plochy
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiEditTyOfMon_Click(sender As Object, e As EventArgs) Handles tsmiEditTyOfMon.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        Dim fTypMon As fAdd_TypMon

        ' The monitoring types editor runs in "TypMon" mode, with the selected area or an empty
        ' string when no area is chosen.
        If IsNothing(tsComboArea.SelectedItem) Then
            fTypMon = New fAdd_TypMon("", "TypMon")
        Else
            fTypMon = New fAdd_TypMon(tsComboArea.SelectedItem.ToString, "TypMon")
        End If

        fTypMon.ShowDialog()

        ' Without a selected area there is no monitor combo or menu to rebuild, so the handler
        ' stops after the dialog.
        If IsNothing(tsComboArea.SelectedItem) Then
            Exit Sub
        End If

        Dim AreasEdited As New List(Of String)
        AreasEdited = fTypMon.AreasEdited
        AreasEdited = AreasEdited.Distinct.ToList
        ' The reload below runs only when the currently selected area is among the areas the
        ' dialog changed.
        If AreasEdited.Contains(tsComboArea.SelectedItem) = False Then
            Exit Sub
        End If

        Dim sqTypMon As String = "SELECT Type FROM Objects_pnts WHERE Area=@area AND Lat_dec is not null AND Lon_dec is not null GROUP BY Type;"

        ' The view name is per user and put in backticks; backticks inside the user name are
        ' doubled, so the user "a`b" gives `vTypMon_a``b`.
        Dim sTypMonView As String = "`vTypMon_" & UserName.Replace("`", "``") & "`"
        ' The LEFT JOIN keeps every monitoring type of the area, with NumObjs 0 for types that
        ' have no objects yet.
        sqTypMon = "SELECT DISTINCT TID, myType, " & sTypMonView & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs, ShapeType FROM " & sTypMonView & " LEFT JOIN Objects_pnts ON " & sTypMonView & ".myType = Objects_pnts.Type AND " & sTypMonView & ".Area = Objects_pnts.Area " +
            "WHERE " & sTypMonView & ".Area = @area GROUP BY TID, myType, " & sTypMonView & ".Area, FormWrite, FormRead ORDER BY TID;"
        dtTypMon = New DataTable
        Dim daTypMon As New MySqlDataAdapter(sqTypMon, conn)
        ' The @area parameter takes its value from AreaName, not from the combo text.
        daTypMon.SelectCommand.Parameters.AddWithValue("@area", AreaName)
        daTypMon.Fill(dtTypMon)

        Dim sMonitoring As String = ""
        If Not IsNothing(tsComboMonitor.SelectedItem) Then
            sMonitoring = tsComboMonitor.SelectedItem
        End If
        ' The previous monitor is stored in sMonitoring before the combo is cleared, so it can be
        ' selected again after the reload.
        tsComboMonitor.SelectedItem = Nothing
        tsComboMonitor.Items.Clear()

        ' Only types with at least one object go into the monitor combo; a type with NumObjs 0
        ' stays out.
        Dim drArr() As DataRow = dtTypMon.Select("NumObjs > 0")
        For i = 0 To drArr.Count - 1
            tsComboMonitor.Items.Add(drArr(i).Item("myType"))
        Next

        ' Every monitoring menu item and the separator are hidden and disabled first; the loop
        ' below turns on only those that match a FormWrite value and the user's role.
        tsmiGeolDok.Visible = False
        tsmiGeolDok.Enabled = False
        tsmiKonvergence.Visible = False
        tsmiKonvergence.Enabled = False
        tsmiWeather.Enabled = False
        tsmiWeather.Visible = False
        tsmiInclinometry.Enabled = False
        tsmiInclinometry.Visible = False
        tsmiHGmonit.Enabled = False
        tsmiHGmonit.Visible = False
        tsmiSeismicMonitor.Enabled = False
        tsmiSeismicMonitor.Visible = False
        tsmiDilatometry.Enabled = False
        tsmiDilatometry.Visible = False
        tsmiDeformometry.Enabled = False
        tsmiDeformometry.Visible = False
        tsmiDocuPnts.Enabled = False
        tsmiDocuPnts.Visible = False
        tsmiTiltMeas.Enabled = False
        tsmiTiltMeas.Visible = False
        tsmiDynaMeas.Enabled = False
        tsmiDynaMeas.Visible = False
        tsmiGeodezie.Enabled = False
        tsmiGeodezie.Visible = False
        tsmiExtenzometrie.Enabled = False
        tsmiExtenzometrie.Visible = False
        ToolStripSeparator6.Visible = False

        ' This loop reads every row of dtTypMon, including types with NumObjs 0, so a menu item
        ' can appear for a type that is not in the monitor combo.
        For i = 0 To dtTypMon.Rows.Count - 1
            ' GeolDok and convergence have no role check; any user gets them when their FormWrite
            ' value is present.
            If dtTypMon.Rows(i).Item("FormWrite") = "fGTMGeolDok" Then
                tsmiGeolDok.Visible = True
                tsmiGeolDok.Enabled = True
                ToolStripSeparator6.Visible = True
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fConvergence" Then
                tsmiKonvergence.Visible = True
                tsmiKonvergence.Enabled = True
                ToolStripSeparator6.Visible = True
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fMeteo" Then
                ' Roles are compared in lower case. Weather is limited to master, supervizor and
                ' localadmin; most of the other items also allow geologist and geophysicist.
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Then
                    tsmiWeather.Enabled = True
                    tsmiWeather.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fInklinoEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiInclinometry.Enabled = True
                    tsmiInclinometry.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fHGEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiHGmonit.Enabled = True
                    tsmiHGmonit.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fSeismicEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiSeismicMonitor.Enabled = True
                    tsmiSeismicMonitor.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fDilatoEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiDilatometry.Enabled = True
                    tsmiDilatometry.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fDeformoEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiDeformometry.Enabled = True
                    tsmiDeformometry.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fDocuLorralinEdit" Then
                ' Documentation points add surveyor to the geologist and geophysicist roles.
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then
                    tsmiDocuPnts.Enabled = True
                    tsmiDocuPnts.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fTiltEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiTiltMeas.Enabled = True
                    tsmiTiltMeas.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fDynamoEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiDynaMeas.Enabled = True
                    tsmiDynaMeas.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fSurveyEdit" Then
                ' Survey data is open to surveyor together with master, supervizor and localadmin,
                ' but not to geologist or geophysicist.
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "surveyor" Then
                    tsmiGeodezie.Enabled = True
                    tsmiGeodezie.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            ElseIf dtTypMon.Rows(i).Item("FormWrite") = "fExtenzoEdit" Then
                If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or UserRole.ToLower = "geophysicist" Then
                    tsmiExtenzometrie.Enabled = True
                    tsmiExtenzometrie.Visible = True
                    ToolStripSeparator6.Visible = True
                End If
            End If
        Next

        If sMonitoring <> "" Then
            ' Single quotes are doubled for the DataTable filter, so a type "a'b" is searched as
            ' 'a''b'.
            drArr = dtTypMon.Select("myType = '" & sMonitoring.Replace("'", "''") & "'")
            If drArr.Count > 0 Then
                tsComboMonitor.SelectedItem = sMonitoring
            Else
                ' If the previous monitor type is gone, sLastMonitoring is cleared and the combo
                ' is left without a selection.
                sLastMonitoring = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' slouží k přidání autorů
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiEditAuthor_Click(sender As Object, e As EventArgs) Handles tsmiEditAuthor.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        Dim fAuth As fAdd_TypMon
        ' The same dialog class used for monitoring types runs in "Authors" mode, with the
        ' selected area or an empty string.
        If Not IsNothing(tsComboArea.SelectedItem) Then
            fAuth = New fAdd_TypMon(tsComboArea.SelectedItem.ToString, "Authors")
        Else
            fAuth = New fAdd_TypMon("", "Authors")
        End If
        fAuth.ShowDialog()
    End Sub

    ''' <summary>
    ''' slouží k přidání příjemců
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiEditRecipients_Click(sender As Object, e As EventArgs) Handles tsmiEditRecipients.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        Dim fRcpt As fEditRecipient_complex
        ' Select Case True takes the first case that is True: no area gives two empty strings, an
        ' area without a monitor gives (area, ""), and only area and monitor together reach Case
        ' Else.
        Select Case True
            Case IsNothing(tsComboArea.SelectedItem)
                fRcpt = New fEditRecipient_complex("", "")
            Case Not IsNothing(tsComboArea.SelectedItem) And IsNothing(tsComboMonitor.SelectedItem)
                fRcpt = New fEditRecipient_complex(tsComboArea.SelectedItem, "")
            Case Else
                fRcpt = New fEditRecipient_complex(tsComboArea.SelectedItem, tsComboMonitor.SelectedItem)
        End Select
        fRcpt.ShowDialog()
    End Sub

    ''' <summary>
    ''' otevře nové okno 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiDocuments_Click(sender As Object, e As EventArgs) Handles tsmiDocuments.Click

        If esymon.PublicSubsFcsVars.CheckAndUpdateMySQLConnection(PublicSubsFcsVars.conn) = False Then
            Exit Sub
        End If

        Dim fd As New fDocuments
        ' Show, not ShowDialog, opens the documents window without blocking, so the map stays
        ' usable and the handler returns at once.
        fd.Show()
    End Sub

End Class
