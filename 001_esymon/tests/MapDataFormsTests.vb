''' <summary>
''' Forms of the map's data menus: general selection, last changes, reference levels,
''' data for a grid with its interpolation, the environmental export and the shape picker.
''' </summary>
<Collection("database")>
Public Class MapDataFormsTests
    ''' <summary>
    ''' DataSource is passed as Object and cast to DataTable. Each cell is turned into an
    ''' invariant-culture string, so numbers compare the same under any culture.
    ''' </summary>
    Private Shared Function Col(dt As Object, sName As String) As String()
        Return CType(dt, DataTable).Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(sName), Globalization.CultureInfo.InvariantCulture)).ToArray
    End Function

    <Fact>
    Public Sub GeneralSelectListsTheObjectsOfTheDepthAndGeologyFilter()
        Using a As New TestArea("T_gensel"), d As New Dialogs
            Dim o1 = a.AddObject("GA"), o2 = a.AddObject("GB")
            ' GA has sand samples at depths 0.5 and 1.5; GB has clay at 1.5.
            For Each s In {({o1, 0.5, "sand"}), ({o1, 1.5, "sand"}), ({o2, 1.5, "clay"})}
                Exec("UPDATE SampleTab SET Depth = @D, Geology = @G WHERE SID = @S;", "@S", a.Sample(s(0), "2024-01-01"), "@D", s(1), "@G", s(2))
            Next
            Using f As New fGeneralSelect
                f.Show()
                f.cbArea.SelectedItem = a.Name
                ' The area is loaded in the background, so the test waits until there is one type
                ' tab and the status reads Ready.
                Assert.True(WaitFor(Function() f.tcMonitObj.TabPages.Count = 1 AndAlso f.ssInfo.Text = LocRM.GetString("Ready")))
                ' The geology list holds each distinct value once, in sorted order.
                Assert.Equal({"clay", "sand"}, f.lbGeology.Items.Cast(Of String))
                f.chbDepth.Checked = True
                f.btGetAvailData.PerformClick()   ' no depth condition: refused
                f.tbDepth.Text = "> 1" : f.chbGeology.Checked = True : f.lbGeology.SelectedItem = "sand"
                ' Depth above 1 leaves GA 1.5 and GB 1.5, and sand then leaves only GA at 1.5.
                f.btGetAvailData.PerformClick()
                Assert.True(WaitFor(Function() f.ssInfo.Text = LocRM.GetString("Ready")))
                Dim lv = CType(f.tcMonitObj.TabPages(0).Controls(0), ListView)
                Assert.Equal({"GA 1.5"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & " " & i.SubItems(2).Text))
            End Using
            ' Only the refused click with the empty depth condition raised a message.
            Assert.Equal({LocRM.GetString("sMsg3_fGeneralSelect")}, d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub GeneralSelectOpensNoFormWhenAReloadClearedTheChecks()
        Using a As New TestArea("T_genincl", "fInklinoEdit"), d As New Dialogs
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, 'T_genincl_def', 'fDeformoEdit', 'fDeformoEdit');", "@A", a.Name)
            a.Sample(a.AddObject("IA"), "2024-01-01")
            ' Exec's result for the INSERT is used as the object id passed to a.Sample.
            a.Sample(Exec("INSERT INTO Objects_pnts (Short_name, Area, Type) VALUES ('DA', @A, 'T_genincl_def');", "@A", a.Name), "2024-01-01")
            Using f As New fGeneralSelect
                f.Show()
                f.cbArea.SelectedItem = a.Name
                Assert.True(WaitFor(Function() f.tcMonitObj.TabPages.Count = 2 AndAlso f.ssInfo.Text = LocRM.GetString("Ready")))
                For Each tp As TabPage In f.tcMonitObj.TabPages
                    ' One object of each type is checked, which enables both show buttons.
                    CType(tp.Controls(0), ListView).Items(0).Checked = True
                Next
                Assert.True(f.btShowInclino.Enabled AndAlso f.btShowDeformo.Enabled)
                ' Reading the available data reloads the lists, and with them the checks are
                ' cleared.
                f.btGetAvailData.PerformClick()
                Assert.True(WaitFor(Function() f.ssInfo.Text = LocRM.GetString("Ready")))
                f.btShowInclino.PerformClick()
                f.btShowDeformo.PerformClick()
                ' With no checked object left, neither show button opens a form, and no message is
                ' raised.
                Assert.Empty(Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is fInklino OrElse TypeOf x Is fDeformo))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub LastChangesListsRecentEditsAndAfterDateReadsTheStampOfTheLastView()
        Using a As New TestArea("T_lastch"), d As New Dialogs
            Dim sA = a.Sample(a.AddObject("LA"), "2024-01-01", "Waterlevel", "=", 1), sB = a.Sample(a.AddObject("LB"), "2024-01-02", "Waterlevel", "=", 2)
            ' Sample sA gets an edit date 2 days old; every other sample of the area, sB included,
            ' gets one 20 days old.
            Exec("UPDATE SampleTab SET EditedDate = NOW() - INTERVAL IF(SID = @S, 2, 20) DAY WHERE Area = @A;", "@S", sA, "@A", a.Name)
            ' Without a stored stamp of the last view the "after date" choice is disabled.
            Exec("DELETE FROM user_entries WHERE User_name = 'esadmin' AND Job = 'LastViewEdits';")
            Using f As New fLastChanges("")
                f.Show()
                Assert.False(f.rbAfterDate.Enabled)
                f.btViewMon.PerformClick()   ' no area: refused
                Assert.Equal(LocRM.GetString("sMsg2_fLastChanges"), f.myStatusLabel.Text)
                f.cbArea.SelectedItem = a.Name : f.nudDaysMon.Value = 7
                ' Seven days back reaches sA, 2 days old, but not sB, 20 days old.
                f.btViewMon.PerformClick()
                Assert.Equal({"LA"}, Col(f.dgvMonitor.DataSource, "Object"))
            End Using
            ' sB is edited now, after the stamp that the first form's view stored.
            Exec("UPDATE SampleTab SET EditedDate = NOW() WHERE SID = @S;", "@S", sB)
            Using f As New fLastChanges(a.Name)
                f.Show()
                f.rbAfterDate.Checked = True
                f.btViewMon.PerformClick()
                ' Looking after the last view's stamp finds only the later edit of LB. LA's edit
                ' from 2 days ago is older than the stamp.
                Assert.Equal({"LB"}, Col(f.dgvMonitor.DataSource, "Object"))
            End Using
            ' The stamp is removed so that no later test finds it.
            Exec("DELETE FROM user_entries WHERE User_name = 'esadmin' AND Job = 'LastViewEdits';")
        End Using
    End Sub

    <Fact>
    Public Sub LastChangesListsAllTypesWhenTheTypeIsClearedAfterThePdfOnlyBoxWasTicked()
        Using a As New TestArea("T_h2_lastpdf", "fGTMGeolDok"), d As New Dialogs
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, 'T_h2_lastpdf_val', 'fASCIIDataImportFin', 'fASCIIDataImportFin');", "@A", a.Name)
            Dim iSID = a.Sample(a.AddObject("PA"), "2024-01-01")
            Exec("INSERT INTO GeolDokTab (SID, Param_name, Value) VALUES (@S, 'Final_pdf', '/Dokumenty/pa.pdf');", "@S", iSID)
            Exec("UPDATE SampleTab SET EditedDate = NOW() WHERE SID = @S;", "@S", iSID)
            Using f As New fLastChanges(a.Name)
                f.Show()
                f.cbTypMon.SelectedItem = a.Type : f.chbFinPDF_only.Checked = True
                f.btViewMon.PerformClick()
                ' With the PDF-only box ticked, only the Final_pdf parameter is listed.
                Assert.Equal({"Final_pdf"}, Col(f.dgvMonitor.DataSource, "Param_name"))
                f.cbTypMon.SelectedItem = ""   ' all types: the box is disabled but stays ticked
                f.btViewMon.PerformClick()
                ' Once the type is cleared the ticked box no longer limits the list, and the
                ' object's row comes back.
                Assert.Equal({"PA"}, Col(f.dgvMonitor.DataSource, "Object"))
            End Using
            Exec("DELETE FROM user_entries WHERE User_name = 'esadmin' AND Job = 'LastViewEdits';")
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub LastEditedDocumentsWithoutAFileOnTheServerAreListedWithAnEmptySize()
        Using a As New TestArea("T_lastdoc"), d As New Dialogs, srv As New FileServer
            Exec("INSERT INTO TypDoc (Area, myType) VALUES (@A, 'T_lastdoc_plan');", "@A", a.Name)
            For Each s In {"T_lastdoc_here.txt", "T_lastdoc_gone.txt"}
                Exec("INSERT INTO Documents (Doc_link, Doc_name, Area, Type, Short_name, EditedDate) VALUES (@L, @L, @A, 'T_lastdoc_plan', 'Sub', NOW());", "@L", srv.Link("Documents/" & s), "@A", a.Name)
            Next
            ' Only one of the two linked files is written, 2048 bytes, shown as a size of "2". The
            ' other link points to no file.
            srv.WriteAllText("Documents/T_lastdoc_here.txt", New String("x"c, 2048))
            Try
                Using f As New fLastChanges(a.Name)
                    f.Show()
                    Reveal(f.btViewDoc)
                    f.btViewDoc.PerformClick()
                    ' Document names and sizes are paired row by row; the missing file has an
                    ' empty size.
                    Assert.Equal({"T_lastdoc_here.txt 2", "T_lastdoc_gone.txt "}, Col(f.dgvDoc.DataSource, LocRM.GetString("Document")).Zip(Col(f.dgvDoc.DataSource, LocRM.GetString("mySize")), Function(x, y) x & " " & y))
                End Using
            Finally
                ' The written file is removed from the server whatever the assertions do.
                srv.DeleteFile("Documents/T_lastdoc_here.txt")
            End Try
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub LastEditedDocumentsAreListedWithAnEmptySizeWhenTheServerCannotBeListed()
        Using a As New TestArea("T_h4_lastdocfail"), d As New Dialogs
            Exec("INSERT INTO TypDoc (Area, myType) VALUES (@A, 'T_h4_lastdocfail_plan');", "@A", a.Name)
            Exec("INSERT INTO Documents (Doc_link, Doc_name, Area, Type, Short_name, EditedDate) VALUES ('plan.txt', 'plan.txt', @A, 'T_h4_lastdocfail_plan', 'Sub', NOW());", "@A", a.Name)
            Dim sPwd = sFTPPassword
            ' With a wrong password the server listing fails. The password is restored in the
            ' Finally.
            sFTPPassword = "wrong"   ' the listing fails
            Try
                Using f As New fLastChanges(a.Name)
                    f.Show()
                    Reveal(f.btViewDoc)
                    f.btViewDoc.PerformClick()
                    ' The document is still listed, with an empty size.
                    Assert.Equal({"plan.txt "}, Col(f.dgvDoc.DataSource, LocRM.GetString("Document")).Zip(Col(f.dgvDoc.DataSource, LocRM.GetString("mySize")), Function(x, y) x & " " & y))
                End Using
            Finally
                sFTPPassword = sPwd
            End Try
            Assert.NotEmpty(d.Texts)   ' the failed listing is reported
        End Using
    End Sub

    <Fact>
    Public Sub EditRLSavesTheNewLevelAndRefusesARowWithoutDate()
        Using a As New TestArea("T_editrl"), d As New Dialogs
            Dim o = a.AddObject("R1") : a.AddObject("R2")
            Exec("INSERT INTO ObjectsRL (OID, Short_name, myDate, RL) VALUES (@O, 'R1', '2024-01-01', 250.5);", "@O", o)
            Using f As New fEditRL(a.Name, "R1")
                f.Show()
                f.cbMonit.SelectedItem = a.Type : f.cbObject.SelectedItem = "R1"
                Dim dt = CType(CType(f.tcRL.TabPages(0).Controls(0), DataGridView).DataSource, DataTable)
                ' The new row has a level but no date.
                dt.Rows.Add(o, "R1", DBNull.Value, 251.25)
                f.btSave.PerformClick()   ' no date: refused
                ' The added row is row 1, after the one stored level.
                dt.Rows(1)("myDate") = #2024-06-01#
                f.btSave.PerformClick()
            End Using
            Assert.Equal({LocRM.GetString("sMsg25_fConvergence")}, d.Texts)
            ' The saved date refused nothing else: the old level 250.5 stays and 251.25 is added.
            Assert.Equal({"2024-01-01 R1 250.5", "2024-06-01 R1 251.25"}, Lines(Table("SELECT DATE_FORMAT(myDate, '%Y-%m-%d'), Short_name, RL FROM ObjectsRL WHERE OID = @O ORDER BY myDate;", "@O", o)))
        End Using
    End Sub

    <Fact>
    Public Sub EditRLOpensOnTheGivenObject()
        Using a As New TestArea("T_h3editrlopen"), d As New Dialogs
            Dim o = a.AddObject("R1")
            Using f As New fEditRL(a.Name, "R1")
                f.Show()
                Assert.Equal("R1", f.cbObject.SelectedItem)
                ' The tab is named after the object's id.
                Assert.Equal(o.ToString, f.tcRL.TabPages(0).Text)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub EditRLKeepsTheLevelsWhenARowCannotBeSaved()
        Using a As New TestArea("T_h3editrl"), d As New Dialogs
            Dim o = a.AddObject("R1")
            Exec("INSERT INTO ObjectsRL (OID, Short_name, myDate, RL) VALUES (@O, 'R1', '2024-01-01', 250.5), (@O, 'R1', '2024-02-01', 250.75);", "@O", o)
            Using f As New fEditRL(a.Name, "R1")
                f.Show()
                f.cbMonit.SelectedItem = a.Type : f.cbObject.SelectedItem = "R1"
                ' A row with neither date nor level passes the check, but cannot be inserted; a third level is added.
                Dim dt = CType(CType(f.tcRL.TabPages(0).Controls(0), DataGridView).DataSource, DataTable)
                ' The first stored row loses both its date and its level.
                dt.Rows(0)("myDate") = DBNull.Value : dt.Rows(0)("RL") = DBNull.Value
                dt.Rows.Add(o, "R1", #2024-03-01#, 251.25)
                ' This row passes the check but cannot be inserted, so the save fails.
                f.btSave.PerformClick()
            End Using
            Assert.DoesNotContain(LocRM.GetString("sMsg25_fConvergence"), d.Texts)   ' the check let it pass
            ' The stored levels are unchanged: the two old ones are still there and the added
            ' third one, 2024-03-01, is not stored.
            Assert.Equal({"2024-01-01 250.5", "2024-02-01 250.75"}, Lines(Table("SELECT DATE_FORMAT(myDate, '%Y-%m-%d'), RL FROM ObjectsRL WHERE OID = @O ORDER BY myDate;", "@O", o)))
        End Using
    End Sub

    <Fact>
    Public Sub CrsSearchForAWholeNumberBeyondTheIntegerRangeFindsNoCode()
        LogIn()
        Using d As New Dialogs, f As New fDef_CRS
            f.Show()
            f.tbSearch.Text = "4326" : f.btSearch.PerformClick()
            Assert.Equal({"4326"}, f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            ' 3000000000 is above the largest Integer, 2147483647. The search finds no code for it
            ' and shows no message.
            f.tbSearch.Text = "3000000000" : f.btSearch.PerformClick()
            Assert.Empty(f.ListView1.Items)
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub Data4GridAggregatesTwoDatesPerPointAndTheInterpolationWritesItsGrid()
        Using a As New TestArea("T_d4g"), d As New Dialogs
            ' Each object gets two Waterlevel readings, 10 and 3 days old: DA 3 then 4, DB 5 then
            ' 2.
            For Each p In {({"DA", 50.1, 14.4, 3, 4}), ({"DB", 50.12, 14.45, 5, 2})}
                Dim o = a.AddObject(p(0))
                Exec("UPDATE Objects_pnts SET Lat_dec = @Y, Lon_dec = @X WHERE OID = @O;", "@O", o, "@Y", p(1), "@X", p(2))
                a.Sample(o, Now.AddDays(-10).ToString("yyyy-MM-dd 10:00"), "Waterlevel", "=", p(3))
                a.Sample(o, Now.AddDays(-3).ToString("yyyy-MM-dd 10:00"), "Waterlevel", "=", p(4))
            Next
            Exec("UPDATE SampleTab SET Material = 'Water' WHERE Area = @A;", "@A", a.Name)
            Using f As New fData4Grid
                f.Show()
                f.lvParametr.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Waterlevel").Selected = True
                f.nudRecords.Value = 2
                For Each i As ListViewItem In f.lvDatum.Items : i.Checked = True : Next
                ' With two dates and no aggregate, the table is refused with a message.
                f.btShowTable.PerformClick()   ' two dates without an aggregate: refused
                f.cbAggregate.SelectedIndex = 2
                f.btShowTable.PerformClick()
                ' Aggregate index 2 gives the column MaxOfValPar: DA max(3, 4) = 4, DB max(5, 2) =
                ' 5, each from 2 records.
                Assert.Equal({"4 2", "5 2"}, Lines(CType(f.DataGridView1.DataSource, DataTable).DefaultView.ToTable(False, "MaxOfValPar", LocRM.GetString("sLbl2_fData4Grid"))))
                f.btMakeLayer.PerformClick()   ' the save dialog is closed: the layer goes to the temporary folder
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
            Dim sGrid = IO.Path.Combine(IO.Path.GetTempPath, "T_d4g.asc"), sScale = ""
            IO.File.Delete(sGrid)
            Dim dtLayers As New DataTable
            dtLayers.Columns.Add("Layer") : dtLayers.Columns.Add("Fields") : dtLayers.Columns.Add("Path")
            ' The field name is cut to ten characters in the shapefile's dBase table, so
            ' MaxOfValPar becomes MaxOfValPa.
            dtLayers.Rows.Add("T_d4g", "Y,X,MaxOfValPa", strShapeName)
            Using f As New fInterpolation(dtLayers)
                f.Show()
                f.cbLayer.SelectedItem = "T_d4g" : f.cbField.SelectedItem = "MaxOfValPa"
                f.TabControl1.SelectedTab = f.tpIDW
                ' Without an output file the run is refused with a message.
                f.btRunIDW.PerformClick()   ' no output file: refused
                f.tbSaveAs.Text = sGrid : f.chbGenerateCont.Checked = False
                f.btRunIDW.PerformClick()
                Assert.True(WaitFor(Function() f.btRunIDW.Enabled))
                f.Close()
                Assert.Equal(sGrid, f.OutputGrid)
                sScale = f.OutputGrid_scale
                Assert.Equal("MaxOfValPa", f.Parameter)
                ' The grid's values lie within the two point values 4 and 5. The minimum falls in
                ' the lower half of that range and the maximum in the upper half.
                Assert.InRange(CDbl(f.Zminimum), 4, 4.5) : Assert.InRange(CDbl(f.Zmaximum), 4.5, 5)
            End Using
            ' The written grid is an ASCII grid, which starts with its "ncols" header line.
            Assert.StartsWith("ncols", IO.File.ReadAllText(sGrid))
            Assert.Equal({LocRM.GetString("sMsg25_fBHinfo"), LocRM.GetString("sMsg5_fInterpolation")}, d.Texts.Where(Function(s) s <> ": "))   ' ": " is the closed save dialog
            ' The layer's shapefile parts, the grid, the scale grid and each grid's .prj file are
            ' deleted.
            For Each s In {".shp", ".shx", ".dbf", ".prj", ".cpg"}.Select(Function(x) IO.Path.ChangeExtension(strShapeName, x)).Concat({sGrid, sScale}.SelectMany(Function(g) {g, IO.Path.ChangeExtension(g, ".prj")}))
                IO.File.Delete(s)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Data4GridListsTheMaterialsOfTheChosenAreaOnlyAndMakesTheLayerAfterTheDatesAreReread()
        Using b As New TestArea("T_d4gm2"), a As New TestArea("T_d4gm"), d As New Dialogs
            Dim o = a.AddObject("DA")
            Exec("UPDATE Objects_pnts SET Lat_dec = 50.1, Lon_dec = 14.4 WHERE OID = @O;", "@O", o)
            a.Sample(o, Now.AddDays(-3).ToString("yyyy-MM-dd 10:00"), "Waterlevel", "=", 4)
            Exec("UPDATE SampleTab SET Material = 'Water' WHERE Area = @A;", "@A", a.Name)
            Using f As New fData4Grid
                f.Show()
                ' Choosing another area first and then this one checks that the material list is
                ' rebuilt for the chosen area only.
                f.cbArea.SelectedItem = b.Name : f.cbArea.SelectedItem = a.Name
                Assert.Equal({"Water"}, f.cbMatrice.Items.Cast(Of String))
                ' With only-multiple off, the single reading of DA is enough to list the object.
                f.chbOnlyMultiple.Checked = False
                f.lvParametr.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Waterlevel").Selected = True
                f.lvDatum.Items(0).Checked = True
                f.btShowTable.PerformClick()
                ' Rereading the dates leaves none checked, and the layer is still made after it.
                f.btApplyDates.PerformClick()   ' the dates are read again, none checked
                f.btMakeLayer.PerformClick()    ' the save dialog is closed: the layer goes to the temporary folder
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
            For Each s In {".shp", ".shx", ".dbf", ".prj"}
                IO.File.Delete(IO.Path.ChangeExtension(strShapeName, s))
            Next
            Assert.Equal({": "}, d.Texts)   ' only the closed save dialog
        End Using
    End Sub

    <Fact>
    Public Sub ExportEnviroDataPivotsTwoPointsByTwoParameters()
        Using a As New TestArea("T_enviro", "fHGEdit"), d As New Dialogs
            Dim o1 = a.AddObject("EA"), o2 = a.AddObject("EB")
            For Each r In {({o1, "2024-03-01 10:00", 1.5}), ({o1, "2024-03-02 10:00", 2}), ({o2, "2024-03-01 10:00", 3}), ({o2, "2024-03-02 10:00", 3.5})}
                ' Each sample gets a Waterlevel of r(2) and a Temp_field of r(2) + 5 with the
                ' operator "<". EA's values 1.5 and 2 and EB's 3 and 3.5 give 6.5, 7, 8 and 8.5.
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'Temp_field', '<', @V);", "@S", a.Sample(r(0), r(1), "Waterlevel", "=", r(2)), "@V", r(2) + 5)
            Next
            Exec("UPDATE SampleTab SET Material = 'Water' WHERE Area = @A;", "@A", a.Name)
            Using f As New fExportEnviroData
                f.Show()
                f.cbArea.SelectedItem = a.Name
                ' With no object ticked, the export is refused with a message.
                f.btExport.PerformClick()   ' no object ticked: refused
                f.chbSelAll.Checked = True
                For Each i As ListViewItem In f.lvParameters.Items
                    i.Checked = {"Waterlevel", "Temp_field"}.Contains(i.SubItems(1).Text)
                Next
                f.dtpFromExp.Value = #2024-01-01# : f.dtpToExp.Value = #2024-12-31#
                f.btExport.PerformClick()
                Dim dt = CType(f.DataGridView1.DataSource, DataTable)
                Assert.Equal({LocRM.GetString("myDate"), "EA_Temp_field", "EA_Waterlevel", "EB_Temp_field", "EB_Waterlevel"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                ' A "<" operator is written before its value, so 6.5 appears as "<6.5". Waterlevel
                ' values stored with "=" have no sign.
                Assert.Equal({"03/01/2024 10:00:00 <6.5 1.5 <8 3", "03/02/2024 10:00:00 <7 2 <8.5 3.5"}, Lines(dt))
            End Using
            Assert.Equal({LocRM.GetString("sMsg28_fInklinoEdit")}, d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ExportEnviroDataOfASoilSampleIsExported()
        Using a As New TestArea("T_enviro_soil", "fHGEdit"), d As New Dialogs
            a.Sample(a.AddObject("ES"), "2024-03-01 10:00", "Temp_field", "=", 7.5)
            ' A soil sample must be exported like a water sample.
            Exec("UPDATE SampleTab SET Material = 'Soil' WHERE Area = @A;", "@A", a.Name)
            Using f As New fExportEnviroData
                f.Show()
                f.cbArea.SelectedItem = a.Name
                f.chbSelAll.Checked = True
                For Each i As ListViewItem In f.lvParameters.Items
                    i.Checked = i.SubItems(1).Text = "Temp_field"
                Next
                f.dtpFromExp.Value = #2024-01-01# : f.dtpToExp.Value = #2024-12-31#
                f.btExport.PerformClick()
                Assert.Equal({"03/01/2024 10:00:00 7.5"}, Lines(CType(f.DataGridView1.DataSource, DataTable)))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SelectGeneralGivesNothingWithoutASelectionAndTheRowTypedFor()
        UseStrings()
        Dim dt As New DataTable
        dt.Columns.Add("MWShapeID", GetType(Integer)) : dt.Columns.Add("Name")
        ' The third row has no MWShapeID, so its selection starts with an empty cell, as " gamma
        ' pit".
        dt.Rows.Add(0, "Alpha well") : dt.Rows.Add(1, "beta spring") : dt.Rows.Add(DBNull.Value, "gamma pit")
        Using d As New Dialogs
            Using f As New fSelectGeneral(dt, 1, "Select object", False, False)
                f.Show()
                f.btOK.PerformClick()
                ' OK without a filter text gives Nothing and the single message checked at the
                ' end.
                Assert.Null(f.SelectedItems)
            End Using
            Using f As New fSelectGeneral(dt, 1, "Select object", False, False)
                f.Show()
                ' With case-insensitive matching, "BETA" finds "beta spring".
                f.chbInsensitive.Checked = True : f.tbNaseptavac.Text = "BETA"
                f.btOK.PerformClick()
                Assert.Equal({"1 beta spring"}, Lines(f.SelectedItems))
            End Using
            Using f As New fSelectGeneral(dt, 1, "Select object", False, False)
                f.Show()
                f.tbNaseptavac.Text = "gamma"
                f.btOK.PerformClick()
                Assert.Equal({" gamma pit"}, Lines(f.SelectedItems))
            End Using
            Assert.Equal({LocRM.GetString("sMsg2_fSelect")}, d.Texts)
        End Using
    End Sub
End Class
