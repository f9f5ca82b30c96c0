' Exercises fBHinfo against the test database, opening it for map objects the way the map does and
' checking what it draws, tabulates, saves and downloads. Each test creates a throwaway area with
' NewArea, seeds samples through WaterSample or direct SQL, and opens the form with Open. It then
' clicks toolbar buttons or calls the form's table builders, and reads the results back from the
' ZedGraph curves, grids, list views, database rows and local files. Many tests end by asserting
' that Dialogs collected no message text. Shared globals that a test changes (the aggregation
' flag, FTP settings, the logged-in user) and files it writes are restored or deleted in Finally
' blocks.
Imports ZedGraph

''' <summary>
''' Identify on the map: fBHinfo for the chosen objects, opened as fMap's btShowGraph_Click
''' opens it — time series, geochemical diagrams, editing of values and the objects' documents.
''' </summary>
<Collection("database")>
Public Class BHinfoTests
    ''' <summary>An area whose type is read by fBHinfo, with water objects W1 and W2.</summary>
    Private Shared Function NewArea(sName As String, ByRef iOIDs As List(Of Integer)) As TestArea
        ' The area is owned by the caller's Using block, so each test's data goes away with it.
        Dim a As New TestArea(sName)
        ' fBHinfo reads the area's type, so the area's TypMon row is pointed at that form name
        ' before any form is opened.
        Exec("UPDATE TypMon SET FormRead = 'fBHinfo' WHERE Area = @A;", "@A", a.Name)
        ' The list is returned ByRef in creation order, so tests can rely on iOIDs(0) being W1 and
        ' iOIDs(1) being W2.
        iOIDs = New List(Of Integer) From {a.AddObject("W1"), a.AddObject("W2")}
        Return a
    End Function

    ''' <summary>A water sample of the object at sDate with the values given as parameter/value pairs, all with '='.</summary>
    Private Shared Sub WaterSample(a As TestArea, iOID As Integer, sDate As String, ParamArray pv() As Object)
        ' a.Sample returns the new sample's SID, which keys every value inserted below.
        Dim iSID = a.Sample(iOID, sDate)
        ' The sample is marked as water so its values belong to a water sample, not just to the
        ' object.
        Exec("UPDATE SampleTab SET Material = 'Water' WHERE SID = @S;", "@S", iSID)
        ' pv is read as parameter/value pairs; stepping by two stops at Length - 2, so an odd
        ' trailing element is ignored. For example, 4 items give k = 0 and 2, and 3 items give
        ' only k = 0.
        For k As Integer = 0 To pv.Length - 2 Step 2
            ' Every value is stored with the '=' operator; tests that need a limit value such as
            ' "<0.5" change the operator afterwards with their own UPDATE.
            Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, @P, '=', @V);", "@S", iSID, "@P", pv(k), "@V", pv(k + 1))
        Next
    End Sub

    ''' <summary>fBHinfo as fMap's btShowGraph_Click constructs it, shown, with the whole of 2024 as the date range.</summary>
    Private Shared Function Open(a As TestArea, sObjects() As String, iOIDs As List(Of Integer)) As fBHinfo
        ' The object names and the OIDs are passed as parallel lists, and the area type is the
        ' only entry in the type list.
        Dim f As New fBHinfo(sObjects, a.Name, New List(Of String) From {a.Type}, Nothing, Nothing, Nothing, "", iOIDs)
        ' Show runs the form's load, so its parameter, date and document lists are filled before
        ' the caller reads them.
        f.Show()
        ' The range covers every sample date used below, from March and April 2024.
        f.dtpFrom.Value = #2024-01-01# : f.dtpTo.Value = #2024-12-31#
        Return f
    End Function

    ''' <summary>
    ''' Two objects share one parameter: one curve is drawn per object, the grid holds one row per
    ''' date, and the limit-value option changes how "&lt;0.5" is plotted.
    ''' </summary>
    <Fact>
    Public Sub TimeSeriesOfTwoObjectsDrawsACurvePerObjectAndTabulatesTheValues()
        ' Filled by NewArea through its ByRef parameter.
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhts", iOIDs), d As New Dialogs
            WaterSample(a, iOIDs(0), "2024-03-01", "Waterlevel", 2.5)
            WaterSample(a, iOIDs(0), "2024-03-02", "Waterlevel", 0.5)
            ' Only W1 has a sample on 2024-03-02 at this point, so only its 0.5 becomes the limit
            ' value "<0.5".
            Exec("UPDATE ValueTab v JOIN SampleTab s ON v.SID = s.SID SET v.Operator = '<' WHERE s.Area = @A AND s.myDate = '2024-03-02';", "@A", a.Name)
            WaterSample(a, iOIDs(1), "2024-03-01", "Waterlevel", 3)
            Using f = Open(a, {"W1", "W2"}, iOIDs)
                ' The parameter appears once, although both objects have values for it.
                Assert.Equal({"Waterlevel"}, f.lvParametr_water.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                Assert.False(f.tsbEdit.Enabled)   ' values are edited for one object only
                f.lvParametr_water.Items(0).Checked = True
                ' Clicking redraws the graph and refills the grid from the checked parameter.
                f.tsbShowTabGra.PerformClick()
                ' A lambda, not a stored list, so the points are read again after each redraw
                ' below replaces the panes and curves.
                Dim W1 = Function() f.zg1.MasterPane.PaneList(0).CurveList(0).Points
                ' With several objects each curve label is prefixed by the object name, in the
                ' form object_parameter [unit].
                Assert.Equal({"W1_Waterlevel [m]", "W2_Waterlevel [m]"}, f.zg1.MasterPane.PaneList.SelectMany(Function(p) p.CurveList).Select(Function(c) c.Label.Text))
                ' W2 has no sample on 2024-03-02, so its cell is empty and the row ends in a
                ' space. The limit value keeps its "<" in the grid.
                Assert.Equal({"2024-03-01 2.5 3", "2024-03-02 <0.5 "}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(
                             Function(r) CDate(r.Cells("myDate").Value).ToString("yyyy-MM-dd") & " " & r.Cells("W1_Waterlevel").Value & " " & r.Cells("W2_Waterlevel").Value))
                ' The limit value "<0.5" plots halved, as 0.5, or not at all (the line joins over the gap).
                For Each m In {(0, {2.5, 0.25}), (1, {2.5, 0.5}), (2, {2.5})}
                    ' Worked values for W1: index 0 plots 0.5 / 2 = 0.25, index 1 plots 0.5, and
                    ' index 2 leaves only the 2.5 point.
                    f.cbLimitValues.SelectedIndex = m.Item1
                    f.tsbShowTabGra.PerformClick()
                    ' The points are compared by Y only, and the count check catches a dropped
                    ' point.
                    Assert.Equal(m.Item2, Enumerable.Range(0, W1().Count).Select(Function(i) W1()(i).Y))
                Next
            End Using
            ' No message was raised during the load, the drawing or the redraws.
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' W2 has no samples, but the parameter list is still filled from W1's recent samples.
    ''' </summary>
    <Fact>
    Public Sub ParametersOfRecentSamplesAreListedWhenOneObjectHasNoSamples()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhrecent", iOIDs), d As New Dialogs
            WaterSample(a, iOIDs(0), "2024-03-01", "Waterlevel", 2.5)   ' W2 has no samples
            ' bAggregateWithLimit is a shared global, so it is set just around this form.
            bAggregateWithLimit = False   ' parameters of each object's last iDaysBackwards days
            Try
                Using f = Open(a, {"W1", "W2"}, iOIDs)
                    Assert.Equal({"Waterlevel"}, f.lvParametr_water.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                End Using
            Finally
                ' It is restored in Finally so a failed assertion cannot leave the other tests
                ' with False.
                bAggregateWithLimit = True
            End Try
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' With one object, the curve label has no object prefix, and a limit stored for that object is
    ''' drawn as a second, dashed curve.
    ''' </summary>
    <Fact>
    Public Sub OneObjectSeriesShowsItsLimitAsADashedLine()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhlimit", iOIDs), d As New Dialogs
            WaterSample(a, iOIDs(0), "2024-03-01", "Waterlevel", 2.5)
            WaterSample(a, iOIDs(0), "2024-03-05", "Waterlevel", 3.5)
            ' An Alarm maximum of 3 for W1's Waterlevel sits between the two measured values 2.5
            ' and 3.5.
            Exec("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (1, 'Waterlevel', @O, 'W1', @A, 'Alarm', 3);", "@O", iOIDs(0), "@A", a.Name)
            ' Only W1 and its OID are passed, so the form works in its one-object mode.
            Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                f.lvParametr_water.Items(0).Checked = True
                f.tsbShowTabGra.PerformClick()
                Dim curves = f.zg1.MasterPane.PaneList.SelectMany(Function(p) p.CurveList).Cast(Of LineItem).ToList
                ' The limit curve is flat at 3 across the first two points and dashed, while the
                ' data curve keeps the values 2.5 and 3.5 and a solid line.
                Assert.Equal({"Waterlevel [m] 2.5 3.5 Solid", "Alarm_" & LocRM.GetString("Max").ToLower & "_Waterlevel [m] 3 3 Dash"}, curves.Select(
                             Function(c) c.Label.Text & " " & c.Points(0).Y & " " & c.Points(1).Y & " " & c.Line.Style.ToString))
                ' With one object, the grid column is named by the parameter alone, without the
                ' object prefix.
                Assert.Equal({"2.5", "3.5"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Waterlevel").Value)))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Two objects sampled on the same date share one listed date, and a pure Ca-HCO3 and a pure
    ''' Na-Cl water get 100% shares at the matching corners of the Piper diagram.
    ''' </summary>
    <Fact>
    Public Sub PiperOfTwoSamplesOnOneDatePlacesPureSamplesAtTheirCorners()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhpiper", iOIDs), d As New Dialogs
            ' W1 is pure Ca-HCO3, W2 pure Na-Cl; the other ions of the full set are 0.
            WaterSample(a, iOIDs(0), "2024-04-01", "Ca", 40, "Mg", 0, "Na", 0, "K", 0, "HCO3", 61, "Cl", 0, "SO4", 0, "NO3", 0)
            ' Na and Cl are W2's only nonzero cation and anion, so each must come out as 100% of
            ' its group.
            WaterSample(a, iOIDs(1), "2024-04-01", "Ca", 0, "Mg", 0, "Na", 23, "K", 0, "HCO3", 0, "Cl", 35.5, "SO4", 0, "NO3", 0)
            ' W2's second date lacks SO4, so it is missing from the date list, although its values
            ' are otherwise complete.
            WaterSample(a, iOIDs(1), "2024-04-02", "Ca", 40, "Mg", 0, "Na", 0, "K", 0, "HCO3", 61, "Cl", 0, "NO3", 0)   ' no SO4: not listed
            Using f = Open(a, {"W1", "W2"}, iOIDs)
                f.tcBHinfo.SelectedTab = f.tpGeochem
                f.tcDiagrams.SelectedTab = f.tpPiper
                ' The single date row names both objects, joined by a comma in the second column.
                Assert.Equal({"2024-04-01 00:00:00 | W1,W2"}, f.lvDates.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " | " & i.SubItems(1).Text))
                f.lvDates.Items(0).Checked = True
                ' The diagram is built from the checked date before the per-object tables are
                ' read.
                f.btCreateGeochem.PerformClick()
                ' DrawPiperPnts puts the cation point at pVBcat + shares of Na+K and Mg, the anion point at pVBani + shares of Cl and SO4.
                For Each w In {("W1", "Ca 100 Mg 0 Na+K 0 HCO3 100 Cl 0 SO4 0"), ("W2", "Ca 0 Mg 0 Na+K 100 HCO3 0 Cl 100 SO4 0")}
                    ' CreateTab4GeochemVrt is called directly for one object and the shared date
                    ' to read the shares it computes.
                    Dim dt = f.CreateTab4GeochemVrt(w.Item1, "", #2024-04-01#)
                    ' ProConc is rounded to six digits so that floating-point residue from the
                    ' share division does not break the string comparison.
                    Assert.Equal(w.Item2, String.Join(" ", {"Ca", "Mg", "Na+K", "HCO3", "Cl", "SO4"}.Select(Function(s) s & " " & Math.Round(CDbl(dt.Select("Parameter = '" & s & "'")(0)("ProConc")), 6))))
                Next
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' For one object, only the date with all required ions is listed, and its Na is converted with
    ''' a weight of 23.
    ''' </summary>
    <Fact>
    Public Sub OnlyCompleteDateOfOneObjectIsListedAndItsSodiumCountsWithWeight23()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhpiper1", iOIDs), d As New Dialogs
            WaterSample(a, iOIDs(0), "2024-04-01", "Ca", 40, "Mg", 0, "Na", 0, "K", 0, "HCO3", 61, "Cl", 0, "NO3", 0)   ' no SO4: not listed
            ' Na 46 gives 46 / 23 = 2 in ValConc, as the assertion below expects.
            WaterSample(a, iOIDs(0), "2024-04-02", "Ca", 0, "Mg", 0, "Na", 46, "K", 0, "HCO3", 0, "Cl", 71, "SO4", 0, "NO3", 0)
            Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                f.tcBHinfo.SelectedTab = f.tpGeochem
                f.tcDiagrams.SelectedTab = f.tpPiper
                ' Only 2024-04-02 is listed; the 04-01 sample lacks SO4.
                Assert.Equal({"2024-04-02 00:00:00 | W1"}, f.lvDates.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " | " & i.SubItems(1).Text))
                f.lvDates.Items(0).Checked = True
                f.btCreateGeochem.PerformClick()
                Assert.Equal(2, Math.Round(CDbl(f.CreateTab4GeochemVrt("W1", "", #2024-04-02#).Select("Parameter = 'Na'")(0)("ValConc")), 6))   ' 46 mg/l Na = 2 meq/l
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Aggregating over two dates must compare values as numbers. As text, "10" would sort before
    ''' "9" and swap the minimum and maximum.
    ''' </summary>
    <Fact>
    Public Sub AggregateOfTwoDatesTakesTheNumericMinimumAndMaximum()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhaggr", iOIDs), d As New Dialogs
            WaterSample(a, iOIDs(0), "2024-04-01", "Ca", 9)
            WaterSample(a, iOIDs(0), "2024-04-02", "Ca", 10)
            Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                ' The aggregate choice is set on the form before CreateTab4GeochemVse reads it.
                f.cbAggregate.SelectedIndex = 1
                ' The returned DataSet holds the aggregated rows in its "Geochemie" table, one row
                ' per parameter.
                Dim r = f.CreateTab4GeochemVse({#2024-04-01#, #2024-04-02#}).Tables("Geochemie").Select("Parameter = 'Ca'")(0)
                ' Numeric comparison gives 9 as the minimum and 10 as the maximum.
                Assert.Equal("9 10", CDbl(r("MinValPar")) & " " & CDbl(r("MaxValPar")))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The Durov pH axis grows its step until five steps from the rounded-down minimum reach the
    ''' highest value.
    ''' </summary>
    <Fact>
    Public Sub DurovPhAxisOfAWideSpreadReachesTheHighestValueInFiveSteps()
        Dim iOIDs As List(Of Integer) = Nothing
        ' The form is only needed as the instance to call on, so it is opened in the same Using as
        ' the area.
        Using a = NewArea("T_bhph", iOIDs), d As New Dialogs, f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
            ' pH 6.8 to 11.5: five whole units from 6 end at 11, below the highest value, so the next band (steps of 2) is taken.
            Dim r = CType(GetType(fBHinfo).GetMethod("pHMinMaxInt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {6.8, 11.5}), Double())
            ' Read as lower bound, upper bound and step: 6 + 5 × 2 = 16, which covers 11.5, while
            ' steps of 1 stopped at 11.
            Assert.Equal({6.0, 16.0, 2.0}, r)
        End Using
    End Sub

    ''' <summary>
    ''' Editing a limit value through the grid saves it with the '=' operator, the editing user and
    ''' a note of the old value.
    ''' </summary>
    <Fact>
    Public Sub EditedValueIsSavedWithItsOldValueAndEditor()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhedit", iOIDs), d As New Dialogs
            WaterSample(a, iOIDs(0), "2024-03-01", "Waterlevel", 0.5)
            ' The sample's only value becomes "<0.5", so the old value includes its operator.
            Exec("UPDATE ValueTab v JOIN SampleTab s ON v.SID = s.SID SET v.Operator = '<' WHERE s.Area = @A;", "@A", a.Name)
            Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                f.lvParametr_water.Items(0).Checked = True
                ' Edit mode is available here because only one object is open.
                f.tsbEdit.PerformClick()
                f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("Waterlevel")
                ' The edit goes through the cell's editing control, so it is committed the way
                ' typed input is.
                f.DataGridView1.BeginEdit(True)
                f.DataGridView1.EditingControl.Text = "4.5"
                f.DataGridView1.EndEdit()
                ' The save writes the edited grid cells back to ValueTab.
                f.tsbSave.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            Dim r = Table("SELECT v.Operator, v.ValPar, v.Edited, v.Old FROM ValueTab v JOIN SampleTab s ON v.SID = s.SID WHERE s.Area = @A;", "@A", a.Name).Rows.Cast(Of DataRow).Single
            ' The saved value has '=' in place of '<', 4.5 as the value, and the logged-in user as
            ' the editor.
            Assert.Equal("= 4.5 esadmin", r(0) & " " & r(1) & " " & r(2))
            ' Old begins with "|" and the old and new values wrapped in the localized message
            ' parts; only this prefix is checked, not the text after sMsg21.
            Assert.StartsWith("|" & LocRM.GetString("sMsg18_fBHinfo") & "<0.5" & LocRM.GetString("sMsg20_fBHinfo") & "4.5" & LocRM.GetString("sMsg21_fBHinfo"), CStr(r(3)))
        End Using
    End Sub

    ''' <summary>
    ''' Two values of one sample edited before a single save each keep their own old and new value
    ''' in Old.
    ''' </summary>
    <Fact>
    Public Sub TwoValuesOfOneSampleEditedTogetherAreSavedEachWithItsOwnOldValue()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhedit2", iOIDs), d As New Dialogs
            WaterSample(a, iOIDs(0), "2024-03-01", "Ca", 40, "Na", 23)
            Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                ' Both parameters are checked so both get grid columns to edit.
                For Each it As ListViewItem In f.lvParametr_water.Items : it.Checked = True : Next
                f.tsbEdit.PerformClick()
                For Each e In {("Ca", "41"), ("Na", "24")}   ' edited within the same second
                    f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(e.Item1)
                    f.DataGridView1.BeginEdit(True)
                    f.DataGridView1.EditingControl.Text = e.Item2
                    f.DataGridView1.EndEdit()
                Next
                f.tsbSave.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            Dim dt = Table("SELECT v.Parameter, v.ValPar, v.Old FROM ValueTab v JOIN SampleTab s ON v.SID = s.SID WHERE s.Area = @A ORDER BY v.Parameter;", "@A", a.Name)
            ' Old is cut at the sMsg21 text, so only the part naming the old and new value is
            ' compared for each parameter.
            Assert.Equal({"Ca 41 |" & LocRM.GetString("sMsg18_fBHinfo") & "40" & LocRM.GetString("sMsg20_fBHinfo") & "41", "Na 24 |" & LocRM.GetString("sMsg18_fBHinfo") & "23" & LocRM.GetString("sMsg20_fBHinfo") & "24"},
                         dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & CStr(r(2)).Substring(0, CStr(r(2)).IndexOf(LocRM.GetString("sMsg21_fBHinfo")))))
        End Using
    End Sub

    ''' <summary>
    ''' Only a linked document present on the server is listed and downloaded, and a missing linked
    ''' file is reported by name.
    ''' </summary>
    <Fact>
    Public Sub DocumentOfTheObjectOnTheServerIsListedAndDownloaded()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhdoc", iOIDs), d As New Dialogs, srv As New FileServer, ms As New IO.MemoryStream
            ' W2 has neither values nor documents.
            Open(a, {"W2"}, iOIDs.Skip(1).ToList).Dispose()
            Assert.Equal({LocRM.GetString("sMsg2_fBHinfo")}, d.Texts)
            ' That message is cleared so the later assertion counts only messages from the W1
            ' form.
            d.Texts.Clear()
            For Each s In {"T_bhdoc.png", "T_bhdoc_missing.png"}
                ' Both names are linked to W1, but only the first is written to the server below.
                Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type) VALUES (@L, 'Photo', @O, 'W1', @A, 'Photo');", "@L", srv.Link("Documents/" & s), "@O", iOIDs(0), "@A", a.Name)
            Next
            ' A 2×2 PNG supplies the bytes that the download is compared with.
            Call New Bitmap(2, 2).Save(ms, Imaging.ImageFormat.Png)
            ' Only the file that Documents links to is listed, not the other file in the folder.
            For Each s In {"T_bhdoc.png", "T_bhdoc_other.png"}
                ' T_bhdoc_other.png exists on the server but has no Documents row, so it must not
                ' be listed.
                srv.WriteAllBytes("Documents/" & s, ms.ToArray)
            Next
            Dim sLocal = IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), "T_bhdoc.png")
            Try
                Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                    ' Cell 0 holds the file name and cell 3 holds the local path in Downloads.
                    Assert.Equal({"T_bhdoc.png " & sLocal}, f.dgvImages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(3).Value))
                    Assert.True(WaitFor(Function() f.pbBHinfo.Image IsNot Nothing))   ' FTP downloads after the load
                    ' The local copy must match the uploaded bytes exactly.
                    Assert.Equal(ms.ToArray, IO.File.ReadAllBytes(sLocal))
                End Using
                ' The missing file is reported once, after the form is closed.
                Assert.Equal({LocRM.GetString("myFile") & " T_bhdoc_missing.png " & LocRM.GetString("sMsg43_fBHinfo")}, d.Texts)
                ' No local file is created for the missing document.
                Assert.False(IO.File.Exists(IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), "T_bhdoc_missing.png")))
            Finally
                ' The server and local files are removed even when an assertion fails.
                For Each s In {"T_bhdoc.png", "T_bhdoc_other.png"}
                    srv.DeleteFile("Documents/" & s)
                Next
                IO.File.Delete(sLocal)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Several missing documents before a present one are each reported, and the present one is
    ''' still listed and downloaded.
    ''' </summary>
    <Fact>
    Public Sub EveryMissingDocumentIsReportedAndTheFileAfterThemIsListed()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhmiss", iOIDs), d As New Dialogs, srv As New FileServer
            ' Two linked files are missing on the server, and they come before the one that is there.
            For Each s In {"T_bhmiss_a.txt", "T_bhmiss_b.txt", "T_bhmiss.txt"}
                Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type) VALUES (@L, 'Plan', @O, 'W1', @A, 'Plan');", "@L", srv.Link("Documents/" & s), "@O", iOIDs(0), "@A", a.Name)
            Next
            ' Only the last linked file exists on the server.
            srv.WriteAllText("Documents/T_bhmiss.txt", "plan")
            Dim sLocal = IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), "T_bhmiss.txt")
            Try
                Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                    Assert.Equal({"T_bhmiss.txt " & sLocal}, f.dgvImages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(3).Value))
                    Assert.True(WaitFor(Function() f.ToolStripStatusLabel1.Text = LocRM.GetString("sMsg5_fDocuments")))   ' FTP downloads after the load
                End Using
                ' The two missing files are reported in the order they were inserted.
                Assert.Equal({"T_bhmiss_a.txt", "T_bhmiss_b.txt"}.Select(Function(s) LocRM.GetString("myFile") & " " & s & " " & LocRM.GetString("sMsg43_fBHinfo")), d.Texts)
                ' The file listed after the missing ones was still downloaded.
                Assert.Equal("plan", IO.File.ReadAllText(sLocal))
            Finally
                srv.DeleteFile("Documents/T_bhmiss.txt")
                IO.File.Delete(sLocal)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Over SFTP, a document whose server folder does not exist is reported, and deleting a listed
    ''' document removes every row with its name along with the server file.
    ''' </summary>
    <Fact>
    Public Sub DocumentInAFolderGoneFromTheSftpServerIsReportedAndDeletedWithTheFileListedAfterIt()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_x4_bhsftp", iOIDs), d As New Dialogs
            ' The four global FTP settings are saved as a tuple and restored in the outer Finally.
            Dim o = (sFTPType, sFTPLinq, iFTPPort, sFTPSubDir)
            sFTPType = "sftp" : sFTPLinq = "files.example" : iFTPPort = 22 : sFTPSubDir = "srv/esymon"
            Try
                Using srv As New FileServer
                    ' The first link points into a folder that does not exist on the server; the
                    ' second points to a file written below.
                    For Each s In {"T_x4_gone/T_x4_bhsftp.pdf", "Documents/T_x4_bhsftp.txt"}
                        Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type) VALUES (@L, 'T_x4_bhsftp', @O, 'W1', @A, 'Plan');", "@L", srv.Link(s), "@O", iOIDs(0), "@A", a.Name)
                    Next
                    srv.WriteAllText("Documents/T_x4_bhsftp.txt", "plan")
                    ' An older, longer local copy is replaced whole by the download.
                    Dim sLocal = IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), "T_x4_bhsftp.txt")
                    ' The local text is longer than "plan". A download that overwrote it without
                    ' truncating would leave "planlder plan", so the equality check below proves
                    ' the file is replaced whole.
                    IO.File.WriteAllText(sLocal, "an older plan")
                    Try
                        Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                            Assert.Equal({"T_x4_bhsftp.txt"}, f.dgvImages.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                            Assert.Equal("plan", IO.File.ReadAllText(sLocal))
                            Assert.Equal({LocRM.GetString("myFile") & " T_x4_bhsftp.pdf " & LocRM.GetString("sMsg43_fBHinfo")}, d.Texts)
                            ' Deleting the listed file deletes both rows of its name.
                            d.Yes = True
                            f.dgvImages.Rows(0).Selected = True
                            ' ContextMenuStrip keeps its source control in a private field, so it
                            ' is set by reflection to make the delete item act on dgvImages as if
                            ' the menu had opened on the grid.
                            GetType(ContextMenuStrip).GetField("source_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f.cmsDelFile, f.dgvImages)
                            f.tsmiDelete.PerformClick()
                        End Using
                        ' Both Documents rows share the name T_x4_bhsftp, so both are gone,
                        ' including the one for the missing file.
                        Assert.Equal(0, Table("SELECT DID FROM Documents WHERE Area = @A;", "@A", a.Name).Rows.Count)
                        Assert.False(srv.Exists("Documents/T_x4_bhsftp.txt"))
                    Finally
                        ' The file is deleted only if it is still there, because the delete above
                        ' may already have removed it.
                        If srv.Exists("Documents/T_x4_bhsftp.txt") Then srv.DeleteFile("Documents/T_x4_bhsftp.txt")
                        IO.File.Delete(sLocal)
                    End Try
                End Using
            Finally
                ' Runs even when the test fails, so later tests use the original FTP settings.
                sFTPType = o.Item1 : sFTPLinq = o.Item2 : iFTPPort = o.Item3 : sFTPSubDir = o.Item4
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A linked file that is not an image is downloaded unchanged, and no message is raised.
    ''' </summary>
    <Fact>
    Public Sub DocumentThatIsNoPictureIsDownloadedWithoutAnError()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhpdf", iOIDs), d As New Dialogs, srv As New FileServer
            Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type) VALUES (@L, 'Plan', @O, 'W1', @A, 'Plan');", "@L", srv.Link("Documents/T_bhpdf.pdf"), "@O", iOIDs(0), "@A", a.Name)
            ' The content starts like a PDF but is not a picture the form can show.
            srv.WriteAllText("Documents/T_bhpdf.pdf", "%PDF-1.4 plan")
            Dim sLocal = IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), "T_bhpdf.pdf")
            Try
                Using f = Open(a, {"W1"}, iOIDs.Take(1).ToList)
                    Assert.True(WaitFor(Function() f.ToolStripStatusLabel1.Text = LocRM.GetString("sMsg5_fDocuments")))   ' FTP downloads after the load
                End Using
                ' The local copy keeps the server text exactly.
                Assert.Equal("%PDF-1.4 plan", IO.File.ReadAllText(sLocal))
            Finally
                srv.DeleteFile("Documents/T_bhpdf.pdf")
                IO.File.Delete(sLocal)
            End Try
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The upload button's state after the download depends on the logged-in user: enabled for the
    ''' first user and disabled for the reader.
    ''' </summary>
    <Fact>
    Public Sub UploadButtonIsEnabledWhenTheDocumentsAreDownloadedForAMasterNotForAReader()
        Dim iOIDs As List(Of Integer) = Nothing
        Using a = NewArea("T_bhupbt", iOIDs), d As New Dialogs, srv As New FileServer
            ' The reader is given access to the area so that the form opens for that user.
            Exec("INSERT INTO User_areas (User_name, Area) VALUES ('esreader', @A);", "@A", a.Name)
            Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type) VALUES (@L, 'Plan', @O, 'W1', @A, 'Plan');", "@L", srv.Link("Documents/T_bhupbt.txt"), "@O", iOIDs(0), "@A", a.Name)
            srv.WriteAllText("Documents/T_bhupbt.txt", "plan")
            Try
                ' Each tuple holds user name, password and the expected Enabled state of
                ' btUploadDoc.
                For Each u In {("esadmin", "Admin.123", True), ("esreader", "Reader.123", False)}
                    Using l As New fLogIn
                        l.Show()
                        l.tbUserName.Text = u.Item1 : l.tbPassword.Text = u.Item2 : l.cbLanguage.SelectedItem = "EN"
                        ' Logging in through fLogIn sets UserName, which the assertion below
                        ' compares.
                        l.btOK.PerformClick()
                    End Using
                    Using f = Open(a, {"W1", "W2"}, iOIDs)
                        Assert.True(WaitFor(Function() f.ToolStripStatusLabel1.Text = LocRM.GetString("sMsg5_fDocuments")))   ' FTP downloads after the load
                        ' Joining the user name with the state shows which login failed.
                        Assert.Equal(u.Item1 & " " & u.Item3, UserName & " " & f.btUploadDoc.Enabled)
                    End Using
                Next
            Finally
                ' LogIn runs again in Finally so later tests do not keep the reader's session.
                LogIn()
                srv.DeleteFile("Documents/T_bhupbt.txt")
                IO.File.Delete(IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), "T_bhupbt.txt"))
            End Try
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub UploadedDocumentIsListedWithItsPathInTheLinkColumn()
        Dim iOIDs As List(Of Integer) = Nothing
        ' The timer drives fAddDocs from the UI thread while btUploadDoc's click has not yet
        ' returned.
        Using a = NewArea("T_bhupl", iOIDs), srv As New FileServer, t As New Timer With {.Interval = 10}
            WaterSample(a, iOIDs(0), "2024-03-01", "Waterlevel", 1)   ' values and no documents: no message at the load
            Exec("UPDATE Objects_pnts SET Lat_dec = 1, Lon_dec = 2 WHERE Area = @A;", "@A", a.Name)   ' fAddDocs lists objects with coordinates
            ' Any file left on the server by an earlier run is removed so the upload starts clean.
            If srv.Exists("Documents/T_bhupl.txt") Then srv.DeleteFile("Documents/T_bhupl.txt")
            ' The source file goes in a new directory, which is deleted with it afterwards.
            Dim sFile = IO.Path.Combine(NewDir(), "T_bhupl.txt"), sLocal = IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), "T_bhupl.txt")
            IO.File.WriteAllText(sFile, "plan")
            ' The fAddDocs that btUploadDoc opens for W1 and W2 uploads the file that its file dialog gets, then is closed.
            AddHandler t.Tick, Sub()
                                   Dim x = Application.OpenForms.OfType(Of fAddDocs).FirstOrDefault
                                   If x Is Nothing Then Return
                                   ' The timer stops as soon as the form is found, so the handler
                                   ' drives it only once.
                                   t.Stop()
                                   Using d As New Dialogs
                                       ' The queued path is handed to the file dialog that btOpen
                                       ' opens.
                                       d.Files.Enqueue(sFile)
                                       x.btOpen.PerformClick()
                                       x.btOk.PerformClick()
                                   End Using
                                   ' The form is closed so that btUploadDoc's click can return to
                                   ' the test.
                                   x.Close()
                               End Sub
            Try
                Using f = Open(a, {"W1", "W2"}, iOIDs)
                    t.Start()
                    Reveal(f.btUploadDoc)
                    f.btUploadDoc.PerformClick()
                    ' The uploaded file is listed as soon as the click returns, with its Downloads
                    ' path in cell 3.
                    Assert.Equal({"T_bhupl.txt " & sLocal}, f.dgvImages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(3).Value))
                    WaitFor(Function() f.ToolStripStatusLabel1.Text <> LocRM.GetString("sMsg35_fBHinfo"))   ' FTP downloads after the listing
                End Using
            Finally
                ' The file is deleted only if the upload put it there.
                If srv.Exists("Documents/T_bhupl.txt") Then srv.DeleteFile("Documents/T_bhupl.txt")
                IO.File.Delete(sLocal) : IO.Directory.Delete(IO.Path.GetDirectoryName(sFile), True)
            End Try
        End Using
    End Sub
End Class
