''' <summary>
''' The export and administration menu items (fMap.ExportAdmin.vb): blastings, precipitation
''' totals, values over their limits, users, documents missing on the file server, unsafe edits.
''' </summary>
<Collection("database")>
Public Class ExportAdminTests
    ''' <summary>
    ''' Name of the throwaway MySQL account used by the user tests. DropUser and UserState find the
    ''' account, its Users and User_areas rows and its views by this name alone.
    ''' </summary>
    Private Const User As String = "t_exadm1"

    ''' <summary>The rows of a grid's table, only the named columns.</summary>
    Private Shared Function Grid(dgv As DataGridView, ParamArray sCols() As String) As String()
        ' Casts the grid's DataSource to a DataTable. DefaultView.ToTable(False, sCols) keeps the
        ' view's current row order and only the named columns, in the order given. Because
        ' distinct is False, duplicate rows survive, which the missing-files test relies on. Lines
        ' then gives one string per row, compared in the asserts as the values joined by spaces.
        Return Lines(CType(dgv.DataSource, DataTable).DefaultView.ToTable(False, sCols))
    End Function

    ''' <summary>A documentation record of the object as fGTMGeolDok saves it: GeolDokTab rows of one sample.</summary>
    Private Shared Sub GeolDok(a As TestArea, iOID As Integer, sEntity As String, ParamArray sPars() As String)
        ' Every name/value pair of one call goes to this single sample, dated 2024-01-01.
        Dim iSID = a.Sample(iOID, "2024-01-01")
        ' sPars alternates parameter name and value. Stepping by 2 up to Length - 2 pairs sPars(k)
        ' with sPars(k + 1). A trailing name without a value is skipped, and an empty array
        ' inserts nothing.
        For k As Integer = 0 To sPars.Length - 2 Step 2
            ' INSERT ... SELECT copies OID and Short_name from Objects_pnts, so an OID with no
            ' object row inserts nothing. Unit 'm' and editor 'esadmin' are fixed.
            Exec("INSERT INTO GeolDokTab (SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited) SELECT @S, OID, Short_name, @E, @P, @V, 'm', 'esadmin' FROM Objects_pnts WHERE OID = @O;",
                 "@S", iSID, "@O", iOID, "@E", sEntity, "@P", sPars(k), "@V", sPars(k + 1))
        Next
    End Sub

    <Fact>
    Public Sub BlastingsAreListedAndTheDateFilterKeepsTheBlastingsOfItsDays()
        ' Dialogs gathers the texts of the message boxes shown while it is open. Every test ends
        ' by asserting which ones, if any, appeared.
        Using a As New TestArea("T_ex_blast", "fGTMGeolDok"), d As New Dialogs
            GeolDok(a, a.AddObject("B1"), "blasting", "Blasting_number", "7", "Blasting_datetime", "2024-03-05 08:00:00", "Max_weight_explosives", "12.5")
            GeolDok(a, a.AddObject("B2"), "blasting", "Blasting_number", "8", "Blasting_datetime", "2024-04-10 22:30:00", "Max_weight_explosives", "9")
            ' B3's record has the entity "general", so it must not appear among the blastings.
            GeolDok(a, a.AddObject("B3"), "general", "Sheet_num", "1")
            Using f As New fBlasting(a.Name)
                f.Show()
                ' With the date filter off, both blastings of the area are listed and B3 is not.
                f.chbDate.Checked = False
                f.btShow.PerformClick()
                Assert.Equal({"B1 7 2024-03-05 08:00:00 12.5", "B2 8 2024-04-10 22:30:00 9"}, Grid(f.dgvBlasting, "Object", "Blasting_number", "Blasting_datetime", "Max_weight_explosives"))
                f.chbDate.Checked = True
                ' From and To are the same day. B2 at 22:30 still has to be listed, so the filter
                ' covers the whole To day, while B1 on 5 March drops out.
                f.dtpFrom.Value = #2024-04-10# : f.dtpTo.Value = #2024-04-10#
                f.btShow.PerformClick()
                Assert.Equal({"B2"}, Grid(f.dgvBlasting, "Object"))
            End Using
            ' None of the steps may raise a message.
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub PrecipitationOfTheCheckedStationsIsSummedPerStationAndMonthUpToTheEndOfTheToDay()
        Using a As New TestArea("T_ex_precip", "fMeteo"), d As New Dialogs
            Dim o1 = a.AddObject("ST1"), o2 = a.AddObject("ST2"), o3 = a.AddObject("ST3")
            ' Each array is object, time and precipitation. ST2's 23:00 reading on 29 February
            ' lies inside the To day; its 50 at 1 March 00:00 lies just past it.
            For Each s In {({o1, "2024-01-05 10:00", 2.5}), ({o1, "2024-01-20 10:00", 1.5}), ({o1, "2024-02-03 10:00", 4}), ({o2, "2024-01-10 10:00", 3}),
                           ({o2, "2024-02-29 23:00", 1}), ({o2, "2024-03-01 00:00", 50}), ({o3, "2024-01-10 10:00", 7})}
                a.Sample(s(0), s(1), "Precipitation", "=", s(2))
            Next
            ' A Temperature value at ST1 must not be added into the precipitation totals.
            a.Sample(o1, "2024-01-05 11:00", "Temperature", "=", 20)
            Using f As New fPrecipTotal()
                f.Show()
                ' Choosing the area fills the parameter list and the station list; Precipitation
                ' must come preselected.
                f.cbArea.SelectedItem = a.Name
                Assert.Equal("Precipitation", f.cbParam.SelectedItem)
                ' Unchecking the third station leaves ST3 and its 7 out of the totals.
                f.lvStations.Items(2).Checked = False
                f.dtpFrom.Value = #2024-01-01# : f.dtpTo.Value = #2024-02-29#
                f.btShow.PerformClick()
                ' ST1 January is 2.5 + 1.5 = 4 and February is 4. ST2 January is 3, and February
                ' is 1 from the 23:00 reading, without the 50. ST3 has no rows.
                Assert.Equal({"ST1 2024-01 4", "ST1 2024-02 4", "ST2 2024-01 3", "ST2 2024-02 1"}, Grid(f.dgvTotals, "Object", "Period", "Total"))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ValuesAtOrBeyondTheirObjectLimitsAreListed()
        Using a As New TestArea("T_ex_limit", "fHGEdit"), d As New Dialogs
            Dim iOID = a.AddObject("P1")
            ' A Drinking limit for Cl at P1 with Min 1 and Max 10.
            Exec("INSERT INTO ParamObjectLimit (Param_name, OID, Short_name, Area, Limit_type, Min, Max) VALUES ('Cl', @O, 'P1', @A, 'Drinking', 1, 10);", "@O", iOID, "@A", a.Name)
            ' 12 is above Max and <0.5 below Min, so both are listed; 5 lies inside the range and
            ' is not.
            a.Sample(iOID, "2024-01-01", "Cl", "=", 12) : a.Sample(iOID, "2024-01-02", "Cl", "=", 5) : a.Sample(iOID, "2024-01-03", "Cl", "<", 0.5)
            ' 10 equals Max and is still listed. NO3 has no limit row, so 99 is ignored.
            a.Sample(iOID, "2024-01-04", "Cl", "=", 10) : a.Sample(iOID, "2024-01-05", "NO3", "=", 99)
            Using f As New fOverLimit(a.Name)
                f.Show()
                Assert.Equal("Drinking", f.cbLimitType.SelectedItem)
                f.btView.PerformClick()
                ' The value keeps its operator ("<0.5"), and the Min_max column carries the
                ' localized word for the side crossed.
                Assert.Equal({"P1 Cl 12 " & LocRM.GetString("Maximum"), "P1 Cl <0.5 " & LocRM.GetString("Minimum"), "P1 Cl 10 " & LocRM.GetString("Maximum")},
                             Grid(f.dgvMinMax, "Object", "Parameter", "Value", "Min_max"))
                ' The object list holds P1 once, though it crossed three times.
                Assert.Equal({"P1"}, f.lvObjekty.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                ' A day without values: the crossings listed before are gone.
                f.chbDate.Checked = True
                f.dtpFrom.Value = #2024-02-01# : f.dtpTo.Value = #2024-02-01#
                f.btView.PerformClick()
                ' Both the grid and the object list are emptied, not left from the previous view.
                Assert.Equal(0, f.dgvMinMax.Rows.Count)
                Assert.Empty(f.lvObjekty.Items)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub InclinometryMovementsOverTheLimitCarryTheInclinometryTypeAndArea()
        Using a As New TestArea("T_ex_incl", "fInklinoEdit"), d As New Dialogs
            ' A second monitoring type of the same area, shown through another form. Its name must
            ' not be the one that appears in the TypMon column.
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, 'T_ex_incl_hg', 'fHGEdit', 'fHGEdit');", "@A", a.Name)
            For Each p In {({"I1", 3, 4, 0, 0}), ({"I2", 1, 1, 2, 2})}
                Dim o = a.AddObject(p(0))
                ' PID 31 ties the CumA limit of 2 to the object and to the area's own type as
                ' Limit_type.
                Exec("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (31, 'CumA', @O, @N, @A, @T, 2);", "@O", o, "@N", p(0), "@A", a.Name, "@T", a.Type)
                ' Each reading against the one before, at depth 1: I1 moves 5 twice, I2 1.4 twice (2.8 from the first).
                For Each s In {({"2024-05-01", 0, 0}), ({"2024-05-10", p(1), p(2)}), ({"2024-05-20", p(3), p(4)})}
                    ' The CumA value and the CumB value inserted on the next line share this
                    ' sample at depth 1. Worked for I1: from (0,0) to (3,4) is √(3² + 4²) = 5, and
                    ' back to (0,0) is 5 again, each over 2. For I2 each step is √2 ≈ 1.4 and
                    ' stays under it.
                    Dim iSID = a.Sample(o, s(0), "CumA", "=", s(1))
                    Exec("UPDATE SampleTab SET Depth = 1 WHERE SID = @S; INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'CumB', '=', @V);", "@S", iSID, "@V", s(2))
                Next
            Next
            Using f As New fOverLimit(a.Name)
                f.Show()
                Reveal(f.btInclinoView)
                ' The window spans all three readings of both objects.
                f.dtpInclinoFrom.Value = #2024-04-01# : f.dtpInclinoTo.Value = #2024-06-30#
                f.btInclinoView.PerformClick()
                ' Column headers are looked up through LocRM, so the assert holds in any UI
                ' language; the dates come out in the form the assert expects.
                Assert.Equal({"I1 T_ex_incl_type T_ex_incl 05/10/2024 00:00:00 5", "I1 T_ex_incl_type T_ex_incl 05/20/2024 00:00:00 5"},
                             Grid(f.dgvInclinoLimits, {"myObject", "TypMon", "Area", "myDate", "Movement"}.Select(Function(k) LocRM.GetString(k)).ToArray))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub InclinometryCheckTakesTheReadingsOfTheWholeToDay()
        Using a As New TestArea("T_ex_incl_h2", "fInklinoEdit"), d As New Dialogs
            Dim o = a.AddObject("I1")
            Exec("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (31, 'CumA', @O, 'I1', @A, @T, 2);", "@O", o, "@A", a.Name, "@T", a.Type)
            ' The second reading, 5 from the first, is taken at 10:00 of the To day.
            For Each s In {({"2024-05-01 08:00", 0}), ({"2024-05-20 10:00", 5})}
                Dim iSID = a.Sample(o, s(0), "CumA", "=", s(1))
                Exec("UPDATE SampleTab SET Depth = 1 WHERE SID = @S; INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'CumB', '=', 0);", "@S", iSID)
            Next
            Using f As New fOverLimit(a.Name)
                f.Show()
                Reveal(f.btInclinoView)
                ' To is a bare date, midnight of 20 May. The 10:00 reading must still be checked,
                ' so the To bound reaches the end of that day.
                f.dtpInclinoFrom.Value = #2024-05-01# : f.dtpInclinoTo.Value = #2024-05-20#
                f.btInclinoView.PerformClick()
                ' 5 against the limit of 2 is listed, with the reading's own time.
                Assert.Equal({"I1 05/20/2024 10:00:00 5"}, Grid(f.dgvInclinoLimits, {"myObject", "myDate", "Movement"}.Select(Function(k) LocRM.GetString(k)).ToArray))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SurveyTabPaintsAMovementOverAFractionalLimitFromALatestMeasurementWithoutZAndListsAPointWithoutMax()
        Using a As New TestArea("T_ex_survey", "fSurveyEdit"), d As New Dialogs
            Dim o1 = a.AddObject("S1"), o2 = a.AddObject("S2")
            ' S1 moved 3 mm in X and 4 mm in Y by 5 October, and on 9 October only X and Y were measured again; S2 stayed.
            For Each m In {({o1, "2024-10-01", 100, 200, 50, 1}), ({o1, "2024-10-05", 100.003, 200.004, 50, 0}), ({o2, "2024-10-01", 300, 400, 60, 1}), ({o2, "2024-10-05", 300, 400, 60, 0}), ({o1, "2024-10-09", 100.003, 200.004})}
                ' The arrays are Object arrays, so OID and date are converted before the call.
                Dim iSID = a.Sample(CInt(m(0)), CStr(m(1)))
                For k = 2 To m.Length - 1
                    ' k - 2 picks the parameter name matching the value's position in the array.
                    Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, @P, '=', @V);", "@S", iSID, "@P", {"X_survey", "Y_survey", "Z_survey", "Zero_flag"}(k - 2), "@V", m(k))
                Next
            Next
            ' S1's limit 4.6 is fractional; S2's Max is NULL. S1's movement is √(0.003² + 0.004²)
            ' m = 0.005 m = 5 mm, which exceeds 4.6.
            Exec("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (29, 'displacement', @O, 'S1', @A, @T, 4.6), (29, 'displacement', @P, 'S2', @A, @T, NULL);", "@O", o1, "@P", o2, "@A", a.Name, "@T", a.Type)
            Using f As New fOverLimit(a.Name)
                f.Show()
                Reveal(f.btSurveyView)
                f.btSurveyView.PerformClick()
                ' The survey view fills the grid only after the click returns. The wait ends once
                ' rows exist and the fourth column's header no longer reads "Delta_p".
                Assert.True(WaitFor(Function() f.dgvSurveyWarning.Rows.Count > 0 AndAlso f.dgvSurveyWarning.Columns(3).HeaderText <> "Delta_p"))
                ' Columns 0, 3 and 7 are object, movement and limit. S2 shows 0 movement and an
                ' empty limit, and its movement cell keeps Color.Empty, whose Name is "0".
                Assert.Equal({"S1 5 4.6 Red", "S2 0  0"}, f.dgvSurveyWarning.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells(0).Value, r.Cells(3).Value, r.Cells(7).Value, r.Cells(3).Style.BackColor.Name)))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SurveyTabOfAnAreaWhoseLanguageLacksTheSurveyParametersSaysSoAndCloses()
        Using a As New TestArea("T_ex_svlang_h2", "fSurveyEdit"), d As New Dialogs
            a.AddObject("S1")
            Using l As New LanguageWithoutDisplacement(a.Name), e As New LoadErrors
                Using f As New fOverLimit(a.Name)
                    f.Show()
                End Using
                ' Opening the form gives exactly one message, sMsg2 with a full stop, and the form
                ' closes.
                Assert.Equal({LocRM.GetString("sMsg2_fSurveyEdit") & "."}, d.Texts)
                ' No load error may be recorded while the form opens and closes.
                Assert.Empty(e.Errors)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ExtensometerTabPaintsEveryMovementOverItsLimitAlsoByAFractionAndListsAPointWithoutLimit()
        Using a As New TestArea("T_ex_extenso", "fExtenzoEdit"), d As New Dialogs
            ' Movements (zero reading minus the last one) of 5, 3, 2.4 and 0 mm; X4 has no limit.
            For Each p In {({"X1", 5}), ({"X2", 7}), ({"X3", 7.6}), ({"X4", 10})}
                Dim o = a.AddObject(p(0))
                ' The zero reading of 1 March: a Zero_flag of 1 and a displacement of 10 on the
                ' same sample.
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'displacement', '=', 10);", "@S", a.Sample(o, "2024-03-01", "Zero_flag", "=", 1))
                ' The last reading of 10 March. Movement is 10 minus this value: 5, 3, 2.4 and 0.
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'displacement', '=', @V);", "@S", a.Sample(o, "2024-03-10", "Zero_flag", "=", 0), "@V", p(1))
                ' X1 to X3 get a Max of 2. X3's 2.4 crosses it only by a fraction.
                If p(0) <> "X4" Then Exec("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (29, 'displacement', @O, @N, @A, @T, 2);", "@O", o, "@N", p(0), "@A", a.Name, "@T", a.Type)
            Next
            Using f As New fOverLimit(a.Name)
                f.Show()
                Reveal(f.btExtensoView)
                f.btExtensoView.PerformClick()
                ' The Top10 grid is bound last, so once it has a DataSource the warning grid can
                ' be read.
                Assert.True(WaitFor(Function() f.dgvExtensoTop10.DataSource IsNot Nothing))
                ' X4 has no limit and is listed with Color.Empty, named "0".
                Assert.Equal({"X1 Red", "X2 Red", "X3 Red", "X4 0"}, f.dgvExtensoWarning.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(3).Style.BackColor.Name))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>Two points of profile K1 measured on 1 and 2 May: the chord K1.1 - K1.2 lengthens from 5 m by 100 mm, A = 2 %.</summary>
    Private Shared Sub Chord(a As TestArea)
        ' Each array is point name, then X Y H on 1 May and on 2 May. K1.1 stays at the origin,
        ' while K1.2 goes from (3, 4) to (3.06, 4.08), since √(3.06² + 4.08²) = √26.01 = 5.1.
        For Each p In {({"K1.1", "0 0 0", "0 0 0"}), ({"K1.2", "3 4 0", "3.06 4.08 0"})}
            ' Tube T1 and mouth M1 put both points in the same profile. The value Exec returns is
            ' used as the point's OID.
            Dim iOID = Exec("INSERT INTO Objects_pnts (Short_name, Area, Type, Tube, Mouth, MetricPoint) VALUES (@N, @A, @T, 'T1', 'M1', 120);", "@N", p(0), "@A", a.Name, "@T", a.Type)
            For k = 1 To 2
                ' k doubles as the day of May, so readings fall on 1 and 2 May at 08:00.
                Dim v = p(k).Split(" "c), sName = p(0), dt = New Date(2024, 5, k, 8, 0, 0)
                ' Each reading is written through InsertSample inside RunInTransaction, with
                ' X_converg, Y_converg and H_converg as its values.
                RunInTransaction(Sub(tr) InsertSample(tr, sName, iOID, dt, a.Type, a.Name, "Tester", "m", "Soil", DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value,
                    New Dictionary(Of String, String) From {{"X_converg", v(0)}, {"Y_converg", v(1)}, {"H_converg", v(2)}}), "test")
            Next
        Next
    End Sub

    <Fact>
    Public Sub ConvergenceTabListsTheLimitsLowestFirstAndColoursAChordByTheHighestLimitItReaches()
        Using a As New TestArea("T_ex_converg_h2", "fConvergence"), d As New Dialogs
            Chord(a)
            ' The limits are stored highest first.
            Exec("INSERT INTO Warning (Area, myType, myCode, myValue, myLimit, Operator) VALUES (@A, @T, 'warn', 'Alarm', 1.5, '>'), (@A, @T, 'warn', 'Warn', 1, '>'), (@A, @T, 'warn', 'Note', 0.5, '>');", "@A", a.Name, "@T", a.Type)
            Using f As New fOverLimit(a.Name)
                f.Show()
                Reveal(f.btConvergView)
                f.btConvergView.PerformClick()
                Assert.True(WaitFor(Function() f.dgvTop10.DataSource IsNot Nothing))
                ' The overview lists the limits lowest first. Colours run LightGreen, Yellow and
                ' Red from the lowest to the highest.
                Assert.Equal({"A > 0.5 % Note LightGreen", "A > 1 % Warn Yellow", "A > 1.5 % Alarm Red"}, f.dgvOveview.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(2).Value & " " & r.Cells(1).Style.BackColor.Name))
                ' A = 2 reaches all three limits. The chord takes the highest, Alarm, and its red
                ' colour.
                Assert.Equal({"2 Alarm Red"}, f.dgvWarning.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(12).Value & " " & r.Cells(13).Value & " " & r.Cells(12).Style.BackColor.Name))
                ' Two limits, then one: the highest is the red one. Then none: the chord is listed without a colour.
                For Each m In {({"Warn", "A > 0.5 % Note LightGreen|A > 1.5 % Alarm Red", "2 Alarm Red"}), ({"Note", "A > 1.5 % Alarm Red", "2 Alarm Red"}), ({"Alarm", "", "2  0"})}
                    Exec("DELETE FROM Warning WHERE Area = @A AND myValue = @V;", "@A", a.Name, "@V", m(0))
                    ' Checking chbRecalculate makes the view recompute. The form unchecks it when
                    ' done, which is what the wait below watches for.
                    f.chbRecalculate.Checked = True
                    f.btConvergView.PerformClick()
                    Assert.True(WaitFor(Function() Not f.chbRecalculate.Checked))
                    ' The rows are joined with "|", so an empty list compares as "".
                    Assert.Equal(m(1), String.Join("|", f.dgvOveview.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(2).Value & " " & r.Cells(1).Style.BackColor.Name)))
                    ' With no limits the chord is still listed: A 2, an empty limit name, and
                    ' Color.Empty as "0".
                    Assert.Equal({m(2)}, f.dgvWarning.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(12).Value & " " & r.Cells(13).Value & " " & r.Cells(12).Style.BackColor.Name))
                Next
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>Removes the test account with its rows and views, as fEditUser's delete does.</summary>
    Private Shared Sub DropUser()
        ' IF EXISTS and the DELETEs let this run whether or not the account exists, both before
        ' and after the test.
        For Each s In {"DROP USER IF EXISTS '" & User & "'@'localhost';", "DELETE FROM Users WHERE User_name = @U;", "DELETE FROM User_areas WHERE User_name = @U;", "CALL drop_user_views(@U);"}
            Exec(s, "@U", User)
        Next
    End Sub

    Private Shared Function UserState() As String
        ' Four fields joined by "|": the MySQL account count, the role, the areas joined by ",",
        ' and the number of isymon views named "…_" & User. A missing user gives "0|||0".
        Return String.Join("|", {Table("SELECT COUNT(*) FROM mysql.user WHERE User = @U;", "@U", User), Table("SELECT Role FROM Users WHERE User_name = @U;", "@U", User),
                                 Table("SELECT Area FROM User_areas WHERE User_name = @U;", "@U", User),
                                 Table("SELECT COUNT(*) FROM information_schema.views WHERE table_schema = 'isymon' AND table_name LIKE @V;", "@V", "%\_" & User)}.Select(Function(t) String.Join(",", Lines(t))))
    End Function

    <Fact>
    Public Sub UserIsCreatedAsReaderMadePowerUserAndDeletedWithItsAccount()
        ' Clears anything a previous failed run left behind.
        DropUser()
        ' Yes answers the question before the deletion (a timer of its own raced with d's).
        Using a As New TestArea("T_ex_user"), d As New Dialogs With {.Yes = True}
            Try
                Using f As New fEditUser
                    f.Show()
                    ' Rights index 2 is checked below to give "select only".
                    f.tbName.Text = User : f.tbPassword.Text = "Pw.12345" : f.cbRole.SelectedItem = "Reader" : f.cbRights.SelectedIndex = 2
                    f.clbAreas.SetItemChecked(f.clbAreas.Items.IndexOf(a.Name), True)
                    f.btSave.PerformClick()
                    Assert.Equal("select only", GetUserRights(User))
                    ' One account, role Reader, the test area, and eight views of its own.
                    Assert.Equal("1|Reader|T_ex_user|8", UserState())
                    ' The new account signs in and sees its area through its own view.
                    Using c As New MySqlConnection("Server=127.0.0.1;Port=3306;Database=isymon;Uid=" & User & ";Pwd=Pw.12345")
                        c.Open()
                        Assert.Equal(a.Name, New MySqlCommand("SELECT Area FROM vUser_areas_" & User & ";", c).ExecuteScalar)
                    End Using
                    ' After saving, the form selects the saved user in its list.
                    Assert.Equal(User, f.lbUsers.SelectedItem)
                    ' Rights index 1 gives "power user".
                    f.cbRights.SelectedIndex = 1 : f.cbRole.SelectedItem = "Surveyor"
                    f.btSave.PerformClick()
                    Assert.Equal("power user", GetUserRights(User))
                    ' The reader's grants on its own tables and procedure were revoked first.
                    Assert.Single(Lines(Table("SHOW GRANTS FOR '" & User & "'@'localhost';")).Where(Function(s) s.Contains("isymon")))
                    Assert.Equal("1|Surveyor|T_ex_user|8", UserState())
                    f.lbUsers.SelectedItem = User
                    f.btDelete.PerformClick()
                    Assert.DoesNotContain(User, f.lbUsers.Items.Cast(Of String))
                End Using
                Assert.Equal("0|||0", UserState())
            Finally
                ' Runs even when an assert fails, so the account never outlives the test.
                DropUser()
            End Try
            ' The only message is the delete confirmation, which Yes answers.
            Assert.Equal({LocRM.GetString("sMsg5_fEditUser") & " " & User & "?"}, d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub UserSaveRejectsBadInputAndTheSignedInUserCannotBeDeleted()
        ' Signs in, so the delete at the end targets the account in use.
        LogIn()
        Using d As New Dialogs
            Using f As New fEditUser
                f.Show()
                ' Each array is name, password and role: a name with a space, an empty password,
                ' an existing name, and no role. Each must be refused with its own message, sMsg1
                ' to sMsg4 in this order.
                For Each s In {({"bad name", "x", "Reader"}), ({User, "", "Reader"}), ({"esadmin", "x", "Reader"}), ({User, "x", Nothing})}
                    ' btNew clears the form before each attempt.
                    f.btNew.PerformClick()
                    f.tbName.Text = s(0) : f.tbPassword.Text = s(1) : f.cbRole.SelectedItem = s(2) : f.cbRights.SelectedIndex = 2
                    f.btSave.PerformClick()
                Next
                f.lbUsers.SelectedItem = "esadmin"
                ' Deleting esadmin yields sMsg9, the fifth and last message.
                f.btDelete.PerformClick()
            End Using
            Assert.Equal({1, 2, 3, 4, 9}.Select(Function(i) LocRM.GetString("sMsg" & i & "_fEditUser")), d.Texts)
            ' None of the attempts created anything.
            Assert.Equal("0|||0", UserState())
        End Using
    End Sub

    <Fact>
    Public Sub DocumentsWhoseFileIsMissingOnTheServerAreListed()
        Using a As New TestArea("T_ex_ftp"), d As New Dialogs
            Using srv As New FileServer
                ' The missing file is entered twice, and both rows must be listed.
                For Each s In {"T_ex_ftp_here.txt", "T_ex_ftp_gone.txt", "T_ex_ftp_gone.txt"}
                    Exec("INSERT INTO Documents (Doc_link, Doc_name, Area, Type, Short_name, EditedDate) VALUES (@L, @L, @A, 'Plan', 'Sub', NOW());", "@L", srv.Link("Documents/" & s), "@A", a.Name)
                Next
                ' Only the "here" file exists on the server.
                srv.WriteAllText("Documents/T_ex_ftp_here.txt", "here")
                Try
                    Using f As New fCheckMissingFilesOnFTP
                        f.Show()
                        f.cbArea.SelectedItem = a.Name
                        f.btCheck.PerformClick()
                        Assert.Equal({srv.Link("Documents/T_ex_ftp_gone.txt"), srv.Link("Documents/T_ex_ftp_gone.txt")}, Grid(f.dgvMissing, "Doc_link"))
                        ' The status line counts 2 for sLbl4 and 1 for sLbl3, matching the two
                        ' missing rows and the one file present.
                        Assert.Equal(LocRM.GetString("sLbl4_fCheckMissingFilesOnFTP") & ": 2, " & LocRM.GetString("sLbl3_fCheckMissingFilesOnFTP") & ": 1", f.myStatusLabel.Text)
                    End Using
                Finally
                    ' Removes the uploaded file even when an assert fails.
                    srv.DeleteFile("Documents/T_ex_ftp_here.txt")
                End Try
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub OverwrittenValuesAndDeletionsSinceTheDateAreListed()
        Using a As New TestArea("T_ex_unsafe"), d As New Dialogs
            Dim iOID = a.AddObject("U1")
            ' Both samples hold an overwritten Cl, but only the first carries an Old text; the
            ' second's Old is empty and is not listed.
            For Each s In {({"2024-01-01", "Orig User: x, Orig Cl: 3"}), ({"2024-01-02", ""})}
                Dim iSID = a.Sample(iOID, s(0), "Cl", "=", 4)
                Exec("UPDATE SampleTab SET EditedDate = NOW() WHERE SID = @S;", "@S", iSID)
                Exec("UPDATE ValueTab SET Old = @Old, Edited = 'esadmin' WHERE SID = @S;", "@S", iSID, "@Old", s(1))
            Next
            ' One deletion logged now, one in 2020. Only the recent one must be listed.
            Exec("INSERT INTO Deleted_data (myUser, Area, myTable, myColumn, Record, myDate) VALUES ('esadmin', @A, 'SampleTab,ValueTab', 'x', 'U1 new', NOW()), ('esadmin', @A, 'SampleTab,ValueTab', 'x', 'U1 old', '2020-01-01');", "@A", a.Name)
            Using f As New fUnsafeEdits
                f.Show()
                f.cbArea.SelectedItem = a.Name
                f.btShow.PerformClick()
                Assert.Equal({"U1 Cl 4 Orig User: x, Orig Cl: 3"}, Grid(f.dgvEdited, "Object", "Parameter", "Value", "Old"))
                Assert.Equal({"U1 new"}, Grid(f.dgvDeleted, "Record"))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub
End Class
