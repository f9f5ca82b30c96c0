Imports System.Drawing.Imaging
Imports System.Text
Imports MySql.Data
Imports MySql.Data.MySqlClient

''' <summary>
''' Třída okna geologicko-technické mapy a doklad na typovém monitoringu. Bude plnit roli jak formuláře pro entitu typovému monitoringu, tak bude sloužit jako editační forma pro prostorové polohy geologicko-technické mapy.
''' </summary>
''' <remarks></remarks>
Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Vrátí řetezec filtru pro odfiltrování dostupných  obrázkových formátů pro zobrazení obrázků do dalších částí formu. 
    ''' </summary>
    ''' <returns>String s příponami plně kvalifikujícíchy všechny použitelné obrázkové formáty. </returns>
    ''' <remarks>Obrázkové formáty jsou kódovány pomocí System.Imaging property</remarks>
    Public Function GetImageFilter() As String
        ' Builds a file dialog filter as pairs of "description|pattern" joined by "|". When at
        ' least one encoder exists, FilterIndex 1 is All Images and 2 is PDF.
        Dim imageCodecs = ImageCodecInfo.GetImageEncoders()

        Dim builder As New StringBuilder()

        ' Empty for the first extension, so the joined list has no leading ";".
        Dim semicolon = ""

        Dim filters = New Dictionary(Of String, String)()

        For Each imageCodecInfo As ImageCodecInfo In imageCodecs

            builder.Append(semicolon)
            builder.Append(imageCodecInfo.FilenameExtension)
            semicolon = ";"

            ' An entry looks like "JPEG Files: (*.JPG;*.JPEG;*.JPE;*.JFIF)" mapped to its pattern.
            ' Keys must be unique, because Dictionary.Add throws on a duplicate.
            filters.Add(String.Format("{0} Files: ({1})", imageCodecInfo.FormatDescription, imageCodecInfo.FilenameExtension),
                        imageCodecInfo.FilenameExtension)
        Next imageCodecInfo

        Dim sFilter As New StringBuilder()

        'Poslání jako první vyhledávání všech obrázků. 
        If (builder.Length > 0) Then sFilter.AppendFormat("{0}|{1}", "All Images", builder.ToString())
        ' Each later pair starts with "|" because it continues the first pair.
        sFilter.Append("|PDF files (*.pdf)|*.pdf")

        ' Adds a catch-all pattern next to the encoder entries.
        filters.Add("All Files", "*.*")

        For Each kvp As KeyValuePair(Of String, String) In filters
            sFilter.AppendFormat("|{0}|{1}", kvp.Key, kvp.Value)
        Next kvp


        Return sFilter.ToString()

    End Function

    Private Sub tsmiPasteCopiedRow_Click(sender As Object, e As EventArgs) Handles tsmiPasteCopiedRow.Click
        ' Set before the insert, so any handler that runs during the insert already sees the flag.
        bRowAddedContext = True
        ' This needs at least one selected row. One new row is inserted at that row's index, which
        ' pushes the selected row down.
        dgvDiskont.Rows.Insert(dgvDiskont.SelectedRows(0).Index, 1)

        If Clipboard.ContainsText(TextDataFormat.Text) Then
            ' The text is split only on tabs, so it is treated as one row.
            Dim rowCopy As String() = Clipboard.GetData(DataFormats.Text).ToString().Split(New String() {vbTab}, StringSplitOptions.RemoveEmptyEntries)
            Dim iGetCelKol As Integer = 0
            For Each s As String In rowCopy
                ' After the insert, the selected row has moved down by one, so Index - 1 is the
                ' newly inserted row. Cells are filled from column 0, one per non-empty
                ' tab-separated value. The clipboard must hold no more such values than the grid
                ' has columns.
                dgvDiskont.Rows(dgvDiskont.SelectedRows(0).Index - 1).Cells(iGetCelKol).Value = s
                iGetCelKol = iGetCelKol + 1
            Next

        End If
        ' Commits any pending cell edit so the pasted values are kept.
        dgvDiskont.EndEdit()
    End Sub

    ''' <summary>
    ''' Nastaví dostupné položky kontextového menu formuláře
    ''' </summary>
    ''' <param name="sender">Komponenta která vyvolla událost</param>
    ''' <param name="e">Parametr události</param>
    Private Sub ContextMenuStrip3_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip3.Opening
        ' One menu is shared by several controls. SourceControl tells which control opened it. For
        ' any other control type, the items keep whatever visibility they had from the previous
        ' opening.
        Dim cms = TryCast(sender, ContextMenuStrip)

        If Not IsNothing(TryCast(cms.SourceControl, RichTextBox)) Then
            tsmiSelectAll.Visible = True
            tsmiCopy.Visible = True
            tsmiCopyHead.Visible = False
            tsmiCopyNoHead.Visible = False
            tsmiPaste.Visible = True

        ElseIf Not IsNothing(TryCast(cms.SourceControl, TextBox)) Then
            tsmiSelectAll.Visible = True
            tsmiCopy.Visible = True
            tsmiCopyHead.Visible = False
            tsmiCopyNoHead.Visible = False
            tsmiPaste.Visible = True

        ElseIf Not IsNothing(TryCast(cms.SourceControl, DataGridView)) Then

            ' For the grid, copying is offered only with or without headers, and pasting is
            ' hidden.
            tsmiSelectAll.Visible = True
            tsmiCopy.Visible = False
            tsmiCopyHead.Visible = True
            tsmiCopyNoHead.Visible = True
            tsmiPaste.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Určí akci která se stane při výběru celého obsahu ovládacího prvku.
    ''' </summary>
    ''' <param name="sender">Komponenta která vyvolla událost</param>
    ''' <param name="e">Parametr události</param>
    ''' <remarks>Metoda bude volána s ohledem na alokovaný ovládací prvek v kontextovém menu přiřazeném k jednotlivým ovládacím prvkům. Tvorba textového bloku</remarks>
    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        Dim tsi = TryCast(sender, ToolStripMenuItem)
        ' The menu item's Owner is the shared menu, whose SourceControl was fixed when it opened.
        Dim cms = TryCast(tsi.Owner, ContextMenuStrip)

        If Not IsNothing(TryCast(cms.SourceControl, RichTextBox)) Then
            Dim rtb = TryCast(cms.SourceControl, RichTextBox)
            rtb.SelectAll()

        ElseIf Not IsNothing(TryCast(cms.SourceControl, TextBox)) Then
            Dim tb = TryCast(cms.SourceControl, TextBox)
            tb.SelectAll()

        ElseIf Not IsNothing(TryCast(cms.SourceControl, DataGridView)) Then
            Dim dtGrid = TryCast(cms.SourceControl, DataGridView)
            ' What gets selected depends on the grid's SelectionMode and MultiSelect settings.
            dtGrid.SelectAll()
        End If

    End Sub
    ''' <summary>
    ''' Určí akci která se stane při volbě operace kopírování. Umožňuje kopírování celého bloku textu u textových prvků.
    ''' </summary>
    ''' <param name="sender">Komponenta která vyvolla událost</param>
    ''' <param name="e">Parametr události</param>
    ''' <remarks>Metoda bude volána s ohledem na alokovaný ovládací prvek v kontextovém menu přiřazeném k jednotlivým ovládacím prvkům.</remarks>
    Private Sub tsmiCopy_Click(sender As Object, e As EventArgs) Handles tsmiCopy.Click
        ' Only text controls are handled here; the grid uses the header and no-header items.
        Dim tsi = TryCast(sender, ToolStripMenuItem)
        Dim cms = TryCast(tsi.Owner, ContextMenuStrip)

        If Not IsNothing(TryCast(cms.SourceControl, RichTextBox)) Then
            Dim rtb = TryCast(cms.SourceControl, RichTextBox)
            Clipboard.SetData(DataFormats.Text, rtb.SelectedText)

        ElseIf Not IsNothing(TryCast(cms.SourceControl, TextBox)) Then
            Dim tb = TryCast(cms.SourceControl, TextBox)
            Clipboard.SetData(DataFormats.Text, tb.SelectedText)
        End If
    End Sub
    ''' <summary>
    ''' Určí akci která se stane při volbě operace kopírování.
    ''' </summary>
    ''' <param name="sender">Komponenta která vyvolla událost</param>
    ''' <param name="e">Parametr události</param>
    ''' <remarks>Metoda bude volána s ohledem na alokovaný ovládací prvek v kontextovém menu přiřazeném k jednotlivým ovládacím prvkům. Kopíruje se celý blok tabulky včetně záhlaví sloupců</remarks>
    Private Sub tsmiCopyHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyHead.Click
        Dim tsi = TryCast(sender, ToolStripMenuItem)
        Dim cms = TryCast(tsi.Owner, ContextMenuStrip)

        If Not IsNothing(TryCast(cms.SourceControl, DataGridView)) Then
            Dim dtgrid = TryCast(cms.SourceControl, DataGridView)
            ' The copy mode stays set on the grid, so a later Ctrl+C also uses the mode chosen
            ' last.
            dtgrid.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Try
                ' With no cells selected there is nothing to copy, and any failure in this block
                ' is ignored.
                Dim dataObj As DataObject = dtgrid.GetClipboardContent()

                ' Přidání obsahu jako data do clipboardu. 
                Clipboard.SetDataObject(dataObj, True)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Určí akci která se stane při volbě operace kopírování.
    ''' </summary>
    ''' <param name="sender">Komponenta která vyvolla událost</param>
    ''' <param name="e">Parametr události</param>
    ''' <remarks>Metoda bude volána s ohledem na alokovaný ovládací prvek v kontextovém menu přiřazeném k jednotlivým ovládacím prvkům. Kopíruje se celý blok tabulky bez záhlaví sloupců</remarks>
    Private Sub tsmiCopyNoHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyNoHead.Click
        Dim tsi = TryCast(sender, ToolStripMenuItem)
        Dim cms = TryCast(tsi.Owner, ContextMenuStrip)

        If Not IsNothing(TryCast(cms.SourceControl, DataGridView)) Then
            Dim dtgrid = TryCast(cms.SourceControl, DataGridView)
            ' Like the header variant, this mode stays on the grid after the copy.
            dtgrid.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Try
                Dim dataObj As DataObject = dtgrid.GetClipboardContent()

                ' Add the dataobject as datasource to the clipboard. 
                Clipboard.SetDataObject(dataObj, True)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Určí akci která se stane při vložení textu z clipboardu. Metoda je navrhována pouze pro kompoentu RichTextBox a TextBox
    ''' </summary>
    ''' <param name="sender">Komponenta která vyvolla událost</param>
    ''' <param name="e">Parametr události</param>
    ''' <remarks>Metoda vkládá bločový text z clipbordu.</remarks>
    Private Sub tsmiPaste_Click(sender As Object, e As EventArgs) Handles tsmiPaste.Click
        Dim tsi = TryCast(sender, ToolStripMenuItem)
        Dim cms = TryCast(tsi.Owner, ContextMenuStrip)

        If Not IsNothing(TryCast(cms.SourceControl, RichTextBox)) Then
            Dim rtb = TryCast(cms.SourceControl, RichTextBox)

            If Clipboard.ContainsText(TextDataFormat.Text) Then
                ' This replaces the current selection, or inserts at the caret when nothing is
                ' selected. Only plain text is taken.
                rtb.SelectedText = Clipboard.GetData(DataFormats.Text).ToString()
            End If

        ElseIf Not IsNothing(TryCast(cms.SourceControl, TextBox)) Then
            Dim tb = TryCast(cms.SourceControl, TextBox)

            If Clipboard.ContainsText(TextDataFormat.Text) Then
                tb.SelectedText = Clipboard.GetData(DataFormats.Text).ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Načte všechny oblasti dostupné současnému uživateli
    ''' </summary>
    ''' <remarks>Červenec 2021</remarks>
    Private Sub ReadArea()
        ' If there is no usable connection, the method returns silently and cbArea stays as it
        ' was.
        If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub

        ' Each user has their own area view, named after UserName. The LEFT JOINs keep areas whose
        ' Proj has no EPSG or ESRI match, leaving those columns null. GROUP BY merges repeated
        ' rows.
        Dim lsSQL As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"
        Dim dAdapt As New MySqlDataAdapter(lsSQL, conn)

        ' Kept at form level so the projection of the chosen area can be looked up later.
        dtAreaEPSG = New DataTable
        dtAreaEPSG.Clear()

        dAdapt.Fill(dtAreaEPSG)

        ' Item i of cbArea matches row i of dtAreaEPSG only if cbArea was empty before this call,
        ' because the list is appended to, not cleared.
        For i As Integer = 0 To dtAreaEPSG.Rows.Count - 1
            cbArea.Items.Add(dtAreaEPSG.Rows(i)("Area").ToString)
        Next
    End Sub
    ''' <summary>
    ''' Načte existující typy monitoringu pro konkrétní oblast
    ''' </summary>
    ''' <param name="sArea">Textová hodnota názvu oblasti pro kterou chceme vybrat typy monitoringu</param>
    Private Sub ReadTypMonit(ByVal sArea As String)
        Dim lsSQL As String
        Dim dtTypMonit As New DataTable
        ' FormWrite limits the list to monitoring types tied to this form.
        lsSQL = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fGTMGeolDok';"
        dtTypMonit = New DataTable

        Dim data_adapter As New MySqlDataAdapter(lsSQL, conn)
        data_adapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        data_adapter.Fill(dtTypMonit)

        ' The selection is cleared before the items, so no stale choice survives a change of area.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        If dtTypMonit.Rows.Count = 0 Then
            tsslKec.Text = LocRM.GetString("sMsg92_fGTMGeolDok")
            tsslKec.ForeColor = Color.Red
        Else
            For i = 0 To dtTypMonit.Rows.Count - 1
                cbMonit.Items.Add(dtTypMonit.Rows(i)("myType"))
            Next i
            tsslKec.Text = LocRM.GetString("Ready")
            tsslKec.ForeColor = Color.Black
        End If

        ' When there is exactly one type, it is preselected and the combo is locked. With none,
        ' the combo stays enabled but empty, so the monitoring check in Kontrola_Object fails.
        If dtTypMonit.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Načte existující typy trub pro konkrétní oblast
    ''' </summary>
    ''' <remarks>Červenec 2021</remarks>
    Private Sub ReadTube()
        ' This needs an area to be selected. SelectedItem is Nothing otherwise, and ToString would
        ' throw.
        Dim myArea As String = cbArea.SelectedItem.ToString

        Dim lsSQL As String = "Select myType FROM vTypTube_" & UserName & " WHERE Area = @Area;"
        Dim data_adapt As New MySqlDataAdapter(lsSQL, conn)
        data_adapt.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        Dim myTbl As New DataTable
        myTbl.Clear()
        data_adapt.Fill(myTbl)

        cbTunnelTube.Items.Clear()
        cbTunnelTube.SelectedItem = Nothing

        For i = 0 To myTbl.Rows.Count - 1
            cbTunnelTube.Items.Add(myTbl.Rows(i)("myType"))
        Next
    End Sub
    ''' <summary>
    ''' Načte existující typy ústí pro konkrétní oblast
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadMouth()
        ' Like ReadTube, this needs a selected area.
        Dim myArea As String = cbArea.SelectedItem.ToString

        Dim lsSQL As String = "Select myType FROM vTypMouth_" & UserName & " WHERE Area = @Area;"
        Dim data_adapt As New MySqlDataAdapter(lsSQL, conn)
        data_adapt.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        Dim myTbl As New DataTable
        myTbl.Clear()
        data_adapt.Fill(myTbl)

        cbTunnelMouth.Items.Clear()
        cbTunnelMouth.SelectedItem = Nothing

        For i = 0 To myTbl.Rows.Count - 1
            cbTunnelMouth.Items.Add(myTbl.Rows(i)("myType"))
        Next

    End Sub
    ''' <summary>
    ''' Načte existující typy stop pro konkrétní oblast
    ''' </summary>
    ''' <remarks>Červenec 2021</remarks>
    Private Sub ReadStope()
        ' Like ReadTube, this needs a selected area.
        Dim myArea As String = cbArea.SelectedItem.ToString

        Dim lsSQL As String = "Select myType FROM vTypStope_" & UserName & " WHERE Area = @Area;"
        Dim data_adapt As New MySqlDataAdapter(lsSQL, conn)
        data_adapt.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        Dim myTbl As New DataTable
        myTbl.Clear()
        data_adapt.Fill(myTbl)

        cbStope.Items.Clear()
        cbStope.SelectedItem = Nothing

        For i = 0 To myTbl.Rows.Count - 1
            cbStope.Items.Add(myTbl.Rows(i)("myType"))
        Next
    End Sub
    ''' <summary>
    ''' Načte existující autory  pro konkrétní oblast
    ''' </summary>
    ''' <remarks>Červenec 2021</remarks>
    Private Sub ReadAuthor()
        ' Needs a selected area. Authors come from the shared Authors table, not a per-user view.
        Dim myArea As String = cbArea.SelectedItem.ToString

        Dim lsSQL As String = "Select Author FROM Authors WHERE Area = @Area;"
        Dim data_adapt As New MySqlDataAdapter(lsSQL, conn)
        data_adapt.SelectCommand.Parameters.AddWithValue("@Area", myArea)
        Dim myTbl As New DataTable
        myTbl.Clear()
        data_adapt.Fill(myTbl)

        cbAuthor.Items.Clear()
        cbAuthor.SelectedItem = Nothing

        If myTbl.Rows.Count > 0 Then
            For i = 0 To myTbl.Rows.Count - 1
                cbAuthor.Items.Add(myTbl.Rows(i)("Author"))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Provede kontrolu textboxů formuláře na povinné položky
    ''' </summary>
    ''' <returns>Vrací true pokud textboxy obsahují data pro povinné položky. False v případě, že některé povinné pole je prázdné</returns>
    ''' <remarks>Červenec 2021, verze 1.9.2
    '''  # PřE
    '''  - kontrola neprázdné hodnoty pro položku Area
    '''  - kontrola neprázdné hodnoty pro položku Monit
    '''  - kontrola neprázdné hodnoty pro položku FaceNum
    '''  - kontrola obsahu zakázaných znaků pro položku FaceNum a jejich případná náprava
    '''  - kontrola zda uživatel nezadal do FaceNum jedno z klíčových slov
    '''  # PřO
    '''  - VO#1 vybrána Area
    '''  - VO#2 vybrán Monit
    '''  - VO#3 vyplněn FaceNum
    '''  - VO#4 obsahuje FaceNum nějaký z nepovolených znaků
    '''  - VO#5 obsahuje FaceNum některé z klíčových slov</remarks>
    Private Function Kontrola_Object() As Boolean

        ' Every failed check leaves through Exit Function, which returns the default False. Checks
        ' run in this order and stop at the first failure, so the user sees one message at a time.
        ' True is returned only at the end.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            ' Repaints the status bar now instead of waiting for the message loop.
            StatusStrip1.Refresh()
            Exit Function
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Exit Function
        End If

        If tbFaceNum.Text = "" Then
            MsgBox(LocRM.GetString("sMsg11_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            ' Switches to the tab that holds the field, so the user can see it.
            TabControl1.SelectedTab = tpGeneral
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Exit Function
        End If
        ' Dot and comma are on this list, so FaceNum can never hold a decimal separator.
        Dim mySpecChar As Char() = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c, "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "."c, "<"c, ">"c, ","c}
        For Each c As Char In mySpecChar
            If tbFaceNum.Text.Contains(c) Then
                MsgBox(LocRM.GetString("sMsg12_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                tbFaceNum.Focus()
                tbFaceNum.SelectAll()
                TabControl1.SelectedTab = tpGeneral
                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                StatusStrip1.Refresh()
                Exit Function
            End If
        Next

        If sKeyWords.Contains(tbFaceNum.Text.ToUpper) Then
            MsgBox(LocRM.GetString("sMsg13_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            TabControl1.SelectedTab = tpGeneral
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Exit Function
        End If

        If tbMPBTX.Text = "" Then
            MsgBox(LocRM.GetString("sMsg14_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            TabControl1.SelectedTab = tpGeneral
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Exit Function
        Else
            ' The trimmed text is written back to the box before the numeric test, so the box
            ' stays trimmed even when the test fails.
            tbMPBTX.Text = tbMPBTX.Text.Trim
            If Not IsNumeric(tbMPBTX.Text) Then
                MsgBox(LocRM.GetString("sMsg152_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                tbMPBTX.SelectAll()
                tbMPBTX.Select()
                TabControl1.SelectedTab = tpGeneral
                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                StatusStrip1.Refresh()
                Exit Function
            Else
                Dim sMPBTX As Double = 0
                Double.TryParse(tbMPBTX.Text, sMPBTX)
                ' This rewrites the number in its shortest form. For example, 12.50 parses to
                ' 12.5, whose ToString "12.5" has 4 characters, so the format becomes "G3" and the
                ' box shows "12.5".
                tbMPBTX.Text = Format(sMPBTX, "G" & (sMPBTX.ToString.Length))
            End If
        End If

        ' An item equal to the empty string counts as not chosen, the same as no selection.
        If IsNothing(cbTunnelTube.SelectedItem) Or cbTunnelTube.SelectedItem = "" Then
            MsgBox(LocRM.GetString("sMsg22_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            TabControl1.SelectedTab = tpGeneral
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Exit Function
        End If

        If IsNothing(cbTunnelMouth.SelectedItem) Or cbTunnelMouth.SelectedItem = "" Then
            MsgBox(LocRM.GetString("sMsg23_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            TabControl1.SelectedTab = tpGeneral
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Exit Function
        End If

        If IsNothing(cbStope.SelectedItem) Or cbStope.SelectedItem = "" Then
            MsgBox(LocRM.GetString("sMsg24_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            TabControl1.SelectedTab = tpGeneral
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Exit Function
        End If

        Return True

    End Function

End Class
