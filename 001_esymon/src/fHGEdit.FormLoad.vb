' Sets up a data-entry form: it fills every caption from the LocRM resource manager, loads the
' base lists and starts with most inputs locked. Picking an area shows that area's coordinate
' reference system and reloads the author, value-type, limit-type, parameter and monitoring-type
' lists for it. Picking a monitoring type loads its objects, locks the object combos and
' save/check buttons, and hands the area and type to bWorker2 as a two-element string array. Two
' handlers keep the status-bar progress bar sized to the right-hand split panel. The buttons open
' the author editor or show parameter and object tables in a modal viewer.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports MapWinGIS
Imports System.ComponentModel
Imports Renci.SshNet
Imports System.Text
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    Private Sub fHGEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Every caption comes from LocRM by key. Several keys belong to other forms' resource sets
        ' (fInklinoEdit, fAdd_Object, fGTMGeolDok), so those strings are shared between forms.
        Me.Text = LocRM.GetString("sLbl1_fHGEdit")
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit")
        tpData.Text = LocRM.GetString("sLbl6_fHGEdit")
        tpHGData.Text = LocRM.GetString("sLbl2_fHGEdit")
        tpDataloggerData.Text = LocRM.GetString("sLbl27_fHGEdit")
        tpChemData.Text = LocRM.GetString("sLbl58_fHGEdit")
        tpEditDelData.Text = LocRM.GetString("sLbl7_fHGEdit")

        Label1.Text = LocRM.GetString("Area") + ":"
        Label2.Text = LocRM.GetString("TypMon") + ":"
        Label77.Text = LocRM.GetString("Material") + ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") + ":"
        Label31.Text = LocRM.GetString("sLbl11_fHGEdit") + ":"

        btShowParams.Text = LocRM.GetString("sLbl13_fHGEdit")
        btShowObjects.Text = LocRM.GetString("sLbl14_fHGEdit")
        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") + ":"
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") + ":"
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") + ":"
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") + " (" + LocRM.GetString("mamsl") + "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") + ":"
        Label10.Text = LocRM.GetString("Depth") + " (m):"
        Label13.Text = LocRM.GetString("Stationing") + " (m):"
        Label6.Text = LocRM.GetString("Description") + ":"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")
        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") + ":"
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        Label14.Text = LocRM.GetString("myObject") + ":"
        Label24.Text = LocRM.GetString("myDate") + ":"

        gbWeirData.Text = LocRM.GetString("sLbl3_fHGEdit")
        btSaveWeir.Text = LocRM.GetString("sLbl4_fHGEdit")
        btCalcSlave.Text = LocRM.GetString("sLbl12_fHGEdit")
        Label9.Text = LocRM.GetString("sLbl5_fHGEdit") + " (°C):"
        Label17.Text = LocRM.GetString("Conductivity") + " (uS/cm):"
        Label19.Text = LocRM.GetString("DOxygen") + " (mg/l):"
        Label21.Text = LocRM.GetString("ORP") + " (mV):"
        Label30.Text = LocRM.GetString("TDS") + " (mg/l):"
        Label22.Text = LocRM.GetString("Method") + ":"
        Label23.Text = LocRM.GetString("Description") + ":"
        btCheckNewData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveNewData.Text = LocRM.GetString("sMsg20_fInklinoEdit") 'Speichern
        tpAddNewHydro.Text = LocRM.GetString("sLbl4_fInklinoEdit")

        Label15.Text = LocRM.GetString("myObject") + ":"
        Label16.Text = LocRM.GetString("myDate") + ":"
        btCheckEditData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveEditData.Text = LocRM.GetString("sLbl8_fHGEdit")
        btDeleteData.Text = LocRM.GetString("Delete") + " data"

        tpAddHGdata.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        btPasHGdata.Text = LocRM.GetString("Paste")
        btCleHGdata.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheckHGdata.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveHGdata.Text = LocRM.GetString("sMsg20_fInklinoEdit") 'Speichern

        tpAddNewChem.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        Label29.Text = LocRM.GetString("sLbl10_fHGEdit")
        btPasChemData.Text = LocRM.GetString("Paste")
        btCleChemData.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheChemData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSavChemData.Text = LocRM.GetString("sMsg20_fInklinoEdit") 'Speichern
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        myStatusLabel.Text = LocRM.GetString("Ready")
        tbMethod.Text = LocRM.GetString("FieldMeas")

        'Datalogger
        tpDatalogger.Text = LocRM.GetString("sLbl22_fHGEdit")
        tpGeneralDatalog.Text = LocRM.GetString("sLbl44_fHGEdit")
        ' This tab title is a fixed literal and is not localized.
        tpFiedlerDatalog.Text = "Fiedler"
        Label32.Text = LocRM.GetString("myObject") + ":"
        Label41.Text = LocRM.GetString("sLbl24_fHGEdit") + ":"
        Label42.Text = LocRM.GetString("sLbl25_fHGEdit") + ":"
        Label33.Text = LocRM.GetString("Equation") + ":"
        ' The localized heading is followed by the operators the equation field accepts:
        ' parentheses, plus, minus, times and divide.
        Label34.Text = LocRM.GetString("sLbl15_fHGEdit") + ": (  )  +  -  *  /"
        ' The example constant is built with the current culture's decimal separator, so it reads
        ' as 9.81 or 9,81 and matches how numbers are typed on this machine.
        Label40.Text = LocRM.GetString("sLbl16_fHGEdit") + ": c5-((c1*v1*v1+c2*v1+c3)+c4*v2)/9" + CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator + "81"
        Label35.Text = LocRM.GetString("sLbl17_fHGEdit") + ":"
        Label36.Text = LocRM.GetString("sLbl18_fHGEdit") + ":"
        Label39.Text = LocRM.GetString("sLbl19_fHGEdit")
        btTestEquation.Text = LocRM.GetString("sLbl20_fHGEdit")
        Label37.Text = LocRM.GetString("Result") + ":"
        Label38.Text = LocRM.GetString("myComment") + ":"
        Label45.Text = LocRM.GetString("ValueType") + ":"
        btSaveDatalogger.Text = LocRM.GetString("sLbl21_fHGEdit")

        'General datalog
        'Column 1
        Label46.Text = LocRM.GetString("myObject") + ":"
        Label48.Text = LocRM.GetString("sLbl24_fHGEdit") + ":"
        Label49.Text = LocRM.GetString("sLbl25_fHGEdit") + ":"
        Label50.Text = LocRM.GetString("sLbl31_fHGEdit") + ":"
        Label55.Text = LocRM.GetString("ValueType") + ":"
        'Column 2
        chbFiedlerFlow.Text = LocRM.GetString("sLbl32_fHGEdit") + "/" + LocRM.GetString("Weir")
        chbFiedlerLevel.Text = LocRM.GetString("sLbl41_fHGEdit")
        chbFiedlerTemp.Text = LocRM.GetString("sLbl42_fHGEdit")
        Label51.Text = LocRM.GetString("sLbl33_fHGEdit") + ":"
        Label52.Text = LocRM.GetString("sLbl34_fHGEdit") + ":"
        Label53.Text = LocRM.GetString("sLbl35_fHGEdit") + ":"
        Label54.Text = LocRM.GetString("sLbl36_fHGEdit") + ":"
        btSaveFiedlerDatalog.Text = LocRM.GetString("sLbl37_fHGEdit")
        chbFiedlerWarning.Text = LocRM.GetString("sLbl38_fHGEdit")
        Label58.Text = LocRM.GetString("sLbl39_fHGEdit") + ":"
        Label59.Text = LocRM.GetString("sLbl40_fHGEdit") + ":"
        ' The trailing asterisk on these three channel labels points to the footnote text set on
        ' Label73 below.
        Label60.Text = LocRM.GetString("sLbl43_fHGEdit") + ":*"
        Label61.Text = LocRM.GetString("sLbl43_fHGEdit") + ":*"
        Label62.Text = LocRM.GetString("sLbl43_fHGEdit") + ":*"
        Label73.Text = "*" + LocRM.GetString("sLbl56_fHGEdit")

        Label67.Text = LocRM.GetString("myObject") + ":"
        Label68.Text = LocRM.GetString("sLbl24_fHGEdit") + ":"
        Label69.Text = LocRM.GetString("sLbl25_fHGEdit") + ":"
        Label71.Text = LocRM.GetString("sLbl53_fHGEdit") + ":"
        Label70.Text = LocRM.GetString("ValueType") + ":"
        chbSommerWarning.Text = LocRM.GetString("sLbl38_fHGEdit")
        Label79.Text = LocRM.GetString("sLbl39_fHGEdit") + " (" + LocRM.GetString("mamsl") + "):"
        Label80.Text = LocRM.GetString("sLbl40_fHGEdit") + " (" + LocRM.GetString("mamsl") + "):"

        chbSommerFlow.Text = LocRM.GetString("sLbl32_fHGEdit")
        chbSommerLevel.Text = LocRM.GetString("sLbl41_fHGEdit")
        chbSommerTemp.Text = LocRM.GetString("sLbl42_fHGEdit")
        ' These asterisks refer to the footnote on Label72 for the second logger panel.
        Label81.Text = LocRM.GetString("sLbl43_fHGEdit") + ":*"
        Label82.Text = LocRM.GetString("sLbl43_fHGEdit") + ":*"
        Label78.Text = LocRM.GetString("sLbl43_fHGEdit") + ":*"
        btSaveSommerDatalog.Text = LocRM.GetString("sLbl54_fHGEdit")
        Label72.Text = "*" + LocRM.GetString("sLbl55_fHGEdit")

        Label74.Text = LocRM.GetString("sLbl57_fHGEdit") + ":"
        Label75.Text = LocRM.GetString("sLbl57_fHGEdit") + ":"
        Label76.Text = LocRM.GetString("sLbl57_fHGEdit") + ":"

        'Datalogger files
        tpAddDataloggerData.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        Label43.Text = LocRM.GetString("myObject") + ":"
        Label44.Text = LocRM.GetString("Parameters") + ":"
        btOpenDataloggerFile.Text = LocRM.GetString("sLbl4_fConvergence")
        btOrganizeData.Text = LocRM.GetString("sLbl28_fHGEdit")
        Label47.Text = LocRM.GetString("Method") + ":"
        tbMethodDatalog.Text = LocRM.GetString("Datalogger")
        tpDatalogger_1.Text = LocRM.GetString("sMsg83_fHGEdit")
        tpDatalogger_2.Text = LocRM.GetString("sMsg84_fHGEdit")
        btDatalogCheckData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btDatalogDataImport.Text = LocRM.GetString("sMsg82_fHGEdit")

        'Limit values
        tpLimits.Text = LocRM.GetString("LimitValues")
        gbLimitType.Text = LocRM.GetString("sLbl48_fHGEdit")
        rbCreateNewLimitType.Text = LocRM.GetString("sLbl5_fAdd_TypMon")
        rbEditExistingLimitType.Text = LocRM.GetString("sLbl49_fHGEdit")
        btRefresh.Text = LocRM.GetString("Refresh")
        btDeleteLimit.Text = LocRM.GetString("sLbl52_fHGEdit")
        Label63.Text = LocRM.GetString("myObjects") + ":"
        Label64.Text = LocRM.GetString("Parameters") + ":"
        chbSelAllLimitType.Text = LocRM.GetString("sLbl2_fSelect")
        gbLimits.Text = LocRM.GetString("sLbl45_fHGEdit")
        Label65.Text = LocRM.GetString("Minimum") + ":"
        Label66.Text = LocRM.GetString("Maximum") + ":"
        btCreateTable.Text = LocRM.GetString("sLbl51_fHGEdit")
        btClearTableLimits.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btSaveLimits.Text = LocRM.GetString("sLbl50_fHGEdit")

        'Tab Offline
        chbSelectAllOffline.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tpOffline.Text = LocRM.GetString("sLbl59_fHGEdit")
        tpOffline_1.Text = LocRM.GetString("sLbl59_fHGEdit")
        Label83.Text = LocRM.GetString("sLbl60_fHGEdit")
        chbCheckDepth.Text = LocRM.GetString("sLbl61_fHGEdit")
        btSaveOffline.Text = LocRM.GetString("sLbl62_fHGEdit")

        ' Area, weir and parameter-table data are read before any area is preselected. Selecting
        ' an area below raises cbArea_SelectedIndexChanged, which reads the parameter table again
        ' for that area.
        ReadArea()
        ReadWeir()
        ReadParamTable()

        ' When the global AreaName matches a list item, that area is selected and the combo is
        ' disabled, so the form stays on that area. If no item matches, the combo stays free to
        ' use.
        If IsNothing(AreaName) = False Or AreaName <> "" Then
            For i = 0 To cbArea.Items.Count - 1

                If cbArea.Items.Item(i).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items.Item(i)
                    cbArea.Enabled = False
                End If
            Next
        End If

        ' The date picker starts at midnight of today, with the time part zeroed. For example,
        ' opening the form at 14:37 gives today's date at 00:00:00.
        Dim dtNow As Date = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtpNewData.Value = dtNow

        ' Weir, water-quality and logger-setting inputs start disabled, along with every object
        ' combo and save button. Here they stay locked until an area and a monitoring type are
        ' chosen.
        cbWeirType.Enabled = False
        Label25.Enabled = False
        Label27.Enabled = False
        tbH.Enabled = False
        Label26.Enabled = False
        tbQ.Enabled = False
        Label28.Enabled = False
        Label9.Enabled = False
        tbTemp.Enabled = False
        Label17.Enabled = False
        tbCond.Enabled = False
        Label19.Enabled = False
        tbO2.Enabled = False
        Label20.Enabled = False
        tbPH.Enabled = False
        Label21.Enabled = False
        tbORP.Enabled = False
        Label30.Enabled = False
        tbTDS.Enabled = False
        Label22.Enabled = False
        tbMethod.Enabled = False
        Label23.Enabled = False
        rtbComment.Enabled = False
        btInfo.Enabled = False
        btCalcSlave.Enabled = False
        Label51.Enabled = False
        cbFiedlerWeirType.Enabled = False
        btFiedlerWeirPic.Enabled = False
        Label52.Enabled = False
        tbFiedlerChannelWidth.Enabled = False
        Label53.Enabled = False
        tbFiedlerWeirWidth.Enabled = False
        Label54.Enabled = False
        tbFiedlerS.Enabled = False
        Label56.Enabled = False
        tbFiedlerMin.Enabled = False
        Label57.Enabled = False
        tbFiedlerMax.Enabled = False
        Label58.Enabled = False
        tbFiedlerWarningMin.Enabled = False
        Label59.Enabled = False
        tbFiedlerWarningMax.Enabled = False
        Label60.Enabled = False
        nudFiedlerChannelNumFlow.Enabled = False
        Label61.Enabled = False
        nudFiedlerChannelNumTemp.Enabled = False
        Label62.Enabled = False
        nudFiedlerChannelNumLevel.Enabled = False
        TableLayoutPanel85.Enabled = False
        TableLayoutPanel84.Enabled = False
        cbObjectDatalogger.Enabled = False
        cbObjectFiedler.Enabled = False
        cbObjectSommer.Enabled = False
        cbObject.Enabled = False
        cbObjectNewData.Enabled = False
        cbObjectDataloggerData.Enabled = False
        cbObj2EditDel.Enabled = False
        btEditAuthor.Enabled = False
        btShowParams.Enabled = False
        btShowObjects.Enabled = False
        btCreate.Enabled = False
        btAddBHs.Enabled = False
        btSaveDatalogger.Enabled = False
        btSaveFiedlerDatalog.Enabled = False
        btSaveSommerDatalog.Enabled = False
        btCheChemData.Enabled = False
        btSavChemData.Enabled = False
        btSaveOffline.Enabled = False

        ' ReDim without Preserve makes both arrays three elements long. The explicit zero
        ' assignments make the starting values visible in the code.
        ReDim iObjColOrd(2)
        iObjColOrd(0) = 0
        iObjColOrd(1) = 0
        iObjColOrd(2) = 0
        ReDim iParColOrd(2)
        iParColOrd(0) = 0
        iParColOrd(1) = 0
        iParColOrd(2) = 0

        'TabPage Weir/Fiedler Datalog
        cbSommerUnitFlow.Items.Add("l/s")
        cbSommerUnitFlow.Items.Add("m3/s")
        cbSommerUnitLevel.Items.Add("m")
        cbSommerUnitLevel.Items.Add("cm")
        cbSommerUnitLevel.Items.Add("mm")
        cbSommerUnitTemp.Items.Add("°C")
        cbSommerUnitTemp.Items.Add("°F")

        'TabPage HG data
        cbMaterial.Items.Add(LocRM.GetString("Air"))
        cbMaterial.Items.Add(LocRM.GetString("Soil"))
        cbMaterial.Items.Add(LocRM.GetString("Water"))

    End Sub

    Private Sub fHGEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' The bar fills the right panel less a 25-pixel margin. For example, a container width of
        ' 1000 with the splitter at 300 gives 1000 − 300 − 25 = 675.
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25

        ' The strip is redrawn at once so the resized bar shows without waiting for the next
        ' paint.
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' Uses the same formula as fHGEdit_SizeChanged, so the bar also follows when the splitter
        ' is dragged. Both lines must change together.
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25

        StatusStrip1.Refresh()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) = False Then
            ' DataTable.Select takes a filter expression in which single quotes delimit strings.
            ' Doubling any quote in the area name keeps a name like O'Brien inside the literal.
            ' The code then reads the first matching row, aArea(0), and expects the selected area
            ' to have one.
            Dim aArea() As System.Data.DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim sCRS As String

            ' When the area has no EPSG code stored, the ESRI code and its description are shown
            ' instead. Otherwise the EPSG code and its description are used.
            If IsDBNull(aArea(0)("epsgE")) = True Then
                sCRS = "EPSG: " & aArea(0)("esriE") & ", Description: " & aArea(0)("esriD")
            Else
                sCRS = "EPSG: " & aArea(0)("epsgE") & ", Description: " & aArea(0)("epsgD")
            End If

            Label11.Text = "CRS: " & sCRS

            ' These lists depend on the chosen area. ReadLimitTypes and ReadTypMonit get the
            ' selected item directly, and refilling the monitoring types can change cbMonit's
            ' selection.
            ReadAuthor()
            ReadValueTypes()
            ReadLimitTypes(cbArea.SelectedItem)
            ReadParameters()
            ReadParamTable()
            ReadTypMonit(cbArea.SelectedItem)
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMonit.SelectedIndexChanged
        If IsNothing(cbMonit.SelectedItem) = False Then
            ' The object list is read for the chosen area and monitoring-type pair before the
            ' background work is started.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

            ' Both captions show a lowercased "processing" tag while the background work for this
            ' selection runs.
            Label63.Text = LocRM.GetString("myObjects") + ": " + LocRM.GetString("Processing").ToLower
            tpLimits.Text = LocRM.GetString("LimitValues") + " (" + LocRM.GetString("Processing").ToLower + ")"

            ' The object combos and every check, save and delete action are disabled here, so none
            ' can act on a half-loaded selection. This handler does not re-enable them.
            TableLayoutPanel68.Enabled = False
            cbObjectDatalogger.Enabled = False
            cbObjectFiedler.Enabled = False
            cbObjectSommer.Enabled = False
            cbObject.Enabled = False
            cbObjectNewData.Enabled = False
            cbObjectDataloggerData.Enabled = False
            cbObj2EditDel.Enabled = False
            btEditAuthor.Enabled = False
            btShowParams.Enabled = False
            btShowObjects.Enabled = False
            btCreate.Enabled = False
            btAddBHs.Enabled = False
            btSaveDatalogger.Enabled = False
            btSaveFiedlerDatalog.Enabled = False
            btSaveSommerDatalog.Enabled = False
            btCheChemData.Enabled = False
            btSavChemData.Enabled = False
            btCheckHGdata.Enabled = False
            btSaveHGdata.Enabled = False
            btCheckNewData.Enabled = False
            btSaveNewData.Enabled = False
            btCheckEditData.Enabled = False
            btSaveEditData.Enabled = False
            btDeleteData.Enabled = False

            ' The worker gets its input as a plain string array: index 0 is the area and index 1
            ' is the monitoring type. A BackgroundWorker that is still busy throws
            ' InvalidOperationException on RunWorkerAsync, so a new type picked before the
            ' previous run ends would raise that exception here.
            Dim saData(1) As String
            saData(0) = cbArea.SelectedItem
            saData(1) = cbMonit.SelectedItem
            bWorker2.RunWorkerAsync(saData)
        End If
    End Sub

    Private Sub btEditAuthor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditAuthor.Click

        Dim fAuthor As fAdd_TypMon
        If IsNothing(cbArea.SelectedItem) = False Then
            ' The author editor is opened for the selected area. After it closes, its sOutputType
            ' holds the author chosen or created there, or an empty string.
            fAuthor = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            fAuthor.ShowDialog()

            Dim sAuthor As String = fAuthor.sOutputType
            ' The author list is reloaded before selecting, so an author just added in the dialog
            ' is already among the combo items when it is selected.
            ReadAuthor()

            ' An empty result clears the author selection instead of keeping the old one.
            If sAuthor = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = sAuthor
            End If
        Else
            ' With no area selected, the editor opens with an empty area and its result is not
            ' used.
            fAuthor = New fAdd_TypMon("", "Authors")
            fAuthor.ShowDialog()
        End If
    End Sub

    Private Sub btShowParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btShowParams.Click

        ' The parameter table name depends on the current language: "Parameter_" followed by
        ' LangName. The whole table is loaded and shown read-only in a modal viewer.
        Dim daParam As New MySqlDataAdapter("Select * FROM Parameter_" + LangName + ";", conn)
        Dim dtParam As New DataTable

        ' Fill opens the shared connection when it is closed and returns it to its prior state
        ' afterwards.
        daParam.Fill(dtParam)

        Dim fParam As New fViewTable_mini(dtParam)
        fParam.ShowDialog()
    End Sub

    Private Sub btShowObjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btShowObjects.Click
        ' Both an area and a monitoring type must be selected; otherwise the button does nothing.
        If IsNothing(cbArea.SelectedItem) = True Or IsNothing(cbMonit.SelectedItem) = True Then Exit Sub

        ' Area and type are passed as parameters, not joined into the SQL. The aliases (Object, X,
        ' Y) set the column headers the viewer shows.
        Dim daObj As New MySqlDataAdapter("Select OID, Short_name As Object, Area, Type, Lon_dec As X, Lat_dec As Y, Description FROM Objects_pnts WHERE Area = @Area AND Type = @Type;", conn)
        daObj.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        daObj.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem.ToString)
        Dim dtObj As New DataTable

        daObj.Fill(dtObj)

        Dim fObj As New fViewTable_mini(dtObj)
        fObj.ShowDialog()
    End Sub

End Class
