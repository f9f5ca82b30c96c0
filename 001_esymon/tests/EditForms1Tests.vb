''' <summary>
''' Data menu forms (fMap.MonitoringEditors.vb): seismic monitoring, dilatometry, documentation points and
''' deformometry, with the deformometry results form that the map opens (fMap.MouseUp.vb).
''' </summary>
<Collection("database")>
Public Class EditForms1Tests
    ''' <summary>
    ''' Header of a pasted batch in the forms' own wording, joined by "|". It holds the name, X and
    ''' Y coordinates, the sLbl6_fAdd_Object column and the date. The queries below show that the
    ''' sLbl6_fAdd_Object column ends up as the reference level.
    ''' </summary>
    Private Shared Function BatchHead() As String
        Return String.Join("|", {LocRM.GetString("myName"), "Longitude_X", "Latitude_Y", LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate")})
    End Function

    <Fact>
    Public Sub SeismicMeasurementsAreCheckedAndSavedSkippingStoredValues()
        Using a As New TestArea("T_ef1_seis", "fSeismicEdit"), d As New Dialogs
            ' S2 already holds Vz_seis 9 at the time the paste uses, so the save must keep 9 and
            ' not write 3.5.
            a.AddObject("S1") : a.Sample(a.AddObject("S2"), "2024-05-01 10:00", "Vz_seis", "=", 9)
            Dim sGood = Rows("Name|Date and time|Vz_seis|Vn_seis", "S1|2024-05-01 10:00|1.5|2,5", "S2|2024-05-01 10:00|3.5|4.5")
            Using f As New fSeismicEdit
                f.Show()
                f.TabControl1.SelectedTab = f.tpSeismicData
                f.cbAuthor.SelectedItem = "Tester"
                ' The block is the good rows plus an S3 row, whose object does not exist and whose
                ' Vz_seis is no number.
                Clipboard.SetText(sGood & vbCrLf & Rows("S3|2024-05-01 10:00|abc|1"))
                f.btPasSeisData.PerformClick()
                f.btCheckSeisData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg15_fAdd_Object"), f.myStatusLabel.Text)
                ' Grid row 0 holds the column choices and row 1 the pasted header, so row 4 is S3.
                ' Its unknown name (column 0) and "abc" under Vz_seis (column 2) are Salmon. The
                ' valid 1 under Vn_seis (column 3) stays White.
                Assert.Equal({Color.Salmon, Color.Salmon, Color.White}, {0, 2, 3}.Select(Function(j) f.dgvSeisData.Rows(4).Cells(j).Style.BackColor))
                Clipboard.SetText(sGood)
                f.dgvSeisData.CurrentCell = Nothing   ' Mono's grid fails to clear its rows while a cell is current
                f.btPasSeisData.PerformClick()
                f.btSaveSeisData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg4_fSeismicEdit"), f.myStatusLabel.Text)
                ' Row 3 is S2; its Vz_seis cell turns LightYellow because a value is already
                ' stored there and is skipped.
                Assert.Equal(Color.LightYellow, f.dgvSeisData.Rows(3).Cells(2).Style.BackColor)
            End Using
            Assert.Empty(d.Texts)
            ' Four values: S1's pair with "2,5" read as 2.5, and S2's new Vn_seis 4.5 beside its
            ' earlier Vz_seis 9.
            Assert.Equal({"S1 Vn_seis 2.5 Tester", "S1 Vz_seis 1.5 Tester", "S2 Vn_seis 4.5 Tester", "S2 Vz_seis 9 Tester"},
                         Lines(Table("SELECT Object, Parameter, ValPar, Staff FROM vSampleValue_esadmin WHERE Area = @A AND myDate = '2024-05-01 10:00' ORDER BY Object, Parameter;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub SeismicMeasurementsWithSeparateDateAndTimeColumnsAreSaved()
        Using a As New TestArea("T_ef1_seisdt", "fSeismicEdit"), d As New Dialogs
            a.AddObject("S1")
            Clipboard.SetText(Rows("Name|Day|Hour|Vz_seis", "S1|2024-05-02|08:30|1.5"))
            Using f As New fSeismicEdit
                f.Show()
                f.TabControl1.SelectedTab = f.tpSeismicData
                f.cbAuthor.SelectedItem = "Tester"
                f.btPasSeisData.PerformClick()
                ' Choosing the date kind for column 1 and the time kind for column 2 in row 0
                ' makes the save join them into one moment, 2024-05-02 08:30:00.
                f.dgvSeisData.Rows(0).Cells(1).Value = LocRM.GetString("myDate")
                f.dgvSeisData.Rows(0).Cells(2).Value = LocRM.GetString("myTime")
                f.btSaveSeisData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg4_fSeismicEdit"), f.myStatusLabel.Text)
            End Using
            Assert.Empty(d.Texts)
            Assert.Equal({"S1 2024-05-02 08:30:00 1.5"}, Lines(Table("SELECT Object, DATE_FORMAT(myDate, '%Y-%m-%d %T'), ValPar FROM vSampleValue_esadmin WHERE Area = @A;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub SeismicPasteKeepsAnEmptyFirstHeaderCell()
        Using a As New TestArea("T_ef1_seisempty", "fSeismicEdit"), d As New Dialogs
            ' The first header cell is empty and its column holds only a running number.
            Clipboard.SetText(Rows("|Name|Date and time|Vz_seis", "1|S1|2024-05-01 10:00|1.5"))
            Using f As New fSeismicEdit
                f.Show()
                f.TabControl1.SelectedTab = f.tpSeismicData
                f.btPasSeisData.PerformClick()
                Assert.Equal(4, f.dgvSeisData.Columns.Count)
                ' Four columns remain, so the empty header drops none; Name sits in column 1 of
                ' the header row 1 and S1 below it in row 2.
                Assert.Equal({"Name", "S1"}, {1, 2}.Select(Function(i) f.dgvSeisData.Rows(i).Cells(1).Value.ToString))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>Both forms add a pasted batch through CheckBatchGrid and their own btAddBHs.</summary>
    <Theory>
    <InlineData("fDilatoEdit")>
    <InlineData("fDocuLorralinEdit")>
    Public Sub PastedBatchRejectsExistingAndBadNamesThenCreatesThePoints(sForm As String)
        Using a As New TestArea("T_ef1_" & sForm, sForm), d As New Dialogs
            a.AddObject("D0")
            ' Both forms are held in the same variables so every step after the branch is shared.
            Dim f As Form, dgv As DataGridView, btPaste As Button, btAdd As Button
            If sForm = "fDilatoEdit" Then
                Dim x As New fDilatoEdit With {.Visible = True} : x.TabControl2.SelectedTab = x.tpAddBatch : f = x : dgv = x.dgvBatchBHs : btPaste = x.btPaste : btAdd = x.btAddBHs
            Else
                Dim x As New fDocuLorralinEdit("", "", -1.0E+20, -1.0E+20) With {.Visible = True} : x.TabControl2.SelectedTab = x.tpAddBatch : f = x : dgv = x.dgvBatchBHs : btPaste = x.btPaste : btAdd = x.btAddBHs
            End If
            Dim sGood = Rows(BatchHead(),
                             "D1|10|20|300,5|2024-01-05", "D2|11|21|301|2024-01-05")
            Using f
                ' After the two good rows come D0, which already exists, and "D/3", whose name is
                ' refused.
                Clipboard.SetText(sGood & vbCrLf & Rows("D0|1|2|3|2024-01-05", "D/3|1|2|3|2024-01-05"))
                btPaste.PerformClick()
                btAdd.PerformClick()
                ' Rows 2 and 3 (D1, D2) stay White and rows 4 and 5 are Salmon; with any bad row
                ' the batch adds nothing, so only D0 is in the area.
                Assert.Equal({Color.White, Color.White, Color.Salmon, Color.Salmon}, {2, 3, 4, 5}.Select(Function(i) dgv.Rows(i).Cells(0).Style.BackColor))
                Assert.Single(Table("SELECT OID FROM Objects_pnts WHERE Area = @A;", "@A", a.Name).Rows)
                Clipboard.SetText(sGood)
                dgv.CurrentCell = Nothing   ' Mono's grid fails to clear its rows while a cell is current
                btPaste.PerformClick()
                ' With only the good rows pasted again, the add goes through.
                btAdd.PerformClick()
            End Using
            Assert.Equal({LocRM.GetString("sMsg9_fAdd_Object") & "."}, d.Texts)
            ' Each new point keeps its coordinates and gets one ObjectsRL row, with "300,5" read
            ' as 300.5 and the pasted date. It also gets exactly one OrderObjects row matching its
            ' name and area.
            Assert.Equal({"D1 10 20 300.5 2024-01-05 1", "D2 11 21 301 2024-01-05 1"},
                         Lines(Table("SELECT p.Short_name, p.Lon_dec, p.Lat_dec, r.RL, DATE_FORMAT(r.myDate, '%Y-%m-%d'), COUNT(o.OID) FROM Objects_pnts p JOIN ObjectsRL r ON r.OID = p.OID " &
                                     "JOIN OrderObjects o ON o.OID = p.OID AND o.Short_name = p.Short_name AND o.Area = p.Area WHERE p.Area = @A AND p.Type = @T GROUP BY p.OID ORDER BY p.Short_name;", "@A", a.Name, "@T", a.Type)))
        End Using
    End Sub

    <Fact>
    Public Sub DilatometerFilesOnTheServerAreImportedAndArchivedAndAnUnknownOneIsReported()
        Using a As New TestArea("T_ef1_dilimp", "fDilatoEdit"), d As New Dialogs, srv As New FileServer
            ' DIL1 and DIL2 get OrigID TDIL001 and TDIL002, so the third file, TDIL009, matches no
            ' point.
            For Each s In {"1", "2"}
                Dim iOID = a.AddObject("DIL" & s)
                Exec("UPDATE Objects_pnts SET OrigID = @I WHERE OID = @O;", "@I", "TDIL00" & s, "@O", iOID)
                Exec("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@O, @N, @A, 'displacement', '50');", "@O", iOID, "@N", "DIL" & s, "@A", a.Name)
            Next
            ' The import (Run) lists the FTP account's root: a file per dilatometer, its OrigID from name position 5.
            Dim sFiles = {"dila_TDIL001.csv", "dila_TDIL002.csv", "dila_TDIL009.csv"}
            For Each s In sFiles
                ' s(11) is the digit before ".csv", so TDIL001's file holds displacements 0.1 and
                ' 1.1 and TDIL002's 0.2 and 1.2, with temperatures 12.5 and 13 in the fourth
                ' field.
                srv.WriteAllText(s, """2024-05-01 08:00:00"",1,0." & s(11) & ",12.5,OK" & vbLf & """2024-05-02 08:00:00"",2,1." & s(11) & ",13,OK")
            Next
            Using f As New fDilatoEdit
                f.Show()
                Reveal(f.btRunProcess) : f.btRunProcess.PerformClick()
                ' The file without a matching OrigID is reported in the progress box, not in a
                ' dialog, since d.Texts stays empty.
                Assert.Contains("object ID TDIL009 is either missing or ambiguous", f.rtbProgress.Text)
            End Using
            ' The third field becomes displacement and the fourth Temp_field, one sample per date
            ' and dilatometer.
            Assert.Equal({"DIL1 2024-05-01 displacement 0.1", "DIL1 2024-05-01 Temp_field 12.5", "DIL1 2024-05-02 displacement 1.1", "DIL1 2024-05-02 Temp_field 13",
                          "DIL2 2024-05-01 displacement 0.2", "DIL2 2024-05-01 Temp_field 12.5", "DIL2 2024-05-02 displacement 1.2", "DIL2 2024-05-02 Temp_field 13"},
                         Lines(Table("SELECT s.Short_name, DATE_FORMAT(s.myDate, '%Y-%m-%d'), v.Parameter, v.ValPar FROM SampleTab s JOIN ValueTab v ON v.SID = s.SID WHERE s.Area = @A ORDER BY 1, 2, 3;", "@A", a.Name)))
            ' Imported files move to Archive/; the unmatched one stays in the root.
            Assert.Equal({True, True, False}, sFiles.Select(Function(s) srv.Exists("Archive/" & s)))
            Assert.True(srv.Exists(sFiles(2)))
            ' The files are removed so the server holds none of them afterwards.
            For Each s In {"Archive/" & sFiles(0), "Archive/" & sFiles(1), sFiles(2)} : srv.DeleteFile(s) : Next
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DilatometerFileAddsTheReadingsThatTheDatabaseLacksAndNoneTwice()
        Using a As New TestArea("T_ef1_dilnew", "fDilatoEdit"), d As New Dialogs, srv As New FileServer
            ' DIL7 already holds the file's last reading (its seconds nonzero), DIL8 another reading in the file's range.
            For Each p In {({"7", "2024-05-02 08:00:30"}), ({"8", "2024-05-01 12:00:00"})}
                Dim iOID = a.AddObject("DIL" & p(0))
                Exec("UPDATE Objects_pnts SET OrigID = @I WHERE OID = @O;", "@I", "TDIL00" & p(0), "@O", iOID)
                Exec("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@O, @N, @A, 'displacement', '50');", "@O", iOID, "@N", "DIL" & p(0), "@A", a.Name)
                a.Sample(iOID, p(1), "displacement", "=", 9)
                ' Both files carry readings at 08:00 and 20:00 on 1 May and 08:00:30 on 2 May.
                srv.WriteAllText("dila_TDIL00" & p(0) & ".csv", """2024-05-01 08:00:00"",1,0.5,12.5,OK" & vbLf & """2024-05-01 20:00:00"",2,0.7,13,OK" & vbLf & """2024-05-02 08:00:30"",3,0.9,14,OK")
            Next
            Using f As New fDilatoEdit
                f.Show()
                Reveal(f.btRunProcess) : f.btRunProcess.PerformClick()
            End Using
            ' Each file is deleted where it ended up, archive or root.
            For Each s In {"dila_TDIL007.csv", "dila_TDIL008.csv"} : srv.DeleteFile(If(srv.Exists("Archive/" & s), "Archive/" & s, s)) : Next
            ' DIL7 gains only its two earlier readings, and its 08:00:30 reading keeps 9, so
            ' matching times are compared with their seconds. DIL8 gains all three file readings
            ' around its own 12:00 reading, so a stored reading inside the range does not stop the
            ' others.
            Assert.Equal({"DIL7 2024-05-01 08:00:00 0.5", "DIL7 2024-05-01 20:00:00 0.7", "DIL7 2024-05-02 08:00:30 9",
                          "DIL8 2024-05-01 08:00:00 0.5", "DIL8 2024-05-01 12:00:00 9", "DIL8 2024-05-01 20:00:00 0.7", "DIL8 2024-05-02 08:00:30 0.9"},
                         Lines(Table("SELECT s.Short_name, DATE_FORMAT(s.myDate, '%Y-%m-%d %H:%i:%s'), v.ValPar FROM SampleTab s JOIN ValueTab v ON v.SID = s.SID WHERE s.Area = @A AND v.Parameter = 'displacement' ORDER BY 1, 2;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub DocuBatchPointWithoutReferenceLevelGetsNoLevelRow()
        Using a As New TestArea("T_ef1_docurl", "fDocuLorralinEdit"), d As New Dialogs
            a.AddObject("E0")
            Clipboard.SetText(Rows(BatchHead(),
                                   "E1|1|2|300|2024-01-05", "E2|3|4||"))
            Using f As New fDocuLorralinEdit("", "", -1.0E+20, -1.0E+20)
                f.Show()
                f.TabControl2.SelectedTab = f.tpAddBatch
                f.btPaste.PerformClick()
                f.btAddBHs.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' Only E1 gets an ObjectsRL row; the left join shows the pre-existing E0 and E2 with
            ' an empty level.
            Assert.Equal({"E0 ", "E1 300", "E2 "}, Lines(Table("SELECT p.Short_name, r.RL FROM Objects_pnts p LEFT JOIN ObjectsRL r ON r.OID = p.OID WHERE p.Area = @A ORDER BY p.Short_name;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub DeformoDepthsAreSavedThenOneSamplePerDepth()
        Using a As New TestArea("T_ef1_defo", "fDeformoEdit"), d As New Dialogs
            Dim iOID = a.AddObject("DF1")
            Using f As New fDeformoEdit
                f.Show()
                f.cbAuthor.SelectedItem = "Tester"
                f.TabControl2.SelectedTab = f.tpProfile
                f.cbObjectDatalog.SelectedItem = "DF1"
                ' Depths 1, 0.5, 1 and x: the duplicate 1 and the non-number x must not be stored.
                For Each s In {"1", "0.5", "1", "x"}
                    CType(f.dgvObjectDatalog.DataSource, DataTable).Rows.Add(s)
                Next
                f.btSaveDatalog.PerformClick()
                f.TabControl1.SelectedTab = f.tpData
                f.cbObjectNewData.SelectedItem = "DF1"
                f.dtpNewData.Value = #2024-06-01#
                ' The first paste puts "abc" at depth 1, which is marked Salmon; the second paste
                ' has numbers only.
                For Each sValues In {"0.7" & vbCrLf & "abc", "0.7" & vbCrLf & "0.2"}
                    Clipboard.SetText(sValues)
                    f.btPasteNewData.PerformClick()
                    f.btSaveNewData.PerformClick()
                    If sValues.EndsWith("abc") Then Assert.Equal(Color.Salmon, f.dgvNewData.Rows(1).Cells(1).Style.BackColor)
                Next
                ' After the good save the status is sMsg2_fMeteo.
                Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.myStatusLabel.Text)
            End Using
            Assert.Equal({LocRM.GetString("sMsg9_fAdd_Object") & "."}, d.Texts)
            ' GROUP_CONCAT in ODID order gives "0.5,1", so the depths are stored ascending, and
            ' the point's Depth is 1.
            Assert.Equal({"0.5,1 1"}, Lines(Table("SELECT GROUP_CONCAT(d.ValPar ORDER BY d.ODID), p.Depth FROM Objects_data d JOIN Objects_pnts p ON p.OID = d.OID WHERE d.OID = @O AND d.Parameter = 'deformo_depth' GROUP BY p.OID;", "@O", iOID)))
            ' Pasted lines go to the depths in order, the first to 0.5 and the second to 1, one
            ' sample each.
            Assert.Equal({"0.5 0.7 Tester", "1 0.2 Tester"},
                         Lines(Table("SELECT s.Depth, v.ValPar, s.Staff FROM SampleTab s JOIN ValueTab v ON v.SID = s.SID WHERE s.OID = @O AND s.myDate = '2024-06-01' ORDER BY s.Depth;", "@O", iOID)))
        End Using
    End Sub

    <Fact>
    Public Sub DeformoReadingsTakenAtAPickerTimeWithSecondsAreNotSavedTwice()
        Using a As New TestArea("T_ef1_defosec", "fDeformoEdit"), d As New Dialogs
            Dim iOID = a.AddObject("DF1")
            For Each s In {"0.5", "1"}
                Exec("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@O, 'DF1', @A, 'deformo_depth', @V);", "@O", iOID, "@A", a.Name, "@V", s)
            Next
            Using f As New fDeformoEdit
                f.Show()
                f.cbAuthor.SelectedItem = "Tester"
                f.TabControl1.SelectedTab = f.tpData
                f.cbObjectNewData.SelectedItem = "DF1"
                ' The picker time carries 30 seconds.
                f.dtpNewData.Value = #2024-06-01 10:00:30#
                For k = 1 To 2
                    Clipboard.SetText("0.7" & vbCrLf & "0.2")
                    f.btPasteNewData.PerformClick()
                    f.btSaveNewData.PerformClick()
                Next
                ' On the second save the first value is marked LightYellow as already stored.
                Assert.Equal(Color.LightYellow, f.dgvNewData.Rows(0).Cells(1).Style.BackColor)
            End Using
            Assert.Empty(d.Texts)
            ' Both saves end in one sample per depth at 10:00:00. The seconds are cut before
            ' storing, and they are also cut before the check for an existing sample.
            Assert.Equal({"2024-06-01 10:00:00 2"}, Lines(Table("SELECT DATE_FORMAT(myDate, '%Y-%m-%d %T'), COUNT(*) FROM SampleTab WHERE OID = @O GROUP BY myDate;", "@O", iOID)))
        End Using
    End Sub

    <Fact>
    Public Sub DeformoReadingsThatTheDatabaseRefusesAreReportedAsNotSaved()
        Using a As New TestArea("T_ef1_defofail", "fDeformoEdit"), d As New Dialogs
            Dim iOID = a.AddObject("DF1")
            ' One stored depth is "x", which the save cannot use.
            For Each s In {"1", "x"}
                Exec("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@O, 'DF1', @A, 'deformo_depth', @V);", "@O", iOID, "@A", a.Name, "@V", s)
            Next
            Using f As New fDeformoEdit
                f.Show()
                f.cbAuthor.SelectedItem = "Tester"
                f.TabControl1.SelectedTab = f.tpData
                f.cbObjectNewData.SelectedItem = "DF1"
                f.dtpNewData.Value = #2024-06-01#
                Clipboard.SetText("0.7" & vbCrLf & "0.2")
                f.btPasteNewData.PerformClick()
                f.btSaveNewData.PerformClick()
                ' The status shows sMsg39_fConvergence and the error arrives through fErrorMessage
                ' with the database's "Unknown column" text; no sample is left, not even for depth
                ' 1.
                Assert.Equal(LocRM.GetString("sMsg39_fConvergence"), f.myStatusLabel.Text)
            End Using
            Assert.Single(d.Texts)
            Assert.StartsWith("fErrorMessage", d.Texts(0))
            Assert.Contains("Unknown column", d.Texts(0))
            Assert.Empty(Table("SELECT SID FROM SampleTab WHERE OID = @O;", "@O", iOID).Rows)
        End Using
    End Sub

    <Fact>
    Public Sub DeformoBatchKeepsADescriptionInTheFirstColumnAsPasted()
        Using a As New TestArea("T_ef1_defobatch", "fDeformoEdit"), d As New Dialogs
            a.OrderRow()
            ' A Description column precedes the batch header; B1 leaves it empty and B2's text
            ' holds a comma.
            Clipboard.SetText(Rows(LocRM.GetString("Description") & "|" & BatchHead(),
                                   "|B1|10|20|300|2024-01-05", "north, upper|B2|11|21|301|2024-01-05"))
            Using f As New fDeformoEdit
                f.Show()
                f.TabControl2.SelectedTab = f.tpAddBatch
                f.btPaste.PerformClick()
                f.btAddBHs.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' The text with a comma is stored whole and the empty one stays empty; each point gets
            ' its level and one OrderObjects row.
            Assert.Equal({"B1  300 1", "B2 north, upper 301 1"},
                         Lines(Table("SELECT p.Short_name, p.Description, r.RL, COUNT(o.OID) FROM Objects_pnts p JOIN ObjectsRL r ON r.OID = p.OID " &
                                     "JOIN OrderObjects o ON o.OID = p.OID WHERE p.Area = @A GROUP BY p.OID ORDER BY p.Short_name;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub DeformoIntegralSumsEachParameterOnItsOwn()
        Using a As New TestArea("T_ef1_defoint", "fDeformoEdit"), d As New Dialogs
            Dim iOID = a.AddObject("DF1", 1)
            Exec("INSERT INTO ObjectsRL (OID, Short_name, myDate, RL) VALUES (@O, 'DF1', '2024-01-01', 250);", "@O", iOID)
            ' displacement is 0.5 at depth 0.5 and 0.25 at depth 1; zz_other holds 10 and 20 at
            ' the same depths.
            For Each r In {({"displacement", 0.5, 0.5}), ({"displacement", 1, 0.25}), ({"zz_other", 0.5, 10}), ({"zz_other", 1, 20})}
                Dim iSID = Exec("INSERT INTO SampleTab (Short_name, myDate, myType, Area, Staff, OID, Depth) VALUES ('DF1', '2024-06-01', @T, @A, 'Tester', @O, @Z);", "@T", a.Type, "@A", a.Name, "@O", iOID, "@Z", r(1))
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, @P, '=', @V);", "@S", iSID, "@P", r(0), "@V", r(2))
            Next
            Using v As New fDeformo(iOID)
                v.Show()
                v.rbIntegral.Checked = True
                v.cbParameter.SelectedItem = "displacement"
                ' The integral sums from the deepest depth up: depth 1 keeps 0.25 and depth 0.5
                ' gets 0.5 + 0.25 = 0.75, while the zz_other values stay out of the sum.
                Assert.Equal({"0.5 0.75", "1 0.25"}, Lines(CType(v.dgvProfile.DataSource, DataTable)))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DeformoResultsShowTheDepthAndOneColumnPerDate()
        Using a As New TestArea("T_ef1_deforesult", "fDeformoEdit"), d As New Dialogs
            Dim iOID = a.AddObject("DF1", 1)
            Exec("INSERT INTO ObjectsRL (OID, Short_name, myDate, RL) VALUES (@O, 'DF1', '2024-01-01', 250);", "@O", iOID)
            For Each r In {({"2024-06-01", 0.5, 0.7}), ({"2024-06-01", 1, 0.2}), ({"2024-06-02", 0.5, 0.1}), ({"2024-06-02", 1, 0.3})}
                Dim iSID = Exec("INSERT INTO SampleTab (Short_name, myDate, myType, Area, Staff, OID, Depth) VALUES ('DF1', @D, @T, @A, 'Tester', @O, @Z);", "@D", r(0), "@T", a.Type, "@A", a.Name, "@O", iOID, "@Z", r(1))
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'displacement', '=', @V);", "@S", iSID, "@V", r(2))
            Next
            Using v As New fDeformo(iOID)
                v.Show()
                ' Column 0 carries the localized Depth header; each date column is named by its
                ' date and time, as 2024-06-01_00-00-00.
                Assert.Equal({LocRM.GetString("Depth"), "2024-06-01_00-00-00", "2024-06-02_00-00-00"}, v.dgvProfile.Columns.Cast(Of DataGridViewColumn).Select(Function(c) If(c.Index = 0, c.HeaderText, c.Name)))
                ' One row per depth with each date's value: depth 0.5 has 0.7 on 1 June and 0.1 on
                ' 2 June.
                Assert.Equal({"0.5 0.7 0.1", "1 0.2 0.3"}, Lines(CType(v.dgvProfile.DataSource, DataTable)))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub
End Class
