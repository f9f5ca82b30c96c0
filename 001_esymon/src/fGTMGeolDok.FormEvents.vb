' Event handlers for the geological documentation form. On load, the form enables buttons
' according to offline mode, user rights and role, fills the captions from LocRM, loads the area
' and stability lists from MySQL, builds the tables and, when PassedOID is positive, loads that
' object through NactiObjekt. Choosing an area shows its coordinate reference system and reloads
' the dependent lists. The edit buttons open fAdd_TypMon and then reload and reselect the edited
' list. Rows in dgvImages hold the file name in column 1, the full path in column 2 and the
' localized kind text in column 3. The add handlers map that text back to a ParamTranslat code
' (PhoA to PhoD) to decide which kind each new row gets.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens, and the order of its steps matters. Rights are set first,
    ''' then the captions, then the database lists, the table builders and the object load. The
    ''' final enabling of btCalcThickness reads coordinates that NactiObjekt may have just filled
    ''' in.
    ''' </summary>
    Private Sub fGTMGeolDok_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' In offline mode every database-bound button and both area combos are disabled. No rights
        ' or role checks are made, and no queries run further down.
        If bIsOffline Then
            btSearch.Enabled = False
            btReport.Enabled = False
            btCheck.Enabled = False
            btSave.Enabled = False
            cbArea.Enabled = False
            cbMonit.Enabled = False
            btCalcThickness.Enabled = False
        Else
            ' bUploading stays True from here to the last line of this handler. That span covers
            ' the area preselection, which fires cbArea_SelectedIndexChanged, and the NactiObjekt
            ' call.
            bUploading = True
            ' Either right is enough. Without one, the sketch, photo, check, save and tube, mouth
            ' and stope edit buttons are all disabled.
            If UserRights.Contains("power user") = True Or UserRights.Contains("full access") = True Then
                'povoleno nahrani fotek a skic, upload do dokumentu a zapis parametru
                btAddSketch.Enabled = True
                btAddPhoto.Enabled = True
                btCheck.Enabled = True
                btSave.Enabled = True

                btEditTube.Enabled = True
                btEditMouth.Enabled = True
                btEditStope.Enabled = True
            Else
                btAddSketch.Enabled = False
                btAddPhoto.Enabled = False
                btCheck.Enabled = False
                btSave.Enabled = False

                btEditTube.Enabled = False
                btEditMouth.Enabled = False
                btEditStope.Enabled = False
            End If

            'uprava jmena
            If PassedOID > 0 Then
                If UserRole = "Master" Or UserRole = "Supervizor" Or UserRole = "Localadmin" Then
                    btEditObj.Enabled = True
                Else
                    btEditObj.Enabled = False
                End If
            Else
                btEditObj.Enabled = False
            End If
        End If

        'vicejazyctost
        Me.Text = LocRM.GetString("sLbl1_fGTMGeolDok")
        btAddSketch.Text = LocRM.GetString("sLbl2_fGTMGeolDok")
        btAddSketch.ToolTipText = LocRM.GetString("sLbl2_fGTMGeolDok")
        btAddPhoto.Text = LocRM.GetString("sLbl52_fGTMGeolDok")
        btAddPhoto.ToolTipText = LocRM.GetString("sLbl52_fGTMGeolDok")
        btCheck.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btCheck.ToolTipText = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSave.Text = LocRM.GetString("sLbl7_fGTMGeolDok")
        btSave.ToolTipText = LocRM.GetString("sLbl7_fGTMGeolDok")
        btSearch.Text = LocRM.GetString("sLbl24_fGTMGeolDok")
        btSearch.ToolTipText = LocRM.GetString("sLbl24_fGTMGeolDok")
        btClose.Text = LocRM.GetString("Close")
        btClose.ToolTipText = LocRM.GetString("Close")
        btOpenXML.Text = LocRM.GetString("sLbl71_fGTMGeolDok")
        btOpenXML.ToolTipText = LocRM.GetString("sLbl71_fGTMGeolDok")
        btSaveXML.Text = LocRM.GetString("sLbl70_fGTMGeolDok")
        btSaveXML.ToolTipText = LocRM.GetString("sLbl70_fGTMGeolDok")

        tpGeneral.Text = LocRM.GetString("sLbl19_fGTMGeolDok")
        tpSurvey.Text = LocRM.GetString("sLbl25_fGTMGeolDok")
        tpDiscont.Text = LocRM.GetString("sLbl41_fGTMGeolDok")

        Label1.Text = LocRM.GetString("Area") & ":"
        Label71.Text = LocRM.GetString("TypMon") & ":"
        Label2.Text = LocRM.GetString("sLbl5_fGTMGeolDok") & ":"
        Label3.Text = LocRM.GetString("sLbl17_fGTMGeolDok")
        Label4.Text = LocRM.GetString("sLbl18_fGTMGeolDok")
        Label5.Text = LocRM.GetString("sLbl15_fGTMGeolDok") & ":"
        Label6.Text = LocRM.GetString("sLbl8_fGTMGeolDok") & ":"
        Label7.Text = LocRM.GetString("sLbl9_fGTMGeolDok") & ":"
        Label8.Text = LocRM.GetString("sLbl10_fGTMGeolDok") & ":"
        Label9.Text = LocRM.GetString("myDateTime") & ":"
        Label10.Text = LocRM.GetString("sLbl16_fGTMGeolDok") & ":"
        Label11.Text = LocRM.GetString("sLbl12_fGTMGeolDok") & ":"
        Label12.Text = LocRM.GetString("sLbl13_fGTMGeolDok") & ":"
        Label13.Text = LocRM.GetString("sLbl11_fGTMGeolDok")
        Label14.Text = LocRM.GetString("sLbl14_fGTMGeolDok") & ":"
        Label20.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":"
        Label21.Text = LocRM.GetString("sMsg2_fGTMGeolDok")
        Label24.Text = LocRM.GetString("sMsg2_fGTMGeolDok")
        Label26.Text = LocRM.GetString("sLbl27_fGTMGeolDok")
        Label28.Text = LocRM.GetString("sLbl28_fGTMGeolDok")
        Label30.Text = LocRM.GetString("sLbl29_fGTMGeolDok")
        Label32.Text = LocRM.GetString("sLbl30_fGTMGeolDok")
        Label34.Text = LocRM.GetString("sLbl31_fGTMGeolDok")
        Label36.Text = LocRM.GetString("sLbl32_fGTMGeolDok")
        Label37.Text = LocRM.GetString("sLbl33_fGTMGeolDok")
        Label38.Text = LocRM.GetString("sLbl34_fGTMGeolDok")
        Label40.Text = LocRM.GetString("sLbl35_fGTMGeolDok")
        Label41.Text = LocRM.GetString("sMsg2_fGTMGeolDok")
        Label43.Text = LocRM.GetString("sLbl36_fGTMGeolDok")
        Label44.Text = LocRM.GetString("sMsg2_fGTMGeolDok")
        Label47.Text = LocRM.GetString("sLbl37_fGTMGeolDok")
        Label48.Text = LocRM.GetString("sLbl38_fGTMGeolDok")
        Label49.Text = LocRM.GetString("sLbl39_fGTMGeolDok")
        Label50.Text = LocRM.GetString("sLbl40_fGTMGeolDok")
        Label57.Text = LocRM.GetString("sLbl57_fGTMGeolDok") & ":"
        Label19.Text = LocRM.GetString("sLbl58_fGTMGeolDok") & ":"
        Label58.Text = LocRM.GetString("sLbl59_fGTMGeolDok") & ":"
        chbOverbreak.Text = LocRM.GetString("sLbl60_fGTMGeolDok") & ":"
        Label60.Text = LocRM.GetString("sLbl61_fGTMGeolDok") & ":"
        Label61.Text = LocRM.GetString("sLbl62_fGTMGeolDok") & ":"
        Label64.Text = LocRM.GetString("sLbl72_fGTMGeolDok") & ":"
        tsslKec.Text = LocRM.GetString("Ready")
        tsmiDelete.Text = LocRM.GetString("Remove")
        tsmiDownload.Text = LocRM.GetString("SaveAs")
        tsmiViewPDF.Text = LocRM.GetString("sLbl63_fGTMGeolDok")
        Label62.Text = "* " & LocRM.GetString("sMsg82_fGTMGeolDok")

        btCalcThickness.Text = LocRM.GetString("sLbl66_fGTMGeolDok")

        LinkLabel1.Text = LocRM.GetString("sLbl69_fGTMGeolDok")

        ' The PDF viewer menu item is hidden here regardless of rights.
        tsmiViewPDF.Visible = False

        'tab Blasting/Outflow
        tpBlasting.Text = LocRM.GetString("sLbl76_fGTMGeolDok") & "/" & LocRM.GetString("Outflow")
        gbBlasting.Text = LocRM.GetString("sLbl76_fGTMGeolDok")
        Label65.Text = LocRM.GetString("sLbl73_fGTMGeolDok") & ":"
        Label66.Text = LocRM.GetString("sLbl74_fGTMGeolDok") & ":"
        Label67.Text = LocRM.GetString("sLbl75_fGTMGeolDok") & ":"
        gbOutflow.Text = LocRM.GetString("Outflow")
        Label68.Text = LocRM.GetString("sLbl77_fGTMGeolDok") & ":"
        Label69.Text = "* " & LocRM.GetString("sLbl78_fGTMGeolDok")
        Label70.Text = "** " & LocRM.GetString("sLbl79_fGTMGeolDok")
        tsmiInsertRow.Text = LocRM.GetString("sLbl65_fGTMGeolDok")
        tsmiDeleteRow.Text = LocRM.GetString("sLbl64_fGTMGeolDok")
        tsmiCopySelectedRow.Text = LocRM.GetString("sLbl81_fGTMGeolDok")
        tsmiPasteCopiedRow.Text = LocRM.GetString("sLbl82_fGTMGeolDok")
        tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")
        tsmiPaste.Text = LocRM.GetString("Paste")
        tsmiCopy.Text = LocRM.GetString("Copy")

        btEditObj.Text = LocRM.GetString("sLbl22_fAdd_Object") & "..."
        btEditTube.Text = LocRM.GetString("myEdit") & "..."
        btEditMouth.Text = LocRM.GetString("myEdit") & "..."
        btEditStope.Text = LocRM.GetString("myEdit") & "..."
        btEditAuthor.Text = LocRM.GetString("myEdit") & "..."

        'tooltip pro editaci prevodu BTX profi hloubka vs. blok
        ttBTXvsBlock.SetToolTip(Label2, LocRM.GetString("sLbl85_fGTMGeolDok"))
        ttBTXvsBlock.SetToolTip(Panel2, LocRM.GetString("sLbl85_fGTMGeolDok"))
        tsmiBTXNumber.Text = LocRM.GetString("sLbl5_fGTMGeolDok")
        tsmiBlockNumber.Text = LocRM.GetString("sLbl83_fGTMGeolDok")

        tbOverbreak.Enabled = False

        ' Midnight of the current day. Both pickers start with the time part shown as 00:00 in the
        ' dd-MM-yyyy HH:mm format.
        Dim sDateNow As New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtpBlast.Value = sDateNow
        dtpBlast.Format = DateTimePickerFormat.Custom
        dtpBlast.CustomFormat = "dd-MM-yyyy HH:mm"
        dtpDateTime.Value = sDateNow
        dtpDateTime.Format = DateTimePickerFormat.Custom
        dtpDateTime.CustomFormat = "dd-MM-yyyy HH:mm"

        If Not bIsOffline Then
            ' ReadArea runs before the preselection loop below, which searches cbArea.Items for
            ' AreaName.
            ReadArea()

            ' Fetches, in the user's language (@lang), every translated parameter whose code
            ' starts with Sta, ordered by PTID. Each row becomes one cbStability item in that
            ' order. Items are appended, not replaced.
            Dim sql As String = "SELECT Parameter FROM ParamTranslat WHERE Lang = " & _
           "@lang AND Kod LIKE ('Sta%') " & _
           "ORDER BY PTID;"
            Dim adapter As New MySqlDataAdapter(sql, conn)
            adapter.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            Dim pointTable As New DataTable
            pointTable.Clear()
            adapter.Fill(pointTable)
            For i As Integer = 0 To pointTable.Rows.Count - 1 Step 1
                cbStability.Items.Add(pointTable.Rows(i).Item(0))
            Next

            'nacti pripadnou uvodni oblast, pokud je z hlavniho okna
            If IsNothing(AreaName) = False Or AreaName <> "" Then
                ' Compares each item's text exactly with AreaName and selects the match. This
                ' raises cbArea_SelectedIndexChanged, which loads the CRS label and the tube,
                ' mouth, stope and author lists for that area.
                For i = 0 To cbArea.Items.Count - 1
                    If cbArea.Items(i).ToString = AreaName Then
                        cbArea.SelectedItem = cbArea.Items(i)
                    End If
                Next
            End If
        End If

        ' The table builders run in both online and offline mode, before any object data is loaded
        ' into the form.
        SestavR1Tab() 'Obecne 1/3
        SestavR2Tab() 'Obecne 2/3
        SestavR3Tab() 'Obecne 3/3
        SestavR4Tab_disc() 'Prurezy puklinami - DISCONTINUITY
        SestavR4Tab_sep() 'Prurezy puklinami - SEPARATION
        SestavR4Tab_roug() 'Prurezy puklinami - ROUGHNESS
        SestavR4Tab_inf() 'Prurezy puklinami - INFILTRATION
        SestavR4Tab_wea() 'Prurezy puklinami - WEATHERING
        SestavR5Tab() 'Rozmery stulpce
        SestavR6Tab() 'Hodnoceni vystouplin
        SestavRMRTab() 'BieniaskeRMR
        SestavClassTab() 'Stupen preklenou
        SestavDiskontTab() 'Diskontinuity
        SestavImgTab() 'Fotky a skici

        'ÚDAJE, KTERE SE PŘENÁŠEJÍ Z HLAVNÍHO OKNA
        If Not bIsOffline Then
            If PassedOID > 0 Then
                NactiObjekt(PassedOID) 'nacteni dat o objektu
                ' Previews the first image row's file. The exception is swallowed, so an object
                ' with no image rows, or with an unreadable first file, leaves the picture box as
                ' it was.
                Try
                    PictureBox1.Image = myGetImage(dgvImages.Rows(0).Cells(2).Value)
                Catch ex As Exception
                End Try
            End If
        End If

        ' Thickness calculation needs all three coordinates to be numeric. This check runs in
        ' offline mode too, so its result replaces the offline setting made at the start. For
        ' example, X "1", Y "2" and Z "" leaves the button disabled.
        If IsNumeric(tbX.Text) AndAlso IsNumeric(tbY.Text) AndAlso IsNumeric(tbZ.Text) Then
            btCalcThickness.Enabled = True
        Else
            btCalcThickness.Enabled = False
        End If

        Label63.Text = "---- m"

        bUploading = False
    End Sub

    Private Sub fGTMGeolDok_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Fits the progress bar to the right-hand panel, less a 25-pixel margin. For example, a
        ' container 800 wide with the splitter at 300 gives 800 − 300 − 25 = 475. The same formula
        ' is used on splitter moves, so the two handlers must stay in step.
        pBar.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        pBar.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

