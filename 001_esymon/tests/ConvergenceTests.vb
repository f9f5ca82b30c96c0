''' <summary>
''' Convergence: the warning computed from the measured chords of the profiles and the
''' protocol export. fConvergence and fConvergDemage are not in the build yet (both use fMap), so the
''' points and samples are written as fConvergence.UlozDataIntoDB writes them (InsertSample).
''' </summary>
<Collection("database")>
Public Class ConvergenceTests
    ''' <summary>
    ''' Tube T1, mouth M1: profile K1 is a ring of three points, K2 has two points (one chord). X, Y, H
    ''' per point on 1, 2 and 3 May (Nothing: not measured). Limits: A &gt; 0.5 % Note, A &gt; 1.5 % Alarm
    ''' (a 'mail' row is no warning limit). K1.1 has the comment "crack". Returns the OIDs by name.
    ''' </summary>
    Private Shared Function Profiles(a As TestArea) As Dictionary(Of String, Integer)
        Dim oData As New Dictionary(Of String, String()) From {{"K1.1", {"0 0 0", "0 0 0", "0 0 0"}}, {"K1.2", {"3 4 0", "3.03 4.04 0", "3.06 4.08 0"}},
            {"K1.3", {"0 0 10", Nothing, "0 0 10"}}, {"K2.1", {"0 0 0", Nothing, "0 0 0"}}, {"K2.2", {"0 10 0", Nothing, "0 9.9 0"}}}
        Dim dOID As New Dictionary(Of String, Integer)
        For Each kv In oData
            dOID(kv.Key) = Exec("INSERT INTO Objects_pnts (Short_name, Area, Type, Tube, Mouth, MetricPoint, Lon_dec, Lat_dec) VALUES (@N, @A, @T, 'T1', 'M1', 120, @X, 0);",
                                "@N", kv.Key, "@A", a.Name, "@T", a.Type, "@X", dOID.Count)
            For d As Integer = 0 To 2
                Dim v = If(kv.Value(d), "").Split(" "c), sName = kv.Key, iOID = dOID(kv.Key), dt = New Date(2024, 5, 1 + d, 8, 0, 0)
                If v.Length = 3 Then RunInTransaction(Sub(tr) InsertSample(tr, sName, iOID, dt, a.Type, a.Name, "Tester", "m", "Soil", DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value,
                    New Dictionary(Of String, String) From {{"X_converg", v(0)}, {"Y_converg", v(1)}, {"H_converg", v(2)}}), "test")
            Next
        Next
        Exec("INSERT INTO Warning (Area, myType, myCode, myValue, myLimit, Operator) VALUES (@A, @T, 'warn', 'Alarm', 1.5, '>'), (@A, @T, 'warn', 'Note', 0.5, '>'), (@A, @T, 'mail', 'Mail', 0, '>');", "@A", a.Name, "@T", a.Type)
        Exec("INSERT INTO ConvergComment (Area, OID, myComment) VALUES (@A, @O, 'crack');", "@A", a.Name, "@O", dOID("K1.1"))
        Return dOID
    End Function

    <Fact>
    Public Sub WarningGivesEachChordOfTheProfilesWithDifferencesAndStatus()
        Using a As New TestArea("T_converg", "fConvergence"), d As New Dialogs
            Dim dOID = Profiles(a)
            Using f As New fWarningConverg(a.Name, a.Type, Nothing)
                f.Show()
                Dim dt As DataTable = CType(f.dgvWarning.DataSource, DataTable)
                ' K1.2 - K1.3 and K1.3 - K1.1 use only the days both points were measured; K1.1 - K1.2
                ' changes by 50 mm from the day before.
                Assert.Equal({"T1 M1 K1 120 K1.1 - K1.2 crack 5 5.1 100 50 2 Alarm", "T1 M1 K1 120 K1.2 - K1.3  11.1803 11.2254 45.1 45.1 0.403 ",
                              "T1 M1 K1 120 K1.3 - K1.1  10 10 0 0 0 ", "T1 M1 K2 120 K2.1 - K2.2  10 9.9 -100 -100 1 Note"},
                             Lines(dt.DefaultView.ToTable(False, "Tube", "Mouth", "Profile", "TunnelMeter", "Point", "Note", "Distance", "Last_distance", "Difference", "Last_difference", "A", "Status")))
                Assert.Equal({"2024-05-01 2024-05-03"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("Inst_date")).ToString("yyyy-MM-dd ") & CDate(r("Date_of_last_meas")).ToString("yyyy-MM-dd")).Distinct)
                Assert.Equal({"K1.1 - K1.2", "K2.1 - K2.2", "K1.2 - K1.3"}, f.dgvTop10.Rows.Cast(Of DataGridViewRow).Take(3).Select(Function(r) r.Cells("Point").Value))
                Assert.Equal(Color.Red, f.dgvWarning.Rows(0).Cells("A").Style.BackColor)
            End Using
            ' Points chosen on the map (fBHinfo) keep only the chords touching them.
            Assert.Equal({"K2.1 - K2.2"}, fWarningConverg.SestavInput(a.Name, a.Type, New List(Of Integer) From {dOID("K2.2")}).Rows.Cast(Of DataRow).Select(Function(r) r("Point")))
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesTheProtocolAndTheChordLayerAndRefusesAnAreaWithoutMeasurements()
        Using a As New TestArea("T_convexp", "fConvergence"), d As New Dialogs With {.Yes = True}
            Dim sDir = NewDir(), sFile = IO.Path.Combine(sDir, "T_convexp.csv")
            d.Files.Enqueue(sFile) : d.Files.Enqueue(sFile)
            Using f As New fExportKonverg(AreaName)
                f.Show()
                f.SaveFileDialog1.InitialDirectory = sDir
                f.btExport.PerformClick()
                Assert.Equal({LocRM.GetString("sMsg2_fExportKonverg")}, d.Texts)
                Assert.False(IO.File.Exists(sFile))
                Profiles(a)
                f.chbMap.Checked = True
                f.btExport.PerformClick()
                Assert.Equal({"converg", IO.Path.ChangeExtension(sFile, ".shp")}, f.OutputShapeFile)
            End Using
            Dim sLines = IO.File.ReadAllLines(sFile)
            Assert.Equal({String.Join(";", fWarningConverg.ColumnHeaders), "T1;M1;K1;120;K1.1 - K1.2;2024-05-01;2024-05-03;crack;5;5.1;100;50;2;Alarm"}, sLines.Take(2))
            Assert.Equal(5, sLines.Length)
            Assert.True(IO.File.Exists(IO.Path.ChangeExtension(sFile, ".shp")))
            IO.Directory.Delete(sDir, True)
        End Using
    End Sub
End Class
