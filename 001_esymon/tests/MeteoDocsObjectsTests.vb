Imports System.Globalization
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

''' <summary>
''' Weather data (fMeteo), documents linked to objects (fAddDocs) and objects (fAdd_Object).
''' </summary>
<Collection("database")>
Public Class MeteoDocsObjectsTests
    ''' <summary>
    ''' A ZENTRA ZL6 export as fMeteo reads it from row 3 on: row 3 headings in shared strings, then one
    ''' row an hour from 2 June 10:00, the time in a custom date format, 19 numbers (air temperature in
    ''' column I, pressure in K, the soil sensor of port 2 in S and T) with column C left out, and #N/A
    ''' in column J at 11:00.
    ''' </summary>
    Private Shared Function Workbook() As String
        ' sCols holds the 20 column letters A to T, so index k gives the letter of column k:
        ' sCols(8) is I, sCols(10) is K, sCols(18) is S.
        Dim sFile = IO.Path.Combine(NewDir(), "T_meteo.xlsx"), sCols = "ABCDEFGHIJKLMNOPQRST"
        ' The Using block disposes the document, and the Open XML SDK writes the package to disk
        ' on dispose, so the file is complete only once the block ends, before the path is
        ' returned.
        Using oDoc = SpreadsheetDocument.Create(sFile, SpreadsheetDocumentType.Workbook)
            Dim wb = oDoc.AddWorkbookPart(), ws = wb.AddNewPart(Of WorksheetPart)(), oData As New SheetData
            ws.Worksheet = New Worksheet(oData)
            ' The sheet is bound to its worksheet part through the relationship id from
            ' GetIdOfPart; without it the workbook would list a sheet with no data behind it.
            wb.Workbook = New Workbook(New Sheets(New Sheet With {.Id = wb.GetIdOfPart(ws), .SheetId = 1UI, .Name = "Data"}))
            ' The shared string at index 0 is "Timestamp" and each later index k is "P" plus its
            ' letter, e.g. index 1 is "PB" and index 5 is "PF"; the heading cells of row 3 point
            ' at these indexes.
            wb.AddNewPart(Of SharedStringTablePart)().SharedStringTable = New SharedStringTable(sCols.Select(Function(c) New SharedStringItem(New Text(If(c = "A"c, "Timestamp", "P" & c)))))
            ' Custom number formats start at id 164. Cell format 0 is the default, and cell format
            ' 1 uses the date pattern, so a cell with StyleIndex 1 holds a date serial rather than
            ' a plain number.
            wb.AddNewPart(Of WorkbookStylesPart)().Stylesheet = New Stylesheet(New NumberingFormats(New NumberingFormat With {.NumberFormatId = 164UI, .FormatCode = "dd.mm.yyyy hh:mm"}),
                                                                              New CellFormats(New CellFormat, New CellFormat With {.NumberFormatId = 164UI}))
            ' Rows 1 and 2 are never written, so the headings sit in row 3, where the import
            ' starts reading. Heading cell k holds the text k, which is the shared string index of
            ' "Timestamp" or "P" plus its letter.
            oData.Append(New Row(Enumerable.Range(0, 20).Select(Function(k) New Cell With {.CellReference = sCols(k) & "3", .DataType = CellValues.SharedString, .CellValue = New CellValue(k.ToString)})) With {.RowIndex = 3UI})
            ' h = 0 and 1 give sheet rows 4 and 5, at 10:00 and 11:00.
            For h As Integer = 0 To 1
                Dim r As New Row With {.RowIndex = CUInt(4 + h)}
                ' The time is stored as an OLE Automation date serial: whole days plus 10/24 or
                ' 11/24 for the hour. It is written with the invariant culture, so the decimal
                ' separator is a point whatever the machine's culture.
                r.Append(New Cell With {.CellReference = "A" & 4 + h, .StyleIndex = 1UI, .CellValue = New CellValue(New Date(2024, 6, 2, 10 + h, 0, 0).ToOADate.ToString(CultureInfo.InvariantCulture))})
                For k As Integer = 1 To 19
                    ' Column I (k = 8) gives 21.5 then 22.5, and column K (k = 10) gives 98.7 then
                    ' 98.6. Every other column holds its own index, e.g. column F (k = 5) holds 5.
                    Dim dVal As Double = If(k = 8, 21.5 + h, If(k = 10, 98.7 - h / 10, k))
                    ' Only J5 gets an error cell: it is typed Error with #N/A, so it is not a
                    ' number.
                    If k = 9 AndAlso h = 1 Then
                        r.Append(New Cell With {.CellReference = "J5", .DataType = CellValues.Error, .CellValue = New CellValue("#N/A")})
                    ElseIf k <> 2 Then
                        r.Append(New Cell With {.CellReference = sCols(k) & 4 + h, .CellValue = New CellValue(dVal.ToString(CultureInfo.InvariantCulture))})
                    End If
                Next
                oData.Append(r)
            Next
        End Using
        Return sFile
    End Function

    <Fact>
    Public Sub WeatherOfTwoStationsIsSavedWithoutTheBadRowAndNotTwice()
        ' The test reads d.Texts, the shown messages, and d.Files, the files handed out, later on;
        ' Yes = True answers the question about the bad row.
        Using a As New TestArea("T_meteo", "fMeteo"), d As New Dialogs With {.Yes = True}
            a.AddObject("MS1")
            ' MS2 has a soil sensor on port 2 only.
            Exec("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@O, 'MS2', @A, '2', '0.3');", "@O", a.AddObject("MS2"), "@A", a.Name)
            ' The workbook is built before either form opens; its folder is deleted only at the
            ' end of the test.
            Dim sFile = Workbook()
            d.Files.Enqueue(sFile)
            Using f As New fMeteo
                f.Show()
                f.cbAuthor.SelectedItem = "Tester"
                ' MS1 from the clipboard; the row with a bad date stays out after the user agreed.
                Clipboard.SetText(Rows("Date/Time|Temp|Pressure", "2024-06-01 10:00|12.5|101.2", "2024-13-01 10:30|13|101", "2024-06-01 11:00|13,5|101.3"))
                f.ListView1.Items(0).Selected = True
                f.btPaste.PerformClick()
                f.btAddData.PerformClick()
                ' After this second add, the expected table below still holds one row per time and
                ' parameter, so the repeated data was not stored again.
                f.btAddData.PerformClick()   ' the same data again: all of it is stored already
                ' Checks the back colour of one grid cell after the repeated add.
                Assert.Equal(System.Drawing.Color.LightYellow, f.dgvImportData.Rows(3).Cells(1).Style.BackColor)
            End Using
            ' MS2 from the ZL6 workbook, where the 7th and 8th columns are air temperature and pressure.
            Using f As New fMeteo
                f.Show()
                f.cbAuthor.SelectedItem = "Tester"
                f.ListView1.Items(1).Selected = True
                f.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(sFile)
                f.cbDataSource.SelectedItem = "ZentraCloud - ZL6"
                f.btImportData.PerformClick()
                ' Grid row 2 holds headings and row 3 the 10:00 reading. B holds 1, C is empty
                ' because no cell was written, and the fourth shown column is F with 5. The next
                ' assertion sees S and T as 18 and 19 because their values are their indexes.
                Assert.Equal({"Timestamp PB PC PF", "2024-06-02 10:00:00 1  5"}, {2, 3}.Select(Function(i) String.Join(" ", f.dgvImportData.Rows(i).Cells.Cast(Of DataGridViewCell).Take(4).Select(Function(c) c.Value))))
                ' The calculated humidity (J of J plus P), empty beside #N/A, and port 2's water content and soil temperature (S, T).
                Assert.Equal({"37.5 18 19", " 18 19"}, {3, 4}.Select(Function(i) String.Join(" ", f.dgvImportData.Rows(i).Cells.Cast(Of DataGridViewCell).Skip(8).Take(3).Select(Function(c) c.Value))))
                f.dgvImportData.Rows(0).Cells(6).Value = "Temp" : f.dgvImportData.Rows(0).Cells(7).Value = "Pressure"
                f.btAddData.PerformClick()
            End Using
            ' Exactly two sMsg26_fConvergence texts are shown in the whole test, counting both
            ' forms.
            Assert.Equal({LocRM.GetString("sMsg26_fConvergence"), LocRM.GetString("sMsg26_fConvergence")}, d.Texts)
            ' The rows are sorted by object, time and parameter, so Pressure comes before Temp.
            ' The 2024-13-01 row is missing, and each time appears once per parameter.
            Assert.Equal({"MS1 2024-06-01 10:00 Pressure 101.2", "MS1 2024-06-01 10:00 Temp 12.5", "MS1 2024-06-01 11:00 Pressure 101.3", "MS1 2024-06-01 11:00 Temp 13.5",
                          "MS2 2024-06-02 10:00 Pressure 98.7", "MS2 2024-06-02 10:00 Temp 21.5", "MS2 2024-06-02 11:00 Pressure 98.6", "MS2 2024-06-02 11:00 Temp 22.5"},
                         Lines(Table("SELECT Object, DATE_FORMAT(myDate, '%Y-%m-%d %H:%i'), Parameter, ValPar FROM vSampleValue_esadmin WHERE Area = @A ORDER BY Object, myDate, Parameter;", "@A", a.Name)))
            IO.Directory.Delete(IO.Path.GetDirectoryName(sFile), True)
        End Using
    End Sub

    <Fact>
    Public Sub ZL6CsvWithARowCutShortShowsNoUnconvertedData()
        Using a As New TestArea("T_meteocsv", "fMeteo"), d As New Dialogs
            a.AddObject("MS3")
            ' Two heading lines, a full reading of 16 fields and a reading cut short after 4.
            Dim sFile = IO.Path.Combine(NewDir(), "T_meteocsv.csv")
            ' The heading line has Timestamps plus Port1 to Port15, 16 fields in all. The units
            ' line follows, then a full reading of 16 fields and an 11:00 reading of only 4
            ' fields.
            IO.File.WriteAllLines(sFile, {"Timestamps," & String.Join(",", Enumerable.Range(1, 15).Select(Function(k) "Port" & k)),
                                          "," & String.Join(",", Enumerable.Range(1, 15).Select(Function(k) "Unit" & k)),
                                          "2024-06-02 10:00," & String.Join(",", Enumerable.Range(1, 15)), "2024-06-02 11:00,1,2,3"})
            d.Files.Enqueue(sFile)
            Using f As New fMeteo
                f.Show()
                f.ListView1.Items(0).Selected = True
                f.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(sFile)
                f.cbDataSource.SelectedItem = "ZentraCloud - ZL6"
                f.btImportData.PerformClick()
                ' The failed conversion leaves no row of the file in the grid to be saved.
                Assert.Empty(f.dgvImportData.Rows.Cast(Of DataGridViewRow).Skip(2).Where(Function(r) Not r.IsNewRow))
            End Using
            ' Exactly one message is shown, and it comes from the error form.
            Assert.StartsWith("fErrorMessage", d.Texts.Single)
            IO.Directory.Delete(IO.Path.GetDirectoryName(sFile), True)
        End Using
    End Sub

    <Fact>
    Public Sub TwoDocumentsAreUploadedAndLinkedAndDeleteLinkRemovesOnlyThatRow()
        Using a As New TestArea("T_adddocs"), d As New Dialogs With {.Yes = True}, srv As New FileServer
            Dim sPaths = {"plan", "photo"}.Select(Function(s) "Documents/T_adddocs_" & s & ".txt").ToArray
            ' Files left on the server under these paths are deleted first, so the reads at the
            ' end see only this run's "v1" contents.
            For Each s In sPaths.Where(AddressOf srv.Exists) : srv.DeleteFile(s) : Next
            For Each s In {"D1", "D2"} : Exec("UPDATE Objects_pnts SET Lat_dec = 1, Lon_dec = 2 WHERE OID = @O;", "@O", a.AddObject(s)) : Next
            Dim sDir = NewDir()
            Using f As New fAddDocs("", "", Nothing)
                f.Show()
                f.OpenFileDialog1.InitialDirectory = sDir
                f.cbArea.SelectedItem = a.Name : f.cbMonitor.SelectedItem = a.Type
                ' The plan goes to D1 and D2, the photo to D1.
                For Each s In {"plan", "photo"}
                    Dim sFile = IO.Path.Combine(sDir, "T_adddocs_" & s & ".txt")
                    IO.File.WriteAllText(sFile, s & " v1")
                    d.Files.Enqueue(sFile)
                    f.btOpen.PerformClick()
                    ' Item 0 is checked for both files and item 1 only for the plan, so D1 gets
                    ' both documents and D2 gets only the plan.
                    f.chlbObjects.SetItemChecked(0, True) : f.chlbObjects.SetItemChecked(1, s = "plan")
                    f.btOk.PerformClick()
                Next
                f.TabControl1.SelectedTab = f.tpDel
                f.cbAreaDel.SelectedItem = a.Name : f.cbMonitorDel.SelectedItem = a.Type : f.lbObjects.SelectedItem = "D1"
                f.lvDoc2Del.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "T_adddocs_plan").Selected = True
                ' The delete asks for confirmation with the text checked after the form closes,
                ' and Yes = True agrees. Only the plan's link to D1 goes: D2 keeps its plan row,
                ' and both files stay on the server.
                f.btDelLink.PerformClick()
                Assert.Equal({"T_adddocs_photo"}, f.lvDoc2Del.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                Assert.True(f.DocumentsEdited)
            End Using
            Assert.Equal({LocRM.GetString("Delete") & ": T_adddocs_plan" & vbCrLf & LocRM.GetString("GoOn")}, d.Texts)
            Assert.Equal({"D1 T_adddocs_photo " & srv.Link(sPaths(1)), "D2 T_adddocs_plan " & srv.Link(sPaths(0))},
                         Lines(Table("SELECT Short_name, Doc_name, Doc_link FROM Documents WHERE Area = @A ORDER BY Short_name;", "@A", a.Name)))
            Assert.Equal({"plan v1", "photo v1"}, sPaths.Select(Function(s) srv.ReadAllText(s)))
            For Each s In sPaths : srv.DeleteFile(s) : Next
            IO.Directory.Delete(sDir, True)
        End Using
    End Sub

    <Fact>
    Public Sub DocumentsOpenForAnEmptyListOfSites()
        Using a As New TestArea("T_h3adddocs"), d As New Dialogs
            Exec("UPDATE Objects_pnts SET Lat_dec = 1, Lon_dec = 2 WHERE OID = @O;", "@O", a.AddObject("E1"))
            Using e As New LoadErrors
                ' An empty, non-null list of sites is passed. The object list must still show E1,
                ' and LoadErrors must collect nothing while the form loads.
                Using f As New fAddDocs(a.Name, a.Type, New List(Of String))
                    f.Show()
                    Assert.Equal({"E1"}, f.lbObjects.Items.Cast(Of String))
                End Using
                Assert.Empty(e.Errors)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ObjectIsCreatedOnceEditedAndDeleted()
        Using a As New TestArea("T_addobj"), d As New Dialogs With {.Yes = True}
            Using f As New fAdd_Object()
                f.Show()
                f.cbArea.SelectedItem = a.Name : f.cbMonitor.SelectedItem = a.Type
                ' Y is typed with a decimal comma and is expected stored as 20.5.
                f.tbName.Text = "OB1" : f.tbX.Text = "10" : f.tbY.Text = "20,5"
                f.btCreate.PerformClick()
                ' The second create uses a name that is already taken; the two expected texts at
                ' the end are one from this and the delete confirmation naming the OID.
                f.btCreate.PerformClick()   ' the name is taken now
            End Using
            ' Single fails unless exactly one object of the area is in both Objects_pnts and
            ' OrderObjects, so the second create added nothing.
            Dim iOID = CInt(Table("SELECT OID FROM Objects_pnts p JOIN OrderObjects USING (OID) WHERE p.Area = @A;", "@A", a.Name).Rows.Cast(Of DataRow).Single()(0))
            ' Opened for the object as the geological documentation opens it: X is changed.
            Using f As New fAdd_Object(iOID)
                f.Show()
                ' Row 4 of the edit grid is X, that is Lon_dec; "11,5" is expected back as 11.5.
                f.dgvObjectEdit.Rows(4).Cells(1).Value = "11,5"
                f.btSaveEdits.PerformClick()
                ' AreasEdited holds one list of area and type, as the geological documentation
                ' expects after a save.
                Assert.Equal({a.Name & " " & a.Type}, f.AreasEdited.Select(Function(l) String.Join(" ", l)))
            End Using
            Assert.Equal({"OB1 11.5 20.5"}, Lines(Table("SELECT Short_name, Lon_dec, Lat_dec FROM Objects_pnts WHERE Area = @A;", "@A", a.Name)))
            Using f As New fAdd_Object()
                f.Show()
                f.TabControl1.SelectedTab = f.tpDelete
                f.cbAreaDel.SelectedItem = a.Name : f.cbObject.SelectedItem = "OB1"
                f.btDelete.PerformClick()
                Assert.Equal(1, f.AreasEdited.Count)
            End Using
            Assert.Equal({LocRM.GetString("sMsg13_fAdd_Object"), LocRM.GetString("sMsg39_fAdd_Object") & " " & iOID & "." & vbCrLf & LocRM.GetString("GoOn")}, d.Texts)
            ' The delete must remove the object from both Objects_pnts and OrderObjects.
            Assert.Empty(Table("SELECT OID FROM Objects_pnts WHERE Area = @A UNION SELECT OID FROM OrderObjects WHERE Area = @A;", "@A", a.Name).Rows)
        End Using
    End Sub

    ''' <summary>Readings (date, level pairs) of the object in ObjectsRL, and the grid of its reading tab in f, shown.</summary>
    Private Shared Function Readings(f As fAdd_Object, iOID As Integer, ParamArray rl() As Object) As DataGridView
        ' rl is read in pairs of date and level. With four values, k is 0 and then 2; a trailing
        ' odd value is never inserted.
        For k As Integer = 0 To rl.Length - 2 Step 2
            Exec("INSERT INTO ObjectsRL (OID, Short_name, myDate, RL) VALUES (@O, 'OB1', @D, @R);", "@O", iOID, "@D", rl(k), "@R", rl(k + 1))
        Next
        Exec("UPDATE Objects_pnts SET Lon_dec = 10, Lat_dec = 20 WHERE OID = @O;", "@O", iOID)
        f.Show()
        ' The first reading tab must hold exactly one grid, or Single throws.
        Return f.tcRL.TabPages(0).Controls.OfType(Of DataGridView).Single
    End Function

    <Fact>
    Public Sub ReadingsAreKeptWhenTheirNewVersionCannotBeSaved()
        Using a As New TestArea("T_addobjrl"), d As New Dialogs
            Dim iOID = a.AddObject("OB1")
            Using f As New fAdd_Object(iOID)
                Dim g = Readings(f, iOID, "2024-01-01", 1.5, "2024-02-01", 2.5)
                ' A row with neither date nor level passes the check, but cannot be inserted; a third reading is added.
                g.Rows(0).Cells("myDate").Value = DBNull.Value : g.Rows(0).Cells("RL").Value = DBNull.Value
                ' The new row gives its values in the table's column order: OID, name, date and
                ' level.
                CType(g.DataSource, DataTable).Rows.Add(iOID, "OB1", #2024-03-01#, 3.5)
                f.btSaveEdits.PerformClick()
            End Using
            Assert.DoesNotContain(LocRM.GetString("sMsg25_fConvergence"), d.Texts)   ' the check let it pass
            ' The failed save leaves the two stored readings as they were, and the added
            ' 2024-03-01 reading is not stored.
            Assert.Equal({"2024-01-01 1.5", "2024-02-01 2.5"}, Table("SELECT DATE_FORMAT(myDate, '%Y-%m-%d'), RL FROM ObjectsRL WHERE OID = @O ORDER BY myDate;", "@O", iOID).Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
        End Using
    End Sub

    <Fact>
    Public Sub ReadingWithoutDateAndLevelDoesNotStopTheSave()
        Using a As New TestArea("T_addobjnull"), d As New Dialogs
            Dim iOID = a.AddObject("OB1")
            Using f As New fAdd_Object(iOID)
                ' The empty pair goes straight into ObjectsRL, bypassing the form.
                Readings(f, iOID, DBNull.Value, DBNull.Value, "2024-02-01", 2.5)
                f.dgvObjectEdit.Rows(4).Cells(1).Value = "11,5"
                f.btSaveEdits.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' Both readings, the empty one included, are still there after the save.
            Assert.Equal(2, Table("SELECT RLID FROM ObjectsRL WHERE OID = @O;", "@O", iOID).Rows.Count)
        End Using
    End Sub
End Class
