''' <summary>
''' The forms of the Data menu: text import, absolute water levels, types and authors,
''' documents.
''' </summary>
<Collection("database")>
Public Class DataMenuTests
    <Fact>
    Public Sub TextImportWritesTheGoodRowsAndReportsTheBadOne()
        Using a As New TestArea("T_import"), d As New Dialogs
            a.AddObject("PV1") : a.AddObject("PV2")
            Dim sFile = IO.Path.GetTempFileName()
            ' Header plus three rows: "<0.5" must split into operator < and value 0.5, "abc" is no
            ' number, and "4,25" has a decimal comma that must be stored as 4.25.
            IO.File.WriteAllLines(sFile, {"Object;When;Waterlevel", "PV1;2024-01-02 10:00;<0.5", "PV2;2024-01-03 10:00;abc", "PV2;2024-01-04 10:00;4,25"})
            ' The options form opens with a tab separator; switching it to ";" before OK is what
            ' splits the lines, and the next form is built from dtImportText, so the order of the
            ' two forms matters.
            Using fo As New fASCIIDataImportOption(sFile, ControlChars.Tab)
                fo.Show()
                fo.cbSeparator.SelectedItem = ";"
                fo.btOK.PerformClick()
                Assert.Equal(DialogResult.OK, fo.DialogResult)
            End Using
            Using ff As New fASCIIDataImportFin(dtImportText)
                ff.Show()
                ' Map row 0 marks the first column as the object name and map row 1 marks the
                ' second as date and time.
                ff.dgvMap.Rows(0).Cells(1).Value = LocRM.GetString("myName")
                ff.dgvMap.Rows(1).Cells(1).Value = LocRM.GetString("myDateTime")
                ff.cbAuthor.SelectedItem = "Tester"
                ff.btImport.PerformClick()
                ' Two of the three data rows are written; the bad row is reported in one message
                ' naming "Waterlevel = abc", and none of its values is stored.
                Assert.Equal("2 / 3", ff.myStatusLabel.Text)
                Assert.Equal(DialogResult.OK, ff.DialogResult)
            End Using
            Assert.Contains("2: Waterlevel = abc", d.Texts.Single)
            Assert.Equal({"PV1 2024-01-02 10:00:00 < 0.5 Tester", "PV2 2024-01-04 10:00:00 = 4.25 Tester"},
                         Lines(Table("SELECT Object, DATE_FORMAT(myDate, '%Y-%m-%d %T'), Operator, ValPar, Staff FROM vSampleValue_esadmin WHERE Area = @A ORDER BY myDate;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub AbsGWLUsesTheLastEarlierLevelSwapsTheOperatorAndReportsObjectsWithoutLevel()
        Using a As New TestArea("T_absgwl"), d As New Dialogs
            Dim o1 = a.AddObject("W1"), o2 = a.AddObject("W2"), o3 = a.AddObject("W3")
            ' Each tuple is OID, date, reference level: W1 has levels for 2019, 2022 and 2025, W2
            ' one for 2020, W3 none.
            For Each l In {({o1, "2019-01-01", 90}), ({o1, "2022-01-01", 100}), ({o1, "2025-01-01", 200}), ({o2, "2020-01-01", 50})}
                Exec("INSERT INTO ObjectsRL (OID, myDate, RL) VALUES (@O, @D, @RL);", "@O", l(0), "@D", l(1), "@RL", l(2))
            Next
            ' W1's 2024 sample takes the 2022 level 100, the last before it, giving 100 - 3.5 =
            ' 96.5 with < turned into >; W2 gives 50 - 2 = 48.
            a.Sample(o1, "2024-01-01", "Waterlevel", "<", 3.5) : a.Sample(o2, "2024-01-01", "Waterlevel", "=", 2) : a.Sample(o3, "2024-01-01", "Waterlevel", "=", 1)
            Using f As New fAbsGWL
                f.Show()
                f.chbSelectAll.Checked = True
                f.btRecalc.PerformClick()
                f.btRecalc.PerformClick()   ' a second run updates the values, adds none
                Assert.Equal(LocRM.GetString("sMsg1_fAbsGWL") & ": 2", f.myStatusLabel.Text)
            End Using
            Assert.Equal({"W1 > 96.5", "W2 = 48"}, Lines(Table("SELECT Object, Operator, ValPar FROM vSampleValue_esadmin WHERE Area = @A AND Parameter = 'Waterlevel_abs' ORDER BY Object;", "@A", a.Name)))
            ' W3 has no level, so each of the two runs reports it once and no value is written for
            ' it.
            Assert.All(d.Texts, Sub(s) Assert.EndsWith("W3", s))
            Assert.Equal(2, d.Texts.Count)
        End Using
    End Sub

    <Theory>
    <InlineData("TypMon", "myType", "T_TypMon_type")>
    <InlineData("Authors", "Author", "Tester")>
    Public Sub TypesAndAuthorsAreAddedRenamedAndNotDuplicated(sKind As String, sCol As String, sOther As String)
        Using a As New TestArea("T_" & sKind), d As New Dialogs
            Using f As New fAdd_TypMon(a.Name, sKind)
                f.Show()
                f.cbFormWrite.Text = "fHGEdit"
                ' Alpha is saved, renamed to Beta, then to BETA: a change of case on the selected
                ' item is accepted as a rename, but a new "beta" is refused as a duplicate with
                ' sMsg3_fAdd_TypMon.
                f.tbName.Text = "Alpha" : f.btSave.PerformClick()
                f.lbItems.SelectedItem = "Alpha" : f.tbName.Text = "Beta" : f.btSave.PerformClick()
                f.lbItems.SelectedItem = "Beta" : f.tbName.Text = "BETA" : f.btSave.PerformClick()
                f.rbNew.Checked = True : f.tbName.Text = "beta" : f.btSave.PerformClick()
                Assert.Equal("BETA", f.sOutputType)
                ' One area entry per accepted save: three, the refused fourth adds none.
                Assert.Equal({a.Name, a.Name, a.Name}, f.AreasEdited)
            End Using
            Assert.Equal({LocRM.GetString("sMsg3_fAdd_TypMon")}, d.Texts)
            ' Only BETA and the entry the test area already holds remain, so neither rename left
            ' Alpha or Beta behind.
            Assert.Equal({"BETA", sOther}, Lines(Table("SELECT " & sCol & " FROM " & sKind & " WHERE Area = @A ORDER BY " & sCol & ";", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub DocumentsListsAndFiltersTheAreaDocumentsAndDownloadsOne()
        Using a As New TestArea("T_docs"), d As New Dialogs
            Exec("INSERT INTO TypDoc (Area, myType) VALUES (@A, 'Plan'), (@A, 'Photo');", "@A", a.Name)
            Using srv As New FileServer
                ' The document row links to a path on the local file server; the file is written
                ' before the form loads its list.
                Exec("INSERT INTO Documents (Doc_link, Doc_name, Area, Type, Short_name, EditedDate) VALUES (@L, 'Site plan', @A, 'Plan', 'Sub', NOW());", "@L", srv.Link("Documents/T_docs.txt"), "@A", a.Name)
                srv.WriteAllText("Documents/T_docs.txt", "plan v1")
                Using f As New fDocuments
                    f.Show()
                    Assert.Equal("Site plan", f.dgvDoc.Rows.Cast(Of DataGridViewRow).Single.Cells("Doc_name").Value)
                    ' A type no document has empties the grid, yet downloading by link still
                    ' returns a local path holding the file's text.
                    f.cbType.SelectedItem = "Photo"
                    Assert.Equal(0, f.dgvDoc.Rows.Count)
                    Assert.Equal("plan v1", IO.File.ReadAllText(f.DownloadDocument(srv.Link("Documents/T_docs.txt"))))
                End Using
                srv.DeleteFile("Documents/T_docs.txt")
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub
End Class
