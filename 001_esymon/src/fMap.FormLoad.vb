' Sets up the main map window when it loads and tears it down when it closes. Loading first builds
' the resource manager, because every caption set later reads from it. It then prepares the temp
' folder, offers an update and runs the login dialog, whose result sets the shared bIsOnline flag.
' That flag decides whether the translation and area tables come from MySQL or from a local XML
' copy, and which menus are shown. When online, it also sets up the legend, the tile providers
' behind the background-map combo and the map mouse handlers, which chbBackMap_CheckedChanged
' later switches between.
Imports System.Resources
Imports MySql.Data.MySqlClient
Imports MapWinGIS

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

#Region "Основные элементы интерфейса и переменные"

    '-----------------------------------------------------------

    Private Sub fMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------
        ' RESOURCE MANAGER FOR PUBLIC VARIABLES (LOCAL CULTURE)
        LocRM = New ResourceManager("esymon.WinFormStrings", GetType(fMap).Assembly)

        ' Each session starts with an empty temp folder. The folder is created if it is missing
        ' and emptied if it exists, and fMap_FormClosed empties it again on exit.
        If Not System.IO.Directory.Exists(sAppLocalTemp) Then
            Call System.IO.Directory.CreateDirectory(sAppLocalTemp)
        Else
            Call DeleteFilesFromFolder(sAppLocalTemp)
        End If

        ' check if is a new version
        Try
            ' A non-empty URL from GetNewVersionUrl opens the download dialog modally, before
            ' login. Any exception from the check is caught and ignored, so a failed check cannot
            ' stop startup.
            Dim verHelper As New VersionHelper()
            Dim downloadUrl As String = verHelper.GetNewVersionUrl()
            If downloadUrl.Length > 0 Then
                Dim downloadDialog As New fDownloadUpdate(downloadUrl, verHelper.AlternativeVersionUrl)
                downloadDialog.ShowDialog()
            End If
        Catch ex As Exception
            'Do nothing
        End Try

        ' Any login result other than OK ends the whole application through End, so the rest of
        ' this method runs only after a successful login.
        Using f As New fLogIn()
            If f.ShowDialog = DialogResult.OK Then
                ' In offline mode only the Offline menu is available, and the map, data, export
                ' and admin menus are hidden. bIsOnline is the shared flag that the rest of this
                ' method and the other handlers test.
                If f.IsOnline = False Then
                    Me.tsmiOffline.Visible = True
                    Me.tsmiOffline.Enabled = True

                    Me.tsmiMap.Visible() = False
                    Me.tsmiMap.Enabled() = False

                    Me.tsmiData.Visible() = False
                    Me.tsmiData.Enabled() = False

                    Me.tsmiExport.Visible() = False
                    Me.tsmiExport.Enabled() = False

                    Me.tsmiAdmin.Visible() = False
                    Me.tsmiAdmin.Enabled() = False

                    bIsOnline = False
                Else
                    ' In online mode the layout is reversed. tsmiAdmin is shown here but narrowed
                    ' again by role further down.
                    Me.tsmiOffline.Visible = False
                    Me.tsmiOffline.Enabled = False

                    Me.tsmiMap.Visible() = True
                    Me.tsmiMap.Enabled() = True

                    Me.tsmiData.Visible() = True
                    Me.tsmiData.Enabled() = True

                    Me.tsmiExport.Visible() = True
                    Me.tsmiExport.Enabled() = True

                    Me.tsmiAdmin.Visible() = True
                    Me.tsmiAdmin.Enabled() = True

                    bIsOnline = True
                End If
            Else
                End
            End If
        End Using

        'DATA TABLES
        Dim dt As New DataTable
        If bIsOnline = True Then
            ' In online mode the ParamTranslat table is read through conn, and the local XML copy
            ' is replaced with it. This keeps the cache that offline sessions read in step with
            ' the server.
            Dim skommand As String = "SELECT PTID, Kod, Lang, Parameter FROM ParamTranslat;"
            Dim da As New MySqlDataAdapter(skommand, conn)
            da.Fill(dt)

            If System.IO.File.Exists(sAppLocal & "dtParamTranslat.xml") Then
                System.IO.File.Delete(sAppLocal & "dtParamTranslat.xml")
            End If

            ' DataTable.WriteXml needs a table name, so TableName is set before writing. The same
            ' name is used in the offline branch so both write the same shape of file.
            dt.TableName = "ParamTranslat"
            dt.WriteXml(sAppLocal & "dtParamTranslat.xml")

            'FILL THE AREA COMBOBOX ON THE TOOLBAR
            sKommand = "SELECT Area FROM `vUser_areas_" & Replace(UserName, "`", "``") & "`;"
            ' Areas come from a view named per user, and backticks in the user name are doubled so
            ' the name stays inside the quoted identifier. If Fill fails after dt is recreated, dt
            ' is empty and the area combo gets no items. The error dialog records class, area,
            ' user, machine and version, and loading then carries on.
            Try
                da = New MySqlDataAdapter(sKommand, conn)
                dt = New DataTable
                da.Fill(dt)
            Catch ex As Exception
                Dim objError As New VersionHelper()
                Dim sWhere As String = "Class: fMap; Sub: fMap_Load, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & objError.GetCurrentVersion()

                Using ferr As New fErrorMessage(ex.Message, ex.ToString, sWhere)
                    ferr.ShowDialog()
                End Using
            End Try
            ' Every Area value returned by the view becomes one item in the toolbar area combo, in
            ' the order the rows come back.
            For Each Row As DataRow In dt.Rows
                Me.tsComboArea.Items.Add(Row("Area"))
            Next
        Else
            'if the local file of paramtranslat does not exist, it must be filled
            'If not, it exists at the local folder of user
            If Not System.IO.File.Exists(sAppLocal & "dtParamTranslat.xml") Then
                ' In offline mode the XML cache is built only when it does not exist yet; an
                ' existing file is left as it is. FillParamTranslat supplies the rows, and writing
                ' them means later offline starts skip this step.
                dt = FillParamTranslat()
                dt.TableName = "ParamTranslat"
                dt.WriteXml(sAppLocal & "dtParamTranslat.xml")
            End If
        End If

        'if showinactive objects
        Dim sKommand2 As String = "SELECT * FROM user_entries WHERE User_name = @UserName AND Type = 'fOptions' AND Job = 'ShowInactiveObjects';"
        ' This option is read through cous, not conn, and it runs in both online and offline mode.
        ' The user name is passed as a parameter instead of being joined into the SQL.
        Dim da2 As New MySqlDataAdapter(sKommand2, cous)
        da2.SelectCommand.Parameters.AddWithValue("@UserName", UserName)
        dt = New DataTable
        dt.Clear()
        da2.Fill(dt)

        ' Only the first matching row counts. Its Value of 1 turns inactive objects on, and any
        ' other value turns them off. With no rows, bShowInactiveObjects keeps whatever value it
        ' already had.
        If dt.Rows.Count > 0 Then
            If dt.Rows(0)("Value") = 1 Then
                bShowInactiveObjects = True
            Else
                bShowInactiveObjects = False
            End If
        End If

        ' Every caption below is looked up in LocRM, so the text follows the culture of the
        ' resource set loaded at the top of this method.
        Me.Text = "eSymon"
        Me.tsmiMap.Text = LocRM.GetString("sLbl22_fMap")
        Me.tsmiData.Text = LocRM.GetString("sLbl38_fMap")
        Me.tsmiExport.Text = LocRM.GetString("sLbl39_fMap")
        Me.tsmiAdmin.Text = LocRM.GetString("sLbl40_fMap")
        Me.tsmiOffline.Text = LocRM.GetString("Offline")

        Label1.Text = LocRM.GetString("Layers")
        Label2.Text = LocRM.GetString("sLbl31_fMap")
        ToolStripStatusLabel1.Text = LocRM.GetString("sLbl1_fMap")

        Me.tsmiData4Grid.Text = LocRM.GetString("sLbl2_fMap")
        Me.tsmiImportData.Text = LocRM.GetString("sLbl3_fMap")
        Me.tsmiImportClipboard.Text = LocRM.GetString("sLbl4_fMap")
        Me.tsmiImportDocs.Text = LocRM.GetString("sLbl24_fMap")
        Me.tsmiEditObj.Text = LocRM.GetString("sLbl1_fAdd_Object")
        Me.tsmiRecalcGWL.Text = LocRM.GetString("sLbl1_fAbsGWL")
        Me.tsmiEditTyOfMon.Text = LocRM.GetString("sLbl1_fAdd_TypMon")
        Me.tsmiEditAuthor.Text = LocRM.GetString("sLbl17_fAdd_TypMon")
        Me.tsmiEditRecipients.Text = LocRM.GetString("sLbl1_fEditRecipient")
        Me.tsmiInterpolation.Text = LocRM.GetString("sLbl21_fMap")

        Me.btUp.Text = LocRM.GetString("sLbl6_fMap")
        Me.btDown.Text = LocRM.GetString("sLbl7_fMap")
        Me.chbSelection.Text = LocRM.GetString("sLbl45_fMap")
        Me.btShowGraph.Text = LocRM.GetString("sLbl46_fMap")

        Me.tsmiGeolDok.Text = LocRM.GetString("sLbl26_fMap")
        ' The online and offline geological documentation items read the same key, so both menus
        ' show the same caption.
        Me.tsmiGeolDokOffline.Text = LocRM.GetString("sLbl26_fMap")
        Me.tsmiKonvergence.Text = LocRM.GetString("sLbl27_fMap")
        Me.tsmiConvergWarning.Text = LocRM.GetString("sLbl1_fWarningConverg")
        Me.tsmiConvergDemage.Text = LocRM.GetString("sLbl1_fConvergDemage")
        Me.tsmiWeather.Text = LocRM.GetString("sLbl28_fMap")
        Me.tsmiCheckMissingFiles.Text = LocRM.GetString("sLbl29_fMap")
        Me.tsmiDocuments.Text = LocRM.GetString("sLbl30_fMap")
        Me.tsmiDiskont.Text = LocRM.GetString("sLbl33_fMap")
        Me.tsmiLastChanges.Text = LocRM.GetString("sLbl34_fMap")
        Me.tsmiInclinometry.Text = LocRM.GetString("sLbl35_fMap")
        Me.tsmiHGmonit.Text = LocRM.GetString("sLbl36_fMap")
        Me.tsmiCoordFaces.Text = LocRM.GetString("sLbl1_fCoordFaces")
        Me.tsmiExportGeolDok.Text = LocRM.GetString("sLbl37_fMap")
        Me.tsmiConvergProt.Text = LocRM.GetString("sLbl47_fMap")
        ' tsmiInclinoOut reuses the inclinometry key sLbl35_fMap, the same one tsmiInclinometry
        ' uses.
        Me.tsmiInclinoOut.Text = LocRM.GetString("sLbl35_fMap")
        Me.tsmiArea.Text = LocRM.GetString("Area") & ":"

        Me.chbBackMap.Text = LocRM.GetString("sLbl5_fMap")
        Me.tsmiSnapShot.Text = LocRM.GetString("sLbl41_fMap")

        Me.tsmiPrecipTotals.Text = LocRM.GetString("sLbl3_fPrecipTotal")

        Me.tsmiGenSelObj.Text = LocRM.GetString("sLbl1_fGeneralSelect")
        Me.tsmiBlastings.Text = LocRM.GetString("sLbl1_fBlasting")
        Me.tsmiSeismicMonitor.Text = LocRM.GetString("sLbl1_fSeismicEdit")
        Me.tsmiDilatometry.Text = LocRM.GetString("Dilatometry")
        Me.tsmiDeformometry.Text = LocRM.GetString("sLbl1_fDeformoEdit")
        Me.tsmiDocuPnts.Text = LocRM.GetString("sLbl1_fDocuLorralinEdit")
        Me.tsmiTiltMeas.Text = LocRM.GetString("sLbl1_fTiltEdit")
        Me.tsmiDynaMeas.Text = LocRM.GetString("sLbl1_fDynamoEdit")
        Me.tsmiAboveLimit.Text = LocRM.GetString("sLbl1_fOverLimit")
        Me.tsmiEnviroData.Text = LocRM.GetString("sLbl1_fExportEnviroData")
        Me.tsmiGeodezie.Text = LocRM.GetString("sLbl1_fSurveyEdit")
        Me.tsmiExtenzometrie.Text = LocRM.GetString("sLbl1_fExtenzoEdit")

        'TOOLBAR WITH BUTTONS
        Me.tbtNone.Text = LocRM.GetString("sLbl8_fMap")
        ' Each toolbar button uses one key for both its Text and its ToolTipText, so the caption
        ' and the hover text always match.
        Me.tbtNone.ToolTipText = LocRM.GetString("sLbl8_fMap")
        Me.tbtIdentify.Text = LocRM.GetString("sLbl9_fMap")
        Me.tbtIdentify.ToolTipText = LocRM.GetString("sLbl9_fMap")
        Me.tbtSelect.Text = LocRM.GetString("sLbl10_fMap")
        Me.tbtSelect.ToolTipText = LocRM.GetString("sLbl10_fMap")
        ' The create caption is built from two keys: "Add", a space, then the lowercased
        ' sLbl4_fWarningConverg text. The tooltip and tsmiCreate are built the same way.
        Me.tbtCreate.Text = LocRM.GetString("Add") & " " & LocRM.GetString("sLbl4_fWarningConverg").ToLower
        Me.tbtCreate.ToolTipText = LocRM.GetString("Add") & " " & LocRM.GetString("sLbl4_fWarningConverg").ToLower
        Me.tbtSelectPoly.Text = LocRM.GetString("sLbl11_fMap")
        Me.tbtSelectPoly.ToolTipText = LocRM.GetString("sLbl11_fMap")
        Me.tbtPan.Text = LocRM.GetString("sLbl12_fMap")
        Me.tbtPan.ToolTipText = LocRM.GetString("sLbl12_fMap")
        Me.tbtZoomIn.Text = LocRM.GetString("sLbl13_fMap")
        Me.tbtZoomIn.ToolTipText = LocRM.GetString("sLbl13_fMap")
        Me.tbtZoomOut.Text = LocRM.GetString("sLbl14_fMap")
        Me.tbtZoomOut.ToolTipText = LocRM.GetString("sLbl14_fMap")
        Me.tbtMeasure.Text = LocRM.GetString("sLbl20_fMap")
        Me.tbtMeasure.ToolTipText = LocRM.GetString("sLbl20_fMap")
        Me.tbtAddLyr.Text = LocRM.GetString("sLbl15_fMap")
        Me.tbtAddLyr.ToolTipText = LocRM.GetString("sLbl15_fMap")
        Me.tbtRemLyr.Text = LocRM.GetString("sLbl16_fMap")
        Me.tbtRemLyr.ToolTipText = LocRM.GetString("sLbl16_fMap")

        'MENUSTRIP
        Me.tsmiNone.Text = LocRM.GetString("sLbl8_fMap")
        ' These menu items use the same keys as the toolbar buttons above, so each menu entry
        ' reads the same as its button.
        Me.tsmiIdentify.Text = LocRM.GetString("sLbl9_fMap")
        Me.tsmiSelect.Text = LocRM.GetString("sLbl10_fMap")
        Me.tsmiCreate.Text = LocRM.GetString("Add") & " " & LocRM.GetString("sLbl4_fWarningConverg").ToLower
        Me.tsmiPolySelect.Text = LocRM.GetString("sLbl11_fMap")
        Me.tsmiPan.Text = LocRM.GetString("sLbl12_fMap")
        Me.tsmiZoomIn.Text = LocRM.GetString("sLbl13_fMap")
        Me.tsmiZoomOut.Text = LocRM.GetString("sLbl14_fMap")
        Me.tsmiAddLyr.Text = LocRM.GetString("sLbl15_fMap")
        Me.tsmiRemLyr.Text = LocRM.GetString("sLbl16_fMap")
        Me.tsmiFindObject.Text = LocRM.GetString("sLbl2_fSelectGeneral")
        Me.tsmiAdjSelect.Text = LocRM.GetString("sLbl23_fMap")
        Me.tsmiOptions.Text = LocRM.GetString("sLbl48_fMap")
        Me.tsmiOptions.ToolTipText = LocRM.GetString("sLbl49_fMap")
        Me.tsmiContactAdmin.Text = LocRM.GetString("sLbl1_fSendMessageAdmin")

        Me.tsmiEditUser.Text = LocRM.GetString("sLbl1_fEditUser")
        Me.tsmiAddArea.Text = LocRM.GetString("sLbl44_fMap")
        Me.tsmiUnsafeEdits.Text = LocRM.GetString("sLbl1_fUnsafeEdits")

        'CONTEXT MENU OF LEGEND
        Me.cmiAttrTab.Text = LocRM.GetString("sLbl17_fMap")
        Me.cmiLyrProp.Text = LocRM.GetString("sLbl18_fMap")
        Me.cmiRemLyr.Text = LocRM.GetString("sLbl16_fMap")
        Me.cmiZoom2Lyr.Text = LocRM.GetString("sLbl19_fMap")

        'THEN OTHER SETTINGS OF USER INTERFACE
        'UP AND DOWN BUTTONS IN THE LEGEND - DISABLEDs
        Me.btUp.Enabled = False
        ' Both legend order buttons start disabled here, in online and offline mode alike.
        Me.btDown.Enabled = False

        'if offline
        If bIsOnline = False Then
            ' In offline mode the area, monitor, background and WMS combos are disabled. None of
            ' the map setup in the Else branch runs, so the legend columns, tile providers, mouse
            ' handlers and lWMS_used are not set up here.
            Me.tsComboArea.Enabled = False
            Me.tsComboMonitor.Enabled = False
            Me.cbBackMap.Enabled = False
            Me.cbWMS.Enabled = False

            Me.tsmiTest.Enabled = False
            Me.tsmiTest.Visible = False
        Else
            ' Import and edit items, with their two separators, are shown only to the Supervizor,
            ' Master and Localadmin roles. Every other role value, including an unknown one, falls
            ' into the hiding branch.
            If UserRole = "Supervizor" Or UserRole = "Master" Or UserRole = "Localadmin" Then
                Me.tsmiImportData.Enabled = True
                Me.tsmiImportClipboard.Enabled = True
                Me.tsmiImportDocs.Enabled = True
                Me.tsmiEditObj.Enabled = True
                Me.tsmiRecalcGWL.Enabled = True
                Me.tsmiEditTyOfMon.Enabled = True
                Me.tsmiEditAuthor.Enabled = True
                Me.tsmiEditRecipients.Enabled = True
                Me.tsmiImportData.Visible = True
                Me.tsmiImportClipboard.Visible = True
                Me.tsmiImportDocs.Visible = True
                Me.tsmiEditObj.Visible = True
                Me.tsmiRecalcGWL.Visible = True
                Me.tsmiEditTyOfMon.Visible = True
                Me.tsmiEditAuthor.Visible = True
                Me.tsmiEditRecipients.Visible = True
                Me.ToolStripSeparator1.Visible = True
                Me.ToolStripSeparator2.Visible = True
            Else
                Me.tsmiImportData.Enabled = False
                Me.tsmiImportClipboard.Enabled = False
                Me.tsmiImportDocs.Enabled = False
                Me.tsmiEditObj.Enabled = False
                Me.tsmiRecalcGWL.Enabled = False
                Me.tsmiEditTyOfMon.Enabled = False
                Me.tsmiEditAuthor.Enabled = False
                Me.tsmiEditRecipients.Enabled = False
                Me.tsmiImportData.Visible = False
                Me.tsmiImportClipboard.Visible = False
                Me.tsmiImportDocs.Visible = False
                Me.tsmiEditObj.Visible = False
                Me.tsmiRecalcGWL.Visible = False
                Me.tsmiEditTyOfMon.Visible = False
                Me.tsmiEditAuthor.Visible = False
                Me.tsmiEditRecipients.Visible = False
                Me.ToolStripSeparator1.Visible = False
                Me.ToolStripSeparator2.Visible = False
            End If


            ' This check overrides the admin menu that was enabled after login: only Master and
            ' Localadmin keep it.
            If UserRole = "Master" Or UserRole = "Localadmin" Then
                Me.tsmiAdmin.Enabled = True
                Me.tsmiAdmin.Visible = True
            Else
                Me.tsmiAdmin.Enabled = False
                Me.tsmiAdmin.Visible = False
            End If

            ' The test menu is shown only to Master.
            If UserRole = "Master" Then
                Me.tsmiTest.Enabled = True
                Me.tsmiTest.Visible = True
            Else
                Me.tsmiTest.Enabled = False
                Me.tsmiTest.Visible = False
            End If

            ' These module menus are hidden and disabled for every online user at load, whatever
            ' the role.
            Me.tsmiGeolDok.Enabled = False
            Me.tsmiGeolDok.Visible = False
            Me.ToolStripSeparator6.Visible = False

            Me.tsmiKonvergence.Enabled = False
            Me.tsmiKonvergence.Visible = False
            Me.tsmiWeather.Enabled = False
            Me.tsmiWeather.Visible = False
            Me.tsmiInclinometry.Enabled = False
            Me.tsmiInclinometry.Visible = False
            Me.tsmiHGmonit.Enabled = False
            Me.tsmiHGmonit.Visible = False

            Me.tsmiSeismicMonitor.Enabled = False
            Me.tsmiSeismicMonitor.Visible = False
            Me.tsmiDilatometry.Enabled = False
            Me.tsmiDilatometry.Visible = False
            Me.tsmiDeformometry.Enabled = False
            Me.tsmiDeformometry.Visible = False
            Me.tsmiDocuPnts.Enabled = False
            Me.tsmiDocuPnts.Visible = False
            Me.tsmiTiltMeas.Enabled = False
            Me.tsmiTiltMeas.Visible = False
            Me.tsmiDynaMeas.Enabled = False
            Me.tsmiDynaMeas.Visible = False
            Me.tsmiGeodezie.Enabled = False
            Me.tsmiGeodezie.Visible = False
            Me.tsmiExtenzometrie.Enabled = False
            Me.tsmiExtenzometrie.Visible = False

            ' Creating an object is disabled in both the menu and the toolbar at load.
            Me.tsmiCreate.Enabled = False
            Me.tbtCreate.Enabled = False

            ' The legend is cleared and rebuilt as a details view with checkboxes and two columns:
            ' order (55 px) and layer name (200 px).
            lvLegend.Clear()
            lvLegend.View = View.Details
            lvLegend.CheckBoxes = True
            lvLegend.LabelEdit = False
            lvLegend.AllowColumnReorder = True
            lvLegend.FullRowSelect = True
            lvLegend.GridLines = True
            'Add column headers
            lvLegend.Columns.Add(LocRM.GetString("Order"), 55, HorizontalAlignment.Left)
            lvLegend.Columns.Add(LocRM.GetString("Layer"), 200, HorizontalAlignment.Left)

            'MAPA BACK
            'INITIALIZING THE BACKGROUND MAPS
            AxMap1.Tiles.ClearCache(tkCacheType.Disk)
            AxMap1.Tiles.ClearCache(tkCacheType.RAM)

            ' adding South Africa CD:NGI Aerial'
            Dim providers As TileProviders = AxMap1.Tiles.Providers
            ' The Add call takes an id, a name, a URL template, the projection and the minimum and
            ' maximum zoom. So id 1025 covers zoom 1 to 22, and id 1026 below covers 0 to 18.
            Dim tileCodeId As Integer = 1025
            Dim success As Boolean
            success = providers.Add(tileCodeId, "South Africa CD:NGI Aerial", "http://{switch:a,b,c}.aerial.openstreetmap.org.za/ngi-aerial/{zoom}/{x}/{y}.jpg", tkTileProjection.SphericalMercator, 1, 22)
            ' adding OSM bright
            tileCodeId = 1026
            success = providers.Add(tileCodeId, "OSM-bright", "http://203.0.113.10:8080/styles/osm-bright-gl/{zoom}/{x}/{y}.png", tkTileProjection.SphericalMercator, 0, 18)

            Dim listOfBackMaps As New ArrayList
            ' Only providers whose Id is in lixt enter the combo. They are added in the order of
            ' the provider collection, not the order of lixt, and each is named from the provider.
            Dim lixt() As Integer = {1, 2, 6, 8, 9, 22, 1025, 1026}
            For i As Integer = 0 To providers.Count - 1
                If lixt.Contains(providers.Id(i)) Then
                    listOfBackMaps.Add(New BackgroundMap(providers.Name(i), providers.Id(i)))
                End If
            Next

            'Add Bing Satellite
            listOfBackMaps.Add(New BackgroundMap("Bing Satellite", 9999))

            ' The combo shows the BackgroundMap Name, and its SelectedValue is the BackgroundMap
            ' Index, which is the provider id or 9999.
            cbBackMap.DataSource = listOfBackMaps
            cbBackMap.DisplayMember = "Name"
            cbBackMap.ValueMember = "Index"

            AxMap1.Tiles.ProviderId = 1028
            cbBackMap.SelectedItem = Nothing
            ' Count - 2 selects the entry just before Bing. For example, with all eight listed ids
            ' found, Count is 9 and index 7, the last provider entry, is selected. With none
            ' found, Count is 1 and the index is -1, so nothing is selected.
            cbBackMap.SelectedIndex = listOfBackMaps.Count - 2

            ' The control raises MouseDownEvent and MouseUpEvent only when these flags are set, so
            ' the handlers attached below rely on them.
            AxMap1.SendMouseDown = True
            AxMap1.SendMouseUp = True

            AddHandler AxMap1.ShapeHighlighted, AddressOf Me.AxMap1ShapeHighlighted
            AddHandler AxMap1.MouseDownEvent, AddressOf Me.AxMap1_MouseDownEvent
            AddHandler AxMap1.MouseUpEvent, AddressOf Me.AxMap1_MouseUpEvent

            'KONEC MAPA BACK

            AxMap1.CursorMode = tkCursorMode.cmNone
            Me.ToolTip1.Active = False
            ' The click handler is called directly so the map starts in selection mode, exactly as
            ' if the user had pressed the select button.
            tbtSelect_Click(tbtSelect, New EventArgs())

            lWMS_used = New List(Of WMS_used)

            ' Tile.log
            Dim GlobalSettings As New GlobalSettings
            ' Tile requests are logged to tile.log in the local application folder, with the
            ' second argument passed as False.
            GlobalSettings.StartLogTileRequests(sAppLocal & "\tile.log", False)

        End If

    End Sub

    'backmap hold background map 
    Private Sub chbBackMap_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chbBackMap.CheckedChanged
        ' When checked, the combo is enabled and the current selection is applied to the map.
        ' Nothing changes if no item is selected.
        If chbBackMap.Checked Then
            cbBackMap.Enabled = True

            If Not IsNothing(cbBackMap.SelectedItem) Then
                Try
                    'trying to get data from the internet
                    If cbBackMap.SelectedValue = "9999" Then
                        AxMap1.TileProvider = tkTileProvider.BingSatellite
                        Dim setTileKey As GlobalSettings = New GlobalSettingsClass()
                        With setTileKey
                            .BingApiKey = "YOUR_BING_API_KEY"
                            .AllowProjectionMismatch = False
                            .ReprojectLayersOnAdding = True
                            .AllowLayersWithoutProjections = True
                        End With
                        AxMap1.Tiles.DoCaching(tkCacheType.Disk) = True
                        AxMap1.Tiles.UseCache(tkCacheType.Disk) = True
                        AxMap1.Tiles.Visible = True
                    Else
                        AxMap1.Tiles.ProviderId = cbBackMap.SelectedValue
                    End If
                    ' The map is redrawn so the new background appears. Exceptions are caught and
                    ' ignored, so a failing tile source leaves the map as it was.
                    AxMap1.Redraw()
                Catch ex As Exception
                End Try
            End If
        Else
            ' When unchecked, the combo is disabled, and with an item selected the ProviderId is
            ' set to -1 and the map is redrawn.
            cbBackMap.Enabled = False
            If Not IsNothing(cbBackMap.SelectedItem) Then
                Try
                    AxMap1.Tiles.ProviderId = -1
                    AxMap1.Redraw()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub fMap_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.Closing
        ' Cleanup runs only when portFwdl exists. It stops portFwdl, disconnects client, then
        ' removes all layers and disposes the map control, clearing the field.
        If Not (portFwdl Is Nothing) Then
            portFwdl.Stop()
            client.Disconnect()
            AxMap1.RemoveAllLayers()
            AxMap1.Dispose()
            AxMap1 = Nothing
        End If
    End Sub

    Private Sub fMap_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The temp folder is emptied again, matching the cleanup done at load.
        Call DeleteFilesFromFolder(sAppLocalTemp)
    End Sub

#End Region

End Class
