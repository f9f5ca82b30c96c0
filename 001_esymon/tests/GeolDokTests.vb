Imports DocumentFormat.OpenXml.Packaging

''' <summary>
''' Geological documentation: a face record entered in fGTMGeolDok, saved and loaded back,
''' kept in an XML file, shown as a report, and exported by fExportGeolDok and fExportDiscont.
''' </summary>
<Collection("database")>
Public Class GeolDokTests
    ' Faults found by these tests (see the report); each Skip goes once its faults are mended.

    Private Shared ReadOnly Images() As String = {"T_geoldok_sketch.png", "T_geoldok_form.png"}

    ''' <summary>
    ''' A TestArea whose type is written by fGTMGeolDok, with tube, mouth and stope X1, a Warning row
    ''' of the technology class 3a (so no notice mail is sent) and the local ParamTranslat copy that
    ''' fMap_Load writes. Dispose also removes the face's files on the server and in Downloads.
    ''' </summary>
    Private Class GeolArea
        Implements IDisposable
        Public ReadOnly A As TestArea

        Sub New()
            A = New TestArea("T_geoldok", "fGTMGeolDok")
            A.OrderRow()
            ' Old images are removed before the test starts, so the Downloads checks in the load
            ' tests can only pass on files that this run downloads.
            Clean()
            ' Fill selects X1 in the tube, mouth and stope combos, so each of the three type
            ' tables needs an X1 row for this area.
            For Each s In {"TypTube", "TypMouth", "TypStope"}
                Exec("INSERT INTO " & s & " (Area, myType) VALUES (@A, 'X1');", "@A", A.Name)
            Next
            ' The value 3a matches the technology class that Fill types into tbTechCl.
            Exec("INSERT INTO Warning (Area, myValue) VALUES (@A, '3a');", "@A", A.Name)
            ' ParamTranslat is copied whole, not filtered by area, into the local XML file that
            ' the form reads.
            Dim dt = Table("SELECT PTID, Kod, Lang, Parameter FROM ParamTranslat;")
            ' DataTable.WriteXml throws when the table has no name, so the name is set before
            ' writing.
            dt.TableName = "ParamTranslat"
            dt.WriteXml(sAppLocal & "dtParamTranslat.xml")
        End Sub

        ''' <summary>
        ''' Each image is deleted in two places. On the server it is deleted only if it exists. In
        ''' Downloads it is deleted without a check, because File.Delete does nothing when the file
        ''' is absent.
        ''' </summary>
        Private Sub Clean()
            Using srv As New FileServer
                For Each s In Images
                    If srv.Exists("GeolDok/" & s) Then srv.DeleteFile("GeolDok/" & s)
                    IO.File.Delete(IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), s))
                Next
            End Using
        End Sub

        Sub Dispose() Implements IDisposable.Dispose
            ' Cleanup runs first, and then the test area itself is disposed.
            Clean()
            A.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Enters face F12 as a user does: general and survey data, two discontinuities, J1 marked in F1
    ''' of every rating table with the ratings R1..R6 (R4 in its five parts), a sketch and a form
    ''' photo added through btAddSketch (the second one's type changed to Form).
    ''' </summary>
    Private Shared Sub Fill(f As fGTMGeolDok, d As Dialogs)
        ' The images are made in a temp folder of their own. Fill creates it, and the XML test and
        ' the export tests write into it.
        Dim sDir = IO.Path.Combine(IO.Path.GetTempPath, "T_geoldok")
        IO.Directory.CreateDirectory(sDir)
        For Each s In Images
            ' Each image is a tiny 4×4 bitmap, saved under the name that the assertions look for
            ' later.
            Using b As New Bitmap(4, 4) : b.Save(IO.Path.Combine(sDir, s)) : End Using
            ' The paths are queued in the order of Images. Each btAddSketch click takes the next
            ' path, so the first click adds the sketch and the second adds the form photo.
            d.Files.Enqueue(IO.Path.Combine(sDir, s))
        Next
        f.tbFaceNum.Text = "F12" : f.tbMPBTX.Text = "12.5" : f.tbMPFace.Text = "3" : f.tbStrokeLen.Text = "1.5" : f.tbTechCl.Text = "3a" : f.tbSheetNum.Text = "7"
        f.cbTunnelTube.SelectedItem = "X1" : f.cbTunnelMouth.SelectedItem = "X1" : f.cbStope.SelectedItem = "X1" : f.cbAuthor.SelectedItem = "Tester"
        f.rtbGeolDesc.Text = "granite" : f.rtbComments.Text = "dry face" : f.tbGeolClass.Text = "G2" : f.dtpDateTime.Value = #2024-05-02 08:30:00#
        f.cbStability.SelectedItem = "Stable" : f.tbSchmidt.Text = "40" : f.chbOverbreak.Checked = True : f.tbOverbreak.Text = "0.2" : f.tbThickHangWall.Text = "1" : f.tbFreeLen.Text = "2"
        f.tbX.Text = "-740000" : f.tbY.Text = "-1040000" : f.tbZ.Text = "300" : f.tbTunnelmeter.Text = "12.5" : f.tbSurveyProfileID.Text = "P1" : f.tbAvgDistance.Text = "0.4" : f.tbAzimuth.Text = "95"
        ' Cells 0, 5 and 9 hold the name, the roughness and the water condition, which are the
        ' cells the load tests read back. The names J1 and J2 differ, as the save check requires.
        f.dgvDiskont.Rows.Add("J1", "120/45", ">2 m", "1-3 m", "none", "Rough", "None", "Unweathered", "Flat", "Dry")
        f.dgvDiskont.Rows.Add("J2", "200/80", "6-20 cm", "<1 m", "1-5 mm", "Smooth", "Soft filling < 5 mm", "Slightly Weathered", "Undulated", "Damp")
        ' Row 1 of each rating table gets J1 in column F1. The save check refuses a face when any
        ' of these F1 cells is empty.
        For Each g In {f.dgvR1, f.dgvR2, f.dgvR3, f.dgvR4_disc, f.dgvR4_sep, f.dgvR4_roug, f.dgvR4_inf, f.dgvR4_wea, f.dgvR6}
            CType(g.DataSource, DataTable).Rows(1)("F1") = "J1"
        Next
        ' dgvR5 is marked differently: row 0 at column index 3, not column F1 of row 1.
        CType(f.dgvR5.DataSource, DataTable).Rows(0)(3) = "J1"
        ' The text boxes and the rating strings are paired by index. The five R4 parts, 4+6+5+6+6,
        ' sum to 27.
        Dim tbs = {f.tbR1_rating, f.tbR2_rating, f.tbR3_rating, f.tbR4_rating_disc, f.tbR4_rating_sep, f.tbR4_rating_roug, f.tbR4_rating_inf, f.tbR4_rating_wea, f.tbR5_rating, f.tbR6_rating}
        Dim sRatings = {"12", "13", "10", "4", "6", "5", "6", "6", "7", "-5"}
        For i = 0 To 9
            tbs(i).Text = sRatings(i)
        Next
        f.btAddSketch.PerformClick() : f.btAddSketch.PerformClick()
        ' Row 0 keeps the type it was added with, which the XML test reads back as "Drawing of
        ' TF". That row is what meets the sketch rule.
        f.dgvImages.Rows(1).Cells(3).Value = "Form"
    End Sub

    ''' <summary>The rating sum of Fill: basic 12+13+10+27+7, system basic-5, GSI with R5 = 15 less 5.</summary>
    Private Shared Sub AssertRatings(f As fGTMGeolDok)
        ' Worked through: 12+13+10+27+7 = 69 basic, and 69−5 = 64 system. With R5 taken as 15,
        ' 12+13+10+27+15 = 77, and 77−5 = 72.
        Assert.Equal({"69", "64", "72", "Class II: Good rock"}, {f.lblRMRbas.Text, f.lblRMRsys.Text, f.lblGSI.Text, f.lblClass.Text})
    End Sub

    ''' <summary>Opens the form as Data → Geological documentation does (fMap.MonitoringForms.vb), enters F12 and saves it; returns its OID.</summary>
    Private Shared Function SaveFace(d As Dialogs) As Integer
        ' An OID of −1 opens an empty form for a new face.
        Using f As New fGTMGeolDok(-1, False)
            f.Show()
            Fill(f, d)
            f.btSave.PerformClick()
            ' This status text is the one every successful save in these tests shows. A refused
            ' save shows sMsg95_fGTMGeolDok instead.
            Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.tsslKec.Text)
        End Using
        ' The face is found by area and short name. If nothing was stored, Rows(0) throws and the
        ' test fails at this point.
        Return CInt(Table("SELECT OID FROM Objects_pnts WHERE Area = 'T_geoldok' AND Short_name = 'F12';").Rows(0)(0))
    End Function

    <Fact>
    Public Sub FaceIsSavedWithItsRatingsAndLoadsBack()
        Using g As New GeolArea, d As New Dialogs
            Dim iOID = SaveFace(d)
            ' The query joins three tables on the face's OID. ObjectsRL supplies Z as RL (300),
            ' and SampleTab supplies the author, the geology class and the date.
            Assert.Equal({"F12 T_geoldok_type X1 X1 X1 12.5 -740000 -1040000 300 Tester G2 2024-05-02 08:30:00"},
                         Lines(Table("SELECT p.Short_name, p.Type, p.Tube, p.Mouth, p.Stope, p.MetricPoint, p.Lon_dec, p.Lat_dec, r.RL, s.Staff, s.Geology, DATE_FORMAT(s.myDate, '%Y-%m-%d %T') " &
                                     "FROM Objects_pnts p JOIN ObjectsRL r ON r.OID = p.OID JOIN SampleTab s ON s.OID = p.OID WHERE p.OID = @O;", "@O", iOID)))
            ' Rows are ordered by GDID, so the list follows the order of storing. Each
            ' discontinuity's Order is its grid position (1, 2), and J1's R1_Strength is the class
            ' of the row it was marked in.
            Assert.Equal({"survey Azimuth 95", "J1 Order 1", "J1 Roughness Rough", "J2 Order 2", "J2 Roughness Smooth", "general RMR_system 64", "general RMR_basic 69", "general GSI 72",
                          "J1 R1_Strength 100-250", "R1_Strength R1_Rating 12", "R2_RQD R2_Rating 13", "R4_Separation R4_Rating_sep 6", "R5_Groundwater R5_Rating 7", "R6_StrikeDip R6_Rating -5"},
                         Lines(Table("SELECT Entity, Param_name, Value FROM GeolDokTab WHERE OID = @O AND Param_name IN ('Azimuth', 'Order', 'Roughness', 'RMR_system', 'RMR_basic', 'GSI', " &
                                     "'R1_Rating', 'R1_Strength', 'R2_Rating', 'R4_Rating_sep', 'R5_Rating', 'R6_Rating') ORDER BY GDID;", "@O", iOID)))
            ' A face on the map opens the form with its OID (fMap.ExportMenu.vb), which loads it through NactiObjekt.
            Using f As New fGTMGeolDok(iOID, False)
                f.Show()
                ' The values come back from the database into the same controls Fill wrote,
                ' including the survey azimuth and single ratings.
                Assert.Equal({"F12", "X1", "Tester", "95", "13", "-5"}, {f.tbFaceNum.Text, CStr(f.cbTunnelTube.SelectedItem), CStr(f.cbAuthor.SelectedItem), f.tbAzimuth.Text, f.tbR2_rating.Text, f.tbR6_rating.Text})
                AssertRatings(f)
                ' The grid's blank new row is skipped, so only the two stored discontinuities are
                ' compared.
                Assert.Equal({"J1 Rough Dry", "J2 Smooth Damp"}, f.dgvDiskont.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(5).Value & " " & r.Cells(9).Value))
                Assert.Equal("J1", CType(f.dgvR1.DataSource, DataTable).Rows(1)("F1"))
                ' The images are downloaded after the form opens. Waiting for both files keeps the
                ' next check from racing the download.
                WaitFor(Function() Images.All(Function(s) IO.File.Exists(IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), s))))
                ' Cell 2 holds the local path that must now exist, and cell 1 holds the file name.
                Assert.Equal(Images, f.dgvImages.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow AndAlso IO.File.Exists(CStr(r.Cells(2).Value))).Select(Function(r) CStr(r.Cells(1).Value)))
            End Using
            ' Neither the save nor the load may have raised any dialog.
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>The checks before saving: a sketch, distinct discontinuities, F1 of each rating table filled.</summary>
    <Theory>
    <InlineData("sketch", "sMsg76_fGTMGeolDok")>
    <InlineData("discont", "sMsg55_fGTMGeolDok")>
    <InlineData("rating", "sMsg51_fGTMGeolDok")>
    Public Sub SaveIsRefusedWithTheRuleMessageAndStoresNothing(sCase As String, sMsg As String)
        Using g As New GeolArea, d As New Dialogs
            Using f As New fGTMGeolDok(-1, False)
                f.Show()
                Fill(f, d)
                Select Case sCase
                    ' Giving the only sketch row another type leaves the face without a sketch.
                    Case "sketch" : f.dgvImages.Rows(0).Cells(3).Value = "Other Photo doc"
                    ' Renaming J2 to J1 makes the discontinuity names repeat.
                    Case "discont" : f.dgvDiskont.Rows(1).Cells(0).Value = "J1"
                    ' Only dgvR3's F1 is emptied. Every other rating table stays filled.
                    Case "rating" : CType(f.dgvR3.DataSource, DataTable).Rows(1)("F1") = ""
                End Select
                f.btSave.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg95_fGTMGeolDok"), f.tsslKec.Text)
            End Using
            ' Single throws unless exactly one dialog was shown, and that dialog must carry the
            ' rule's message.
            Assert.Contains(LocRM.GetString(sMsg), d.Texts.Single)
            ' A refused save leaves no face at all in the area.
            Assert.Empty(Table("SELECT OID FROM Objects_pnts WHERE Area = 'T_geoldok';").Rows)
        End Using
    End Sub

    <Fact>
    Public Sub FaceWithoutDiscontinuitiesIsSaved()
        Using g As New GeolArea, d As New Dialogs
            Using f As New fGTMGeolDok(-1, False)
                f.Show()
                Fill(f, d)
                ' After the first removal, J2 moves to row 0, so two removals leave only the blank
                ' new row. The rating tables still mark J1, and the save is accepted anyway.
                f.dgvDiskont.Rows.RemoveAt(0) : f.dgvDiskont.Rows.RemoveAt(0)
                f.btSave.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.tsslKec.Text)
            End Using
            Assert.Empty(d.Texts)
            Assert.Equal({"F12"}, Lines(Table("SELECT Short_name FROM Objects_pnts WHERE Area = 'T_geoldok';")))
        End Using
    End Sub

    <Fact>
    Public Sub ResavedDiscontinuityKeepsItsPreviousValueInTheHistory()
        Using g As New GeolArea, d As New Dialogs
            Dim iOID = SaveFace(d)
            Using f As New fGTMGeolDok(iOID, False)
                f.Show()
                ' Waiting for the downloads lets the load finish before the grid is edited and
                ' saved again.
                WaitFor(Function() Images.All(Function(s) IO.File.Exists(IO.Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), s))))
                ' J1's roughness changes from Rough to Smooth.
                f.dgvDiskont.Rows(0).Cells(5).Value = "Smooth"
                d.Yes = True   ' overwrite the stored face
                f.btSave.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.tsslKec.Text)
            End Using
            ' The single J1 Roughness row holds the new value in Value and a text ending in the
            ' previous value in Old.
            Dim dt = Table("SELECT Value, Old FROM GeolDokTab WHERE OID = @O AND Entity = 'J1' AND Param_name = 'Roughness';", "@O", iOID)
            Assert.Equal("Smooth", CStr(dt.Rows(0)("Value")))
            Assert.EndsWith("J1 at Roughness of Rough", CStr(dt.Rows(0)("Old")))
        End Using
    End Sub

    <Fact>
    Public Sub XmlSavedFromTheFormOpensInAFreshForm()
        Using g As New GeolArea, d As New Dialogs
            Dim sXml = IO.Path.Combine(IO.Path.GetTempPath, "T_geoldok", "F12.xml")
            ' Any earlier XML is removed, so the fresh form can only open what this run saved.
            IO.File.Delete(sXml)
            Using f As New fGTMGeolDok(-1, False)
                f.Show()
                Fill(f, d)
                ' The queued path answers the save dialog that btSaveXML opens.
                d.Files.Enqueue(sXml)
                f.btSaveXML.PerformClick()
            End Using
            ' A second form with nothing entered shows that every value comes from the XML file
            ' alone.
            Using f As New fGTMGeolDok(-1, False)
                f.Show()
                d.Files.Enqueue(sXml)
                f.btOpenXML.PerformClick()
                ' The date is compared to the minute, as it was entered.
                Assert.Equal({"F12", "X1", "Stable", "granite", "2024-05-02 08:30", "95", "13"}, {f.tbFaceNum.Text, CStr(f.cbStope.SelectedItem), CStr(f.cbStability.SelectedItem), f.rtbGeolDesc.Text, f.dtpDateTime.Value.ToString("yyyy-MM-dd HH:mm"), f.tbAzimuth.Text, f.tbR2_rating.Text})
                AssertRatings(f)
                Assert.Equal({"J1 Rough Dry", "J2 Smooth Damp"}, f.dgvDiskont.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(5).Value & " " & r.Cells(9).Value))
                Assert.Equal("J1", CType(f.dgvR6.DataSource, DataTable).Rows(1)("F1"))
                ' Both image rows return with their names and types: the sketch with its original
                ' type, the photo with Form.
                Assert.Equal({"T_geoldok_sketch.png Drawing of TF", "T_geoldok_form.png Form"}, f.dgvImages.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(1).Value & " " & r.Cells(3).Value))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ReportOfTheLoadedFaceShowsItsValuesInTheBtxLayout()
        Using g As New GeolArea, d As New Dialogs
            Dim iOID = SaveFace(d)
            Using f As New fGTMGeolDok(iOID, False)
                f.Show()
                f.btReport.PerformClick()
                ' The report opens as an fReportViewer. Single makes sure exactly one is open, and
                ' Using closes it.
                Using rv = Application.OpenForms.OfType(Of fReportViewer).Single
                    Dim grid = rv.ReportViewer1.Controls.OfType(Of DataGridView).Single
                    ' Cells are read by column name from the first row. MP_face 3 comes from
                    ' tbMPFace, and 64 and 72 are the ratings worked out in AssertRatings.
                    Assert.Equal({"F12", "X1", "3", "Tester", "95", "64", "72"}, {"Short_name", "Tube", "MP_face", "Staff", "survey_Azimuth", "RMR_system", "GSI"}.Select(Function(c) CStr(grid.Rows(0).Cells(c).Value)))
                    Assert.Equal("Geological documentation of the face (BTX number)", rv.ReportViewer1.Controls.OfType(Of Label).Single.Text)
                End Using
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Faces F1 (tube X1, two discontinuities) and F2 (tube X2, one) of the area, stored as the form
    ''' stores them.
    ''' </summary>
    Private Shared Sub ExportData(a As TestArea)
        ' Each array holds the name, tube, metric point, X, Y, date, RMR_system and the
        ' comma-separated discontinuity names.
        For Each o In {({"F1", "X1", "10", "100", "200", "2024-05-01", "61", "J1,J2"}), ({"F2", "X2", "20", "110", "210", "2024-05-02", "62", "K1"})}
            ' Exec's result is used as the new face's OID, which the sample and the GeolDokTab
            ' rows are tied to.
            Dim iOID = Exec("INSERT INTO Objects_pnts (Short_name, Area, Type, Tube, Mouth, Stope, MetricPoint, Lon_dec, Lat_dec) VALUES (@N, @A, @T, @Tu, 'M', 'S', @MP, @X, @Y);",
                            "@N", o(0), "@A", a.Name, "@T", a.Type, "@Tu", o(1), "@MP", o(2), "@X", o(3), "@Y", o(4))
            Dim iSID = a.Sample(iOID, o(5))
            Dim lRows As New List(Of String()) From {({"general", "Tech_class", "3a"}), ({"general", "RMR_system", o(6)})}
            Dim sEnt = o(7).Split(","c)
            For i = 0 To sEnt.Length - 1
                ' In VB, + binds tighter than &, so i = 1 gives "2" & "0/45" = "20/45". J1 and K1
                ' get 10/45 and J2 gets 20/45.
                lRows.AddRange({({sEnt(i), "Order", CStr(i + 1)}), ({sEnt(i), "OrientDip", i + 1 & "0/45"}), ({sEnt(i), "Roughness", "Rough"})})
            Next
            For Each r In lRows
                Exec("INSERT INTO GeolDokTab (SID, OID, Short_name, Entity, Param_name, Value) VALUES (@S, @O, @N, @E, @P, @V);", "@S", iSID, "@O", iOID, "@N", o(0), "@E", r(0), "@P", r(1), "@V", r(2))
            Next
        Next
    End Sub

    <Fact>
    Public Sub ExportWritesOneRowPerDocumentationToTextAndTheTubesToXlsx()
        Using g As New GeolArea, d As New Dialogs
            ExportData(g.A)
            ' The second tube, X2 (for F2), is added alongside the X1 that GeolArea made.
            Exec("INSERT INTO TypTube (Area, myType) VALUES (@A, 'X2');", "@A", g.A.Name)
            Dim sBase = IO.Path.Combine(IO.Path.GetTempPath, "T_geoldok", "export")
            ' Old outputs are deleted, so the assertions read only what this test writes.
            IO.File.Delete(sBase & ".txt") : IO.File.Delete(sBase & ".xlsx")
            ' As Export → Geological documentation (fMap.ExportMenu.vb); the second export only of tube X1.
            Using f As New fExportGeolDok("")
                f.Show()
                f.cbArea.SelectedItem = g.A.Name
                ' Each btExport click takes the next queued path, so the text export must come
                ' before the xlsx one.
                d.Files.Enqueue(sBase & ".txt") : f.btExport.PerformClick()
                f.cbTunnelTube.SelectedItem = "X1"
                d.Files.Enqueue(sBase & ".xlsx") : f.btExport.PerformClick()
            End Using
            Dim sCols = {"Object", "Tube", "myDate", "RMR_system", "J2_OrientDip", "K1_OrientDip"}
            ' Values are split on tabs, and sLines(0) is the header that columns are looked up by.
            Dim sLines = IO.File.ReadAllLines(sBase & ".txt").Select(Function(l) l.Split(ControlChars.Tab)).ToList
            ' There is one row per face, with a column for every discontinuity of the area. F1 has
            ' no K1 value and F2 has no J2 value, which gives the empty fields. The date is
            ' written in the current culture's format.
            Assert.Equal({"F1 X1 " & #5/1/2024#.ToString & " 61 20/45 ", "F2 X2 " & #5/2/2024#.ToString & " 62  10/45"}, sLines.Skip(1).Select(Function(l) String.Join(" ", sCols.Select(Function(c) l(Array.IndexOf(sLines(0), c))))))
            Using x = SpreadsheetDocument.Open(sBase & ".xlsx", False)
                Dim sCells = x.WorkbookPart.WorksheetParts.Single.Worksheet.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Row).Select(Function(r) r.Elements(Of DocumentFormat.OpenXml.Spreadsheet.Cell).Select(Function(c) c.InnerText).ToList).ToList
                ' Only the header and F1 remain, because the second export kept tube X1 only.
                Assert.Equal(2, sCells.Count)
                ' Here the date is written as "yyyy-MM-dd HH:mm", not in the culture's format.
                Assert.Equal({"F1", "X1", "2024-05-01 00:00", "61", "20/45"}, sCols.Take(5).Select(Function(c) sCells(1)(sCells(0).IndexOf(c))))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DiscontinuitiesExportAPointPerDiscontinuityAndTheRmrOnePerFace()
        Using g As New GeolArea, d As New Dialogs
            ExportData(g.A)
            Dim sBase = IO.Path.Combine(IO.Path.GetTempPath, "T_geoldok", "discont")
            ' The shapefile's sidecar files and the RMR text are cleared together.
            For Each s In {".shp", ".shx", ".dbf", ".prj", ".txt"}
                IO.File.Delete(sBase & s)
            Next
            Using f As New fExportDiscont("")
                f.Show()
                f.cbArea.SelectedItem = g.A.Name
                d.Files.Enqueue(sBase & ".shp") : f.btExport.PerformClick()
                ' OutputShapeFile holds the layer name, taken from the file name, and the full
                ' path.
                Assert.Equal({"discont", sBase & ".shp"}, f.OutputShapeFile)
                ' Switching to RMR makes the second export write the per-face text file.
                f.rbRMR.Checked = True
                d.Files.Enqueue(sBase & ".txt") : f.btExport.PerformClick()
            End Using
            Dim shp As New MapWinGIS.Shapefile
            Assert.True(shp.Open(sBase & ".shp"))
            ' The map labels a discontinuity layer by field 5 and colours an RMR layer by field 10 (fMap.ExportMenu.vb).
            Assert.Equal({"OID", "Object", "myDate", "MetricPoin", "Discont", "OrientDip"}, Enumerable.Range(0, 6).Select(Function(i) shp.Field(i).Name))
            ' There is one point per discontinuity, placed at its face's X and Y. F1 gives two
            ' points and F2 gives one.
            Assert.Equal({"F1 J1 10/45 100 200", "F1 J2 20/45 100 200", "F2 K1 10/45 110 210"},
                         Enumerable.Range(0, shp.NumShapes).Select(Function(i) shp.CellValue(1, i) & " " & shp.CellValue(4, i) & " " & shp.CellValue(5, i) & " " & shp.Shape(i).Center.x & " " & shp.Shape(i).Center.y))
            ' The projection file has to name EPSG 5514.
            Assert.Contains("""EPSG"",""5514""", IO.File.ReadAllText(sBase & ".prj"))
            shp.Close()
            ' There is one line per face after the header: the name in field 1 and RMR_system in
            ' field 10.
            Assert.Equal({"F1 61", "F2 62"}, IO.File.ReadAllLines(sBase & ".txt").Skip(1).Select(Function(s) s.Split(ControlChars.Tab)(1) & " " & s.Split(ControlChars.Tab)(10)))
            Assert.Empty(d.Texts)
        End Using
    End Sub
End Class