#Region "SKICE A FOTKY"

    ''' <summary>
    ''' Adds one grid row per chosen file and sets its kind automatically. PDFs get PhoD. The first
    ''' file gets PhoA only when no existing row is already PhoA. Every later image gets PhoC.
    ''' </summary>
    Private Sub btAddSketch_Click(sender As Object, e As EventArgs) Handles btAddSketch.Click
        ' Set the file dialog.
        OpenFileDialog1.Filter = GetImageFilter()
        OpenFileDialog1.FileName = ""
        ' Display the file dialog.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            ' Check the connection and potentially re-update.
            If Not CheckAndUpdateMySQLConnection(conn) Then
                Exit Sub
            End If

            ' Pivots ParamTranslat into one row per Pho code, with an EN column and a column named
            ' after LangName. A column alias cannot be a query parameter, so the language name is
            ' escaped and spliced into the text, while the value filters use @lang.
            Dim sql As String = "SELECT Kod," & vbNewLine &
            "GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = 'EN', ParamTranslat.Parameter, NULL)) AS 'EN'," & vbNewLine &
            "GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = @lang, ParamTranslat.Parameter, NULL)) AS '" & MySqlHelper.EscapeString(LangName) & "'" & vbNewLine &
            "FROM ParamTranslat" & vbNewLine &
            "WHERE (((ParamTranslat.Kod) like 'Pho%') AND (((ParamTranslat.Lang) = 'EN') OR ((ParamTranslat.Lang) = @lang)))" & vbNewLine &
            "GROUP BY ParamTranslat.Kod" & vbNewLine &
            "ORDER BY ParamTranslat.Kod;"
            Dim adapter As New MySqlDataAdapter(sql, conn)
            adapter.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            Dim pointTable As New DataTable
            pointTable.Clear()
            adapter.Fill(pointTable)

            Dim dr() As DataRow 'posloupnych radek o sobe
            'zjisti, zda jiz ma OA a jak
            Dim bMaOA As Boolean = False
            If dgvImages.Rows.Count > 0 Then

                For r = 0 To dgvImages.Rows.Count - 1 Step 1
                    Dim sText As String = dgvImages.Rows(r).Cells(3).Value
                    ' Maps the row's localized kind text back to its code by filtering on the
                    ' column named after the language. Single quotes are doubled because
                    ' DataTable.Select uses its own expression syntax.
                    dr = pointTable.Select(LangName & " = '" & Replace(sText, "'", "''") & "'")
                    If dr.Length > 0 AndAlso dr(0).Item("Kod") = "PhoA" Then
                        bMaOA = True
                        Exit For
                    End If
                Next
            End If

            'iteruj pres vybrane fotky a pridej je do DGV
            Dim p As Integer = 0
            For Each imgFilename As String In OpenFileDialog1.FileNames
                'pokud je to pdf, nastav komentar na 6, skico-poznamka
                If Path.GetExtension(imgFilename).ToLower.Contains("pdf") Then
                    dr = pointTable.Select("Kod = 'PhoD'")
                Else
                    'u fotek dej dalsim vyberum defaultne skico-nakres
                    If p = 0 And bMaOA = False Then
                        dr = pointTable.Select("Kod = 'PhoA'")
                    Else
                        dr = pointTable.Select("Kod = 'PhoC'")
                    End If
                End If
                Dim iRow1 As Integer = dgvImages.Rows.Add()
                With dgvImages.Rows(iRow1)
                    .Cells(1).Value = Path.GetFileName(imgFilename)
                    .Cells(2).Value = imgFilename
                    ' Stores the localized text, not the code. This is why the lookups above must
                    ' translate text back to a code.
                    .Cells(3).Value = dr(0).Item(LangName)
                End With
                p += 1
            Next
            dgvImages.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Takes a single file from the fGTMPhotoDoc dialog. It removes the existing rows of kind PhoB
    ''' and adds the new file as a PhoB row.
    ''' </summary>
    Private Sub btAddPhoto_Click(sender As Object, e As EventArgs) Handles btAddPhoto.Click
        Dim fAddPho As New fGTMPhotoDoc

        If fAddPho.ShowDialog() = DialogResult.OK Then
            ' Commits any pending cell edit first, so the kind texts read below are current.
            dgvImages.EndEdit()

            ' Check the connection and potentially re-update.
            If Not CheckAndUpdateMySQLConnection(conn) Then
                Exit Sub
            End If

            Dim strFilename As String = fAddPho.FileName

            Dim sql As String = "SELECT Kod," & vbNewLine &
            "GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = 'EN', ParamTranslat.Parameter, NULL)) AS 'EN'," & vbNewLine &
            "GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = @lang, ParamTranslat.Parameter, NULL)) AS '" & MySqlHelper.EscapeString(LangName) & "'" & vbNewLine &
            "FROM ParamTranslat" & vbNewLine &
            "WHERE (((ParamTranslat.Kod) like 'Pho%') AND (((ParamTranslat.Lang) = 'EN') OR ((ParamTranslat.Lang) = @lang)))" & vbNewLine &
            "GROUP BY ParamTranslat.Kod" & vbNewLine &
            "ORDER BY ParamTranslat.Kod;"
            Dim adapter As New MySqlDataAdapter(sql, conn)
            adapter.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            Dim pointTable As New DataTable
            pointTable.Clear()
            adapter.Fill(pointTable)

            Dim dr() As DataRow 'posloupnych radek o sobe

            'zjisti, zda jiz ma OR a pokud ano, odznac
            Dim bUzMaOr As Boolean = False
            ' Multi-select is switched on only for this pass, so each PhoB row can be added to the
            ' selection. It is switched back off after the removal.
            dgvImages.MultiSelect = True
            If dgvImages.Rows.Count > 0 Then

                For Each dr2 As DataGridViewRow In dgvImages.Rows
                    Dim sText As String = dr2.Cells(3).Value
                    dr = pointTable.Select(LangName & " = '" & Replace(sText, "'", "''") & "'")
                    If dr.Length > 0 AndAlso dr(0).Item("Kod") = "PhoB" Then
                        dr2.Selected = True
                    End If
                Next
            End If

            ' When every row is selected, the grid is cleared in one call. Otherwise the selected
            ' rows are removed one by one by index.
            If dgvImages.Rows.Count = dgvImages.SelectedRows.Count Then
                dgvImages.Rows.Clear()
            Else
                For Each dgvr1 As DataGridViewRow In dgvImages.SelectedRows
                    dgvImages.Rows.RemoveAt(dgvr1.Index)
                Next
            End If
            dgvImages.MultiSelect = False

            Dim iRow As Integer = dgvImages.Rows.Add()
            With dgvImages.Rows(iRow)
                .Cells(1).Value = Path.GetFileName(strFilename)
                .Cells(2).Value = strFilename
                dr = pointTable.Select("Kod = 'PhoB'")
                .Cells(3).Value = dr(0).Item(LangName)
            End With
            dgvImages.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Previews the file whose path is in column 2 of the first selected row. With no selection,
    ''' for example after ClearSelection, the exception is swallowed and the previous picture stays.
    ''' </summary>
    Private Sub dgvImages_SelectionChanged(sender As Object, e As EventArgs) Handles dgvImages.SelectionChanged
        Try
            PictureBox1.Image = myGetImage(dgvImages.SelectedRows(0).Cells(2).Value)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Updates the CRS label and sAreaLocal first. Only after the connection check passes does it
    ''' reload the monitoring types and the tube, mouth, stope and author lists for the new area.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        ' Only process this code if the combobox has a selected item.
        If IsNothing(cbArea.SelectedItem) Then
            Exit Sub
        End If

        ' See if EPSG code E is null.
        Dim dr() As DataRow = dtAreaEPSG.Select("Area = '" & Replace(cbArea.SelectedItem.ToString, "'", "''") & "'")
        Dim sEpsg As String
        If IsDBNull(dr(0).Item("epsgE")) Then
            sEpsg = "EPSG: " & dr(0).Item("esriE") & ", Description: " & dr(0).Item("esriD")
        Else
            sEpsg = "EPSG: " & dr(0).Item("epsgE") & ", Description: " & dr(0).Item("epsgD")
        End If

        Label13.Text = "CRS: " & sEpsg

        sAreaLocal = cbArea.SelectedItem

        ' Check the MySQL connection.
        If Not CheckAndUpdateMySQLConnection(conn) Then
            Exit Sub
        End If

        ReadTypMonit(cbArea.SelectedItem)

        'tunel
        ReadTube()
        ReadMouth()
        ReadStope()

        'autor
        ReadAuthor()
    End Sub

#Region "EDIT OBJECT/TUBE/MOUTH/STOPE/AUTHOR"

    ''' <summary>
    ''' Reloads the object only when the dialog reports at least one edited area. Closing it without
    ''' changes leaves the form untouched.
    ''' </summary>
    Private Sub btEditObj_Click(sender As Object, e As EventArgs) Handles btEditObj.Click
        Dim FAdd As New fAdd_Object(PassedOID)
        FAdd.ShowDialog()

        Dim sAreaEdited As List(Of List(Of String)) = FAdd.AreasEdited
        If sAreaEdited.Count > 0 Then
            NactiObjekt(PassedOID)
        End If
    End Sub

    ''' <summary>
    ''' Opens the type editor for the TypTube category of the chosen area. The tube list is reloaded
    ''' before the returned name is selected, so a name just added in the dialog is already in the
    ''' list. An empty result clears the selection. Without an area, the dialog opens with an empty
    ''' area name and nothing is reloaded.
    ''' </summary>
    Private Sub btEditTube_Click(sender As Object, e As EventArgs) Handles btEditTube.Click
        Dim FTM As fAdd_TypMon

        'kontrola existence jmena tunelu
        If Not IsNothing(cbArea.SelectedItem) Then
            FTM = New fAdd_TypMon(cbArea.SelectedItem.ToString, "TypTube")
            FTM.ShowDialog()
            Dim sVysl As String = FTM.sOutputType
            ReadTube()
            If sVysl = "" Then
                cbTunnelTube.SelectedItem = Nothing
            Else
                cbTunnelTube.SelectedItem = sVysl
            End If
        Else
            FTM = New fAdd_TypMon("", "TypTube")
            FTM.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Works like the tube editor, but for the TypMouth category and cbTunnelMouth.
    ''' </summary>
    Private Sub btEditMouth_Click(sender As Object, e As EventArgs) Handles btEditMouth.Click
        Dim FTM As fAdd_TypMon

        'kontrola existence jmena tunelu
        If Not IsNothing(cbArea.SelectedItem) Then
            FTM = New fAdd_TypMon(cbArea.SelectedItem.ToString, "TypMouth")
            FTM.ShowDialog()
            Dim sVysl As String = FTM.sOutputType
            ReadMouth()
            If sVysl = "" Then
                cbTunnelMouth.SelectedItem = Nothing
            Else
                cbTunnelMouth.SelectedItem = sVysl
            End If
        Else
            FTM = New fAdd_TypMon("", "TypMouth")
            FTM.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Works like the tube editor, but for the TypStope category and cbStope.
    ''' </summary>
    Private Sub btEditStope_Click(sender As Object, e As EventArgs) Handles btEditStope.Click
        Dim FTM As fAdd_TypMon

        'kontrola existence jmena tunelu
        If Not IsNothing(cbArea.SelectedItem) Then
            FTM = New fAdd_TypMon(cbArea.SelectedItem.ToString, "TypStope")
            FTM.ShowDialog()
            Dim sVysl As String = FTM.sOutputType
            ReadStope()
            If sVysl = "" Then
                cbStope.SelectedItem = Nothing
            Else
                cbStope.SelectedItem = sVysl
            End If
        Else
            FTM = New fAdd_TypMon("", "TypStope")
            FTM.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Works like the tube editor, but for the Authors category and cbAuthor.
    ''' </summary>
    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        Dim FTM As fAdd_TypMon

        'kontrola existence jmena tunelu
        If Not IsNothing(cbArea.SelectedItem) Then
            FTM = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            FTM.ShowDialog()
            Dim sVysl As String = FTM.sOutputType
            ReadAuthor()
            If sVysl = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = sVysl
            End If
        Else
            FTM = New fAdd_TypMon("", "Authors")
            FTM.ShowDialog()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Searches geol_dok objects, passing the current area. Only the first selected object is
    ''' loaded. It also becomes PassedOID, and btEditObj is enabled by role alone, since an object
    ''' is now loaded.
    ''' </summary>
    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        Dim FSearch As New fSearchObject("geol_dok", cbArea.SelectedItem)
        FSearch.ShowDialog()
        Dim sVysl As List(Of String) = FSearch.SelectedObjects

        If sVysl.Count > 0 Then
            NactiObjekt(sVysl(0).ToString)

            'uprava jmena
            If UserRole = "Master" Or UserRole = "Supervizor" Or UserRole = "Localadmin" Then
                btEditObj.Enabled = True
            Else
                btEditObj.Enabled = False
            End If
            PassedOID = sVysl(0).ToString
        End If

        'vratime launcher na normal
        tsslKec.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()

    End Sub

End Class
