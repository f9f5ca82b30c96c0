''' <summary>
''' Forms that show or export stored results: inclinometry output (fInklino), convergence
''' entry and damage notes (fConvergence, fConvergDemage) and documentation points (fDocuLorralin).
''' </summary>
<Collection("database")>
Public Class OutputFormsTests
    <Fact>
    Public Sub InclinometerIsExportedByDateAndShowsProfileAndPolarPlot()
        ' The test creates an inclinometer in the edit form and pastes readings for two dates and
        ' two depths. It then exports them and reopens the object to check the profile and polar
        ' views. d.Texts collects the messages shown and is compared at the end.
        Using a As New TestArea("T_inkout", "fInklinoEdit"), d As New Dialogs With {.Yes = True}
            a.OrderRow()
            Using f As New fInklinoEdit
                f.Show()
                ' Azimuth 30 set here is the value later used to find this object's OID within the
                ' area.
                f.tbName.Text = "INK1" : f.tbX.Text = "10" : f.tbY.Text = "20" : f.tbRL.Text = "250" : f.tbDatRL.Text = "2024-01-01" : f.tbAzimuth.Text = "30" : f.tbDepth.Text = "1.5"
                f.btCreate.PerformClick()
                ' The clipboard gets a header row, a units row and four data rows, each prefixed
                ' with the object name and with spaces turned into tabs, so "2024-03-01 0.5 1.1
                ' 2.1 0.1 0.2" becomes INK1, date, depth 0.5, Cum. A 1.1, Cum. B 2.1, Inc. A 0.1,
                ' Inc. B 0.2.
                Clipboard.SetText(String.Join(vbCrLf, {LocRM.GetString("myName") & vbTab & LocRM.GetString("myDate") & vbTab & "Depth" & vbTab & "Cum. A" & vbTab & "Cum. B" & vbTab & "Inc. A" & vbTab & "Inc. B",
                    "-" & vbTab & "-" & vbTab & "m" & vbTab & "mm" & vbTab & "mm" & vbTab & "mm" & vbTab & "mm"}.Concat(
                    {"2024-03-01 0.5 1.1 2.1 0.1 0.2", "2024-03-01 1.5 1.3 2.3 0.3 0.4", "2024-04-01 0.5 1.6 2.6 0.5 0.6", "2024-04-01 1.5 1.8 2.8 0.7 0.8"}.Select(Function(s) "INK1" & vbTab & s.Replace(" ", vbTab)))))
                f.TabControl1.SelectedTab = f.tpData
                f.cbAuthor.SelectedItem = "Tester"
                ' Paste, check and save are clicked in that order; after saving, the status label
                ' shows the message keyed sMsg2_fMeteo.
                f.btPasteNewData.PerformClick() : f.btCheckNewData.PerformClick() : f.btSaveNewData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.myStatusLabel.Text)
            End Using
            ' NewDir supplies the export folder, which is removed at the end of the test.
            Dim iOID = CInt(Table("SELECT OID FROM Objects_pnts WHERE Area = @A AND Azimuth = 30;", "@A", a.Name).Rows(0)(0)), sDir = NewDir()
            ' Export → Inclinometry: all objects of the area, no date range.
            Using f As New fInklino(-999)
                f.Show()
                f.cbArea.SelectedItem = a.Name
                f.chbSelAll.Checked = True : f.chbDate.Checked = False
                f.FolderBrowserDialog1.SelectedPath = sDir
                f.btExport.PerformClick()
            End Using
            ' The CumA export is a depth-by-date table with one column per date, named with its
            ' time stamp, and one row per depth. For example, depth 0.5 holds 1.1 for 2024-03-01
            ' and 1.6 for 2024-04-01, matching the pasted rows.
            Assert.Equal({"Depth" & vbTab & "2024-03-01_00-00-00" & vbTab & "2024-04-01_00-00-00", "0.5" & vbTab & "1.1" & vbTab & "1.6", "1.5" & vbTab & "1.3" & vbTab & "1.8"},
                         IO.File.ReadAllLines(IO.Path.Combine(sDir, "INK1_CumA.txt")))
            ' An image of the same base name is written beside the text file.
            Assert.True(IO.File.Exists(IO.Path.Combine(sDir, "INK1_CumA.png")))
            ' The object opened from the map: the profile of the first date, the polar plot of a depth.
            Using f As New fInklino(iOID)
                f.Show()
                ' The profile pane holds exactly two curves, labelled CumA and CumB in that order.
                Assert.Equal({"CumA", "CumB"}, f.zgProfile.GraphPane.CurveList.Select(Function(c) c.Label.Text))
                f.cbDepth.SelectedItem = "1.5"
                ' With depth 1.5 chosen, the polar grid lists two readings, one per date; the
                ' new-row placeholder is left out of the count.
                Assert.Equal(2, f.dgvPolar.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                ' The axes are black, grey and red; the path of the readings is drawn in blue.
                Dim bmp = CType(f.pbGrafPolar.Image, Bitmap)
                ' Every pixel index k is mapped to column k Mod Width and row k \ Width. Any pixel
                ' whose blue exceeds its red by more than 40 counts as part of the blue path.
                Assert.True(Enumerable.Range(0, bmp.Width * bmp.Height).Any(Function(k) CInt(bmp.GetPixel(k Mod bmp.Width, k \ bmp.Width).B) - bmp.GetPixel(k Mod bmp.Width, k \ bmp.Width).R > 40))
                ' One step shows the first date; a date filter afterwards still sees both dates.
                f.cbDate.SelectedItem = "" : f.cbParameter.SelectedItem = "CumA"
                ' The step button is clicked with no date chosen and parameter CumA.
                f.btStepByStep.PerformClick()
                ' Moving dtpFrom a day earlier filters again. The profile table then has three
                ' columns, the same count as the export's Depth plus one column per date.
                f.dtpFrom.Value = f.dtpFrom.Value.AddDays(-1)
                Assert.Equal(3, CType(f.dgvProfile.DataSource, DataTable).Columns.Count)
            End Using
            ' Over the whole test, exactly one message is shown, the one keyed
            ' sMsg35_fInklinoEdit.
            Assert.Equal({LocRM.GetString("sMsg35_fInklinoEdit")}, d.Texts)
            IO.Directory.Delete(sDir, True)
        End Using
    End Sub

    ''' <summary>
    ''' Readings are written straight into SampleTab and ValueTab rather than through the form. The
    ''' object thus has one date, one depth and no reference level.
    ''' </summary>
    <Fact>
    Public Sub BoreholeWithOneReadingAndNoReferenceLevelOpensAndDrawsItsPolarPlot()
        Using a As New TestArea("T_inknorl", "fInklinoEdit"), d As New Dialogs
            ' The 1.5 passed here reappears as tbDepth in both forms below.
            Dim iOID = a.AddObject("INK2", 1.5)
            Exec("UPDATE Objects_pnts SET Azimuth = 30 WHERE OID = @O;", "@O", iOID)
            ' Each pair is a parameter name and its value. Each pair gets its own sample row on
            ' 2024-03-01 at depth 0.5.
            For Each r In {({"CumA", 1.1}), ({"CumB", 2.1})}
                ' Exec returns the new sample id here, which the value row then references.
                Dim iSID = Exec("INSERT INTO SampleTab (Short_name, myDate, myType, Area, Staff, OID, Depth) VALUES ('INK2', '2024-03-01', @T, @A, 'Tester', @O, 0.5);", "@T", a.Type, "@A", a.Name, "@O", iOID)
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, @P, '=', @V);", "@S", iSID, "@P", r(0), "@V", r(1))
            Next
            Using f As New fInklino(iOID)
                f.Show()
                ' No reference level was stored, so tbRL stays empty while the form still opens.
                Assert.Equal({"1.5", ""}, {f.tbDepth.Text, f.tbRL.Text})
                f.cbDepth.SelectedItem = "0.5"   ' values are shown
                ' A single date gives a single row in the polar grid.
                Assert.Equal(1, f.dgvPolar.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            End Using
            ' fDeformo, opened on the same object, shows the same depth and the same empty
            ' reference level.
            Using f As New fDeformo(iOID)
                f.Show()
                Assert.Equal({"1.5", ""}, {f.tbDepth.Text, f.tbRL.Text})
            End Using
            ' Neither form shows any message.
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>A test area of fConvergence with points K1.1 and K1.2 of tube T1, mouth M1; tubes, mouths and damage notes are removed too.</summary>
    Private Class ConvArea
        Inherits TestArea
        Implements IDisposable
        ''' <summary>
        ''' Extras runs first so rows left under the same area name are cleared before tube T1,
        ''' mouth M1 and the two points are inserted.
        ''' </summary>
        Sub New(sName As String)
            MyBase.New(sName, "fConvergence")
            Extras()
            Exec("INSERT INTO TypTube (Area, myType) VALUES (@A, 'T1'); INSERT INTO TypMouth (Area, myType) VALUES (@A, 'M1');", "@A", Name)
            For Each s In {"K1.1", "K1.2"}
                ' Both points share tube T1, mouth M1 and MetricPoint 120; 120 is also the
                ' stationing value in every test file below.
                Exec("INSERT INTO Objects_pnts (Short_name, Area, Type, Tube, Mouth, MetricPoint) VALUES (@N, @A, @T, 'T1', 'M1', 120);", "@N", s, "@A", Name, "@T", Type)
            Next
        End Sub
        Private Sub Extras()
            ' Each fixed table name is joined into a DELETE filtered by this area's name.
            Array.ForEach({"TypTube", "TypMouth", "ConvergComment"}, Sub(s) Exec("DELETE FROM " & s & " WHERE Area = @A;", "@A", Name))
        End Sub
        ''' <summary>
        ''' The extra tables are cleared before the base class's own disposal runs.
        ''' </summary>
        Private Sub DisposeAll() Implements IDisposable.Dispose
            Extras()
            MyBase.Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub ConvergenceFileIsCheckedAndSavedWithoutTheBadValue()
        Using a As New ConvArea("T_convin"), d As New Dialogs With {.Yes = True}
            Dim sFile = IO.Path.Combine(NewDir(), "conv.txt")
            ' The third file line carries Northing "x4", which is not a number.
            IO.File.WriteAllLines(sFile, {"Point ID;Date;Time;Easting;Northing;Cross section heading stationing", "K1.1;2024-05-01;08:00;1.5;2.5;120", "K1.2;2024-05-01;08:00;3;x4;120"})
            ' The queued path is the file the import button is expected to open.
            d.Files.Enqueue(sFile)
            Using f As New fConvergence
                f.Show()
                f.cbTunnelTube.SelectedItem = "T1" : f.cbTunnelMouth.SelectedItem = "M1" : f.cbAuthor.SelectedItem = "Tester"
                f.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(sFile)
                f.btImportData.PerformClick()
                f.btKontrola.PerformClick()
                Assert.Equal(Color.Yellow, f.dgvImportData.Rows(3).Cells(4).Style.BackColor)
                Assert.Equal(LocRM.GetString("sMsg39_fConvergence"), f.myStatusLabel.Text)
                f.btAddData.PerformClick()   ' the user agrees to import the rest
                ' Exactly one area was edited, given as its name and type.
                Assert.Equal({a.Name, a.Type}, f.AreasEdited.Single)
            End Using
            ' Five messages are shown in this order, all keyed with the _fConvergence suffix.
            Assert.Equal({"sMsg35", "sMsg49", "sMsg27", "sMsg49", "sMsg26"}.Select(Function(s) LocRM.GetString(s & "_fConvergence")), d.Texts)
            ' Easting is stored as X_converg and Northing as Y_converg. K1.2 keeps only X_converg
            ' 3 because its Northing was rejected.
            Assert.Equal({"K1.1 2024-05-01 08:00 X_converg 1.5 Tester", "K1.1 2024-05-01 08:00 Y_converg 2.5 Tester", "K1.2 2024-05-01 08:00 X_converg 3 Tester"},
                         Lines(Table("SELECT Object, DATE_FORMAT(myDate, '%Y-%m-%d %H:%i'), Parameter, ValPar, Staff FROM vSampleValue_esadmin WHERE Area = @A ORDER BY Object, Parameter;", "@A", a.Name)))
            IO.Directory.Delete(IO.Path.GetDirectoryName(sFile), True)
        End Using
    End Sub

    <Fact>
    Public Sub ConvergenceCheckMarksOnlyTheRepeatedReadingAsDuplicate()
        Using a As New ConvArea("T_convdup"), d As New Dialogs With {.Yes = True}
            Dim sFile = IO.Path.Combine(NewDir(), "conv.txt")
            ' The first reading is repeated exactly, while K1.2 at the same time appears once.
            IO.File.WriteAllLines(sFile, {"Point ID;Date;Time;Easting;Northing;Cross section heading stationing", "K1.1;2024-05-01;08:00;1.5;2.5;120", "K1.1;2024-05-01;08:00;1.5;2.5;120", "K1.2;2024-05-01;08:00;3;4;120"})
            d.Files.Enqueue(sFile)
            Using f As New fConvergence
                f.Show()
                f.cbTunnelTube.SelectedItem = "T1" : f.cbTunnelMouth.SelectedItem = "M1" : f.cbAuthor.SelectedItem = "Tester"
                f.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(sFile)
                f.btImportData.PerformClick()
                f.btKontrola.PerformClick()
                ' K1.2 is read at the same time as K1.1, but only once.
                Assert.Equal({Color.OrangeRed, Color.OrangeRed, Color.White}, {2, 3, 4}.Select(Function(r) f.dgvImportData.Rows(r).Cells(1).Style.BackColor))
            End Using
            ' The check reports duplicates with the single message keyed sMsg25_fConvergence.
            Assert.Equal({LocRM.GetString("sMsg25_fConvergence")}, d.Texts)
            IO.Directory.Delete(IO.Path.GetDirectoryName(sFile), True)
        End Using
    End Sub

    <Fact>
    Public Sub ConvergenceValueCheckTakesTheTimeFromTheDateWhenTheFileHasNoTimeColumn()
        Using a As New ConvArea("T_convheur"), d As New Dialogs With {.Yes = True}
            Dim sFile = IO.Path.Combine(NewDir(), "conv.txt")
            ' There is no Time column; the date field itself carries "2024-05-01 08:00".
            IO.File.WriteAllLines(sFile, {"Point ID;Date;Easting;Northing;Cross section heading stationing", "K1.1;2024-05-01 08:00;1.5;2.5;120"})
            d.Files.Enqueue(sFile)
            Using f As New fConvergence
                f.Show()
                f.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(sFile)
                f.btImportData.PerformClick()
                f.btHeurValPar.PerformClick()   ' nothing stored yet: the table of missing readings is shown
            End Using
            ' The table of missing readings is recorded as this text, with nothing after the
            ' colon.
            Assert.Equal({"fViewTable_mini: "}, d.Texts)
            IO.Directory.Delete(IO.Path.GetDirectoryName(sFile), True)
        End Using
    End Sub

    <Fact>
    Public Sub ConvergenceProtocolIsUploadedAndLinkedToThePointsOfItsProfile()
        Using a As New ConvArea("T_convpdf"), d As New Dialogs With {.Yes = True}, srv As New FileServer
            Dim sDir = NewDir(), sPdf = IO.Path.Combine(sDir, "T_convpdf_K1.pdf")
            ' The data file is queued first and the PDF second, matching the order of the import
            ' and PDF clicks; Peek returns the data file so its lines can be written.
            d.Files.Enqueue(IO.Path.Combine(sDir, "conv.txt")) : d.Files.Enqueue(sPdf)
            IO.File.WriteAllLines(d.Files.Peek, {"Point ID;Date;Time;Easting;Northing;Cross section heading stationing", "K1.1;2024-05-01;08:00;1.5;2.5;120", "K1.2;2024-05-01;08:00;3;4;120"})
            IO.File.WriteAllText(sPdf, "%PDF-1.4 K1")
            ' Any copy left on the server is removed so the read below sees only this run's
            ' upload.
            If srv.Exists("Convergence/T_convpdf_K1.pdf") Then srv.DeleteFile("Convergence/T_convpdf_K1.pdf")
            Using f As New fConvergence
                f.Show()
                f.cbTunnelTube.SelectedItem = "T1" : f.cbTunnelMouth.SelectedItem = "M1" : f.cbAuthor.SelectedItem = "Tester"
                f.OpenFileDialog1.InitialDirectory = sDir
                f.btImportData.PerformClick()
                f.btAddPDFs.PerformClick()   ' matched by its name to profile K1
                f.btAddData.PerformClick()
                ' WaitFor polls until the status shows the message, because the upload can still
                ' be running after the click returns.
                Assert.True(WaitFor(Function() f.myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")))   ' the upload has ended
            End Using
            Assert.Equal({LocRM.GetString("sMsg49_fConvergence")}, d.Texts)   ' no earlier data: go on
            Assert.Equal("%PDF-1.4 K1", srv.ReadAllText("Convergence/T_convpdf_K1.pdf"))
            ' Both points of profile K1 get a document row with the same name and the same link.
            Assert.Equal({"K1.1 T_convpdf_K1 " & srv.Link("Convergence/T_convpdf_K1.pdf"), "K1.2 T_convpdf_K1 " & srv.Link("Convergence/T_convpdf_K1.pdf")},
                         Lines(Table("SELECT Short_name, Doc_name, Doc_link FROM Documents WHERE Area = @A ORDER BY Short_name;", "@A", a.Name)))
            srv.DeleteFile("Convergence/T_convpdf_K1.pdf")
            IO.Directory.Delete(sDir, True)
        End Using
    End Sub

    <Fact>
    Public Sub DamageNoteTypedForAPointIsSavedAndListedAgain()
        Using a As New ConvArea("T_convdem"), d As New Dialogs With {.Yes = True}
            ' Opened with edit rights as fConvergence.btDemage opens it; typed into the cell, then the
            ' focus moves to the button, as a user's click does.
            Using f As New fConvergDemage(a.Name, bCanEdit:=True)
                f.Show()
                ' Cell 7 of row 0, the row of K1.1, is the comment column.
                f.dgvDemage.CurrentCell = f.dgvDemage.Rows(0).Cells(7)
                f.dgvDemage.BeginEdit(True)
                f.dgvDemage.EditingControl.Text = "crack"
                f.btSave.Focus()
                f.btSave.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg1_fConvergDemage"), f.myStatusLabel.Text)
            End Using
            Assert.Equal({"K1.1 crack"}, Lines(Table("SELECT p.Short_name, c.myComment FROM ConvergComment c JOIN Objects_pnts p USING (OID) WHERE c.Area = @A;", "@A", a.Name)))
            Using f As New fConvergDemage(a.Name)
                f.Show()
                ' Cell 1 holds the point name; K1.2 has no note, so its cell 7 shows empty.
                Assert.Equal({"K1.1 crack", "K1.2 "}, f.dgvDemage.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & " " & r.Cells(7).Value.ToString))
                ' Opened without bCanEdit, the form keeps Save disabled.
                Assert.False(f.btSave.Enabled)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DocumentationPointShowsItsObjectDocumentAndCoordinates()
        Using a As New TestArea("T_doculor", "fDocuLorralinEdit"), d As New Dialogs With {.Yes = True}, srv As New FileServer
            a.OrderRow()
            Using f As New fDocuLorralinEdit
                f.Show()
                ' X is typed with a comma decimal, "10,5", which later appears in the coordinate
                ' grid as 10.5.
                f.tbName.Text = "DP1" : f.tbX.Text = "10,5" : f.tbY.Text = "20" : f.tbRL.Text = "300" : f.tbDatRL.Text = "2024-02-01" : f.tbDepth.Text = "4"
                f.btCreate.PerformClick()
            End Using
            Dim iOID = CInt(Table("SELECT OID FROM Objects_pnts WHERE Area = @A;", "@A", a.Name).Rows(0)(0))
            srv.WriteAllText("Documents/T_doculor.txt", "log")
            ' The document row is inserted directly and points to the file just written to the
            ' server.
            Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate) VALUES (@L, 'T_doculor', @O, 'DP1', @A, @T, NOW());", "@L", srv.Link("Documents/T_doculor.txt"), "@O", iOID, "@A", a.Name, "@T", a.Type)
            Using f As New fDocuLorralin(New List(Of Integer) From {iOID})
                f.Show()
                ' The image grid shows the file name taken from the link, T_doculor.txt, not
                ' Doc_name.
                Assert.Equal({a.Name, a.Type, "DP1", "T_doculor.txt"}, {f.tbArea.Text, f.tbMonit.Text, f.lbObjects.Items(0), f.dgvImages.Rows(0).Cells(0).Value})
                f.TabControl1.SelectedTab = f.tpCoords
                Dim r = f.dgvCoords.Rows(0)
                ' Each cell is converted with the invariant culture and the date is formatted
                ' yyyy-MM-dd, so the comparison does not depend on the machine's locale.
                Assert.Equal({"DP1", "10.5", "20", "4", "2024-02-01", "300"}, {"Short_name", "Lon_dec", "Lat_dec", "Depth", "myDate", "RL"}.Select(Function(c) Convert.ToString(If(c = "myDate", CDate(r.Cells(c).Value).ToString("yyyy-MM-dd"), r.Cells(c).Value), Globalization.CultureInfo.InvariantCulture)))
            End Using
            srv.DeleteFile("Documents/T_doculor.txt")
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DocumentationPointDeletesOnlyTheChosenOfTwoFilesOfOneBaseName()
        Using a As New TestArea("T_doculor2", "fDocuLorralinEdit"), d As New Dialogs With {.Yes = True}, srv As New FileServer
            Dim iOID = a.AddObject("DP2")
            For Each s In {"T_doculor2.txt", "T_doculor2.csv"}
                srv.WriteAllText("Documents/" & s, "log")
                ' Both rows share Doc_name T_doculor2 and differ only in their links.
                Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type, EditedDate) VALUES (@L, 'T_doculor2', @O, 'DP2', @A, @T, NOW());", "@L", srv.Link("Documents/" & s), "@O", iOID, "@A", a.Name, "@T", a.Type)
            Next
            Using f As New fDocuLorralin(New List(Of Integer) From {iOID})
                f.Show()
                ' The row is picked by the file name in cell 0, since Doc_name alone cannot tell
                ' the two apart.
                Dim r = f.dgvImages.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells(0).Value) = "T_doculor2.txt")
                f.dgvImages.ClearSelection() : r.Selected = True
                ' As a right-click on the grid opens the menu (Mono keeps the grid in this field).
                GetType(ContextMenuStrip).GetField("source_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f.cmsDelFile, f.dgvImages)
                f.tsmiDelete.PerformClick()
            End Using
            ' Only the .txt file is gone from the server, and only the .csv link remains in
            ' Documents.
            Assert.Equal({False, True}, {"T_doculor2.txt", "T_doculor2.csv"}.Select(Function(s) srv.Exists("Documents/" & s)))
            Assert.Equal({srv.Link("Documents/T_doculor2.csv")}, Table("SELECT Doc_link FROM Documents WHERE Area = @A;", "@A", a.Name).Rows.Cast(Of DataRow).Select(Function(x) CStr(x(0))))
            For Each s In {"T_doculor2.txt", "T_doculor2.csv"}
                ' Exists is checked because the .txt file has already been deleted.
                If srv.Exists("Documents/" & s) Then srv.DeleteFile("Documents/" & s)
            Next
        End Using
    End Sub
End Class
