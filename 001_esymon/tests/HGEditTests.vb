''' <summary>
''' HG monitoring: single HG entries, chemical import, datalogger import and limits of fHGEdit.
''' </summary>
<Collection("database")>
Public Class HGEditTests
    ''' <summary>Opens fHGEdit as fMap does and waits until bWorker2 has loaded the objects.</summary>
    Private Shared Function Open() As fHGEdit
        ' fHGEdit is opened without arguments, and the test waits until cbObjectNewData is
        ' enabled.
        Dim f As New fHGEdit
        f.Show()
        WaitFor(Function() f.cbObjectNewData.Enabled)
        ' Tester is picked as author before any save.
        f.cbAuthor.SelectedItem = "Tester"
        Return f
    End Function

    Private Shared Function Values(a As TestArea) As String()
        ' The date is cut to minutes, so a value stored at 09:00:30 is listed as 09:00. Rows are
        ' sorted by object, date and parameter.
        Return Lines(Table("SELECT Object, DATE_FORMAT(myDate, '%Y-%m-%d %H:%i'), Parameter, Operator, ValPar FROM vSampleValue_esadmin WHERE Area = @A ORDER BY Object, myDate, Parameter;", "@A", a.Name))
    End Function

    <Fact>
    Public Sub NewEntriesStoreTheEnteredFlowAndTheFlowOverTheThompsonWeir()
        Using a As New TestArea("T_hgnew", "fHGEdit"), d As New Dialogs
            Dim oQ = a.AddObject("Q1"), oH = a.AddObject("H1")
            ' Q1 is measured directly and H1 over a Thompson weir. Both get min and max limits
            ' stored as text with their operator.
            For Each r In {({oQ, "FlowType", "Direct"}), ({oH, "FlowType", "Thompson"}), ({oQ, "min", "<0"}), ({oQ, "max", ">50"}), ({oH, "min", "<1"}), ({oH, "max", ">50"})}
                Exec("INSERT INTO Objects_data (OID, Area, Parameter, ValPar) VALUES (@O, @A, @P, @V);", "@O", r(0), "@A", a.Name, "@P", r(1), "@V", r(2))
            Next
            Using f = Open()
                Reveal(f.btSaveNewData)
                f.dtpNewData.Value = #2024-05-01 10:00#
                ' Q1 stores the entered flow and the field temperature.
                f.cbObjectNewData.SelectedItem = "Q1" : f.tbQ.Text = "12.5" : f.tbTemp.Text = "8.1"
                f.btSaveNewData.PerformClick()
                ' Q = 1.4 * H^2.5 * 1000 l/s; above the weir's maximum the maximum is stored with ">".
                f.cbObjectNewData.SelectedItem = "H1" : f.tbTemp.Text = "" : f.tbH.Text = "0.2"
                ' The temperature is emptied, so H1 stores no Temp_field. For H = 0.2, 1.4 ×
                ' 0.2^2.5 × 1000 = 1.4 × 0.017889 × 1000 ≈ 25.044 l/s.
                f.btSaveNewData.PerformClick()
                f.dtpNewData.Value = #2024-05-02 10:00# : f.tbH.Text = "2"
                ' For H = 2, 1.4 × 5.657 × 1000 ≈ 7920 l/s, which is above the limit >50, so ">
                ' 50" is stored.
                f.btSaveNewData.PerformClick()
                ' The three saves all name the same area, so Distinct leaves one entry of its name
                ' and type.
                Assert.Equal({a.Name & " " & a.Type}, f.AreasEdited.Select(Function(l) String.Join(" ", l)).Distinct)
            End Using
            Assert.Empty(d.Texts)
            Assert.Equal({"H1 2024-05-01 10:00 Flow_rate = 25.044", "H1 2024-05-02 10:00 Flow_rate > 50", "Q1 2024-05-01 10:00 Flow_rate = 12.5", "Q1 2024-05-01 10:00 Temp_field = 8.1"}, Values(a))
        End Using
    End Sub

    <Fact>
    Public Sub ChemicalImportRejectsTheBadValueAndSavesAfterTheFix()
        Using a As New TestArea("T_hgchem", "fHGEdit"), d As New Dialogs
            a.AddObject("C1") : a.AddObject("C2")
            Using f = Open()
                Reveal(f.btSavChemData)
                f.cbMaterial.SelectedItem = LocRM.GetString("Water")
                ' The header row comes from resource strings, followed by two parameter columns
                ' with units in brackets. The stored parameter names drop the units (Cl, NO3).
                Clipboard.SetText(Rows(String.Join("|", {LocRM.GetString("myName"), LocRM.GetString("myDateTime"), LocRM.GetString("Staff"), LocRM.GetString("Method"),
                                                         LocRM.GetString("Lab"), LocRM.GetString("LabNum"), LocRM.GetString("ValueType"), "Cl (mg/l)", "NO3 (mg/l)"}),
                                       "C1|2024-06-01 09:00|Tester|ICP|LabX|17|1|12.5|<0.5", "C2|2024-06-01 09:00|Tester|ICP|LabX|18|1|abc|3.1"))
                f.btPasChemData.PerformClick()
                f.btSavChemData.PerformClick()
                ' Grid row 3 holds C2, and cell 7 is its Cl "abc", which is marked Salmon.
                Assert.Equal(Color.Salmon, f.dgvChemData.Rows(3).Cells(7).Style.BackColor)
                ' The bad value blocks the whole save, so even C1's valid values are missing.
                Assert.Empty(Values(a))
                ' After the bad cell is fixed, the same grid saves all four values. "<0.5" becomes
                ' operator "<" with value 0.5.
                f.dgvChemData.Rows(3).Cells(7).Value = "4.2"
                f.btSavChemData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg5_fExtenzoEdit"), f.myStatusLabel.Text)
            End Using
            Assert.Empty(d.Texts)
            Assert.Equal({"C1 2024-06-01 09:00 Cl = 12.5", "C1 2024-06-01 09:00 NO3 < 0.5", "C2 2024-06-01 09:00 Cl = 4.2", "C2 2024-06-01 09:00 NO3 = 3.1"}, Values(a))
        End Using
    End Sub

    <Fact>
    Public Sub ChemistryWithADescriptionAndALevelIsAddedToTheStoredSampleOfItsSecond()
        Using a As New TestArea("T_hgchemsec", "fHGEdit"), d As New Dialogs
            ' The apostrophe in the object's name goes through the import unchanged.
            Dim o = a.AddObject("C'1")
            ' A sample already exists at 09:00:30, the same second as the first pasted row.
            a.Sample(o, "2024-06-01 09:00:30", "Cl", "=", 12.5)
            ' An RL of 300, valid from January, is the base of the absolute levels.
            Exec("INSERT INTO ObjectsRL (OID, myDate, RL) VALUES (@O, '2024-01-01', 300);", "@O", o)
            Using f = Open()
                Reveal(f.btSavChemData)
                f.cbMaterial.SelectedItem = LocRM.GetString("Water")
                Clipboard.SetText(Rows(String.Join("|", {LocRM.GetString("myName"), LocRM.GetString("myDateTime"), LocRM.GetString("Staff"), LocRM.GetString("Method"),
                                                         LocRM.GetString("Lab"), LocRM.GetString("LabNum"), LocRM.GetString("ValueType"), LocRM.GetString("Description"), "Cl (mg/l)", "NO3 (mg/l)", "Waterlevel (m)"}),
                                       "C'1|2024-06-01 09:00:30|Tester|ICP|LabX|17|1|clear|12.5|3.1|2,5", "C'1|2024-06-02 10:00|Tester|ICP|LabX|18|1||4|5|3,25"))
                f.btPasChemData.PerformClick()
                f.btSavChemData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg5_fExtenzoEdit"), f.myStatusLabel.Text)
            End Using
            Assert.Empty(d.Texts)
            ' The first row joins the stored sample, so Cl = 12.5 appears once. The absolute level
            ' is RL minus the level: 300 − 2.5 = 297.5 and 300 − 3.25 = 296.75.
            Assert.Equal({"C'1 2024-06-01 09:00 Cl = 12.5", "C'1 2024-06-01 09:00 NO3 = 3.1", "C'1 2024-06-01 09:00 Waterlevel = 2.5", "C'1 2024-06-01 09:00 Waterlevel_abs = 297.5",
                          "C'1 2024-06-02 10:00 Cl = 4", "C'1 2024-06-02 10:00 NO3 = 5", "C'1 2024-06-02 10:00 Waterlevel = 3.25", "C'1 2024-06-02 10:00 Waterlevel_abs = 296.75"}, Values(a))
        End Using
    End Sub

    <Fact>
    Public Sub LevelsWithADecimalCommaGetTheirAbsoluteLevelAlsoInAStoredSampleOfTheirSecond()
        Using a As New TestArea("T_hgsec", "fHGEdit"), d As New Dialogs
            Dim o = a.AddObject("H1")
            ' The stored Temp_field sample at 10:00:30 shares its second with the first pasted
            ' row.
            a.Sample(o, "2024-05-01 10:00:30", "Temp_field", "=", 8)
            Exec("INSERT INTO ObjectsRL (OID, myDate, RL) VALUES (@O, '2024-01-01', 300);", "@O", o)
            Using f = Open()
                Reveal(f.btSaveHGdata)
                Clipboard.SetText(Rows(String.Join("|", {LocRM.GetString("myName"), LocRM.GetString("myDateTime"), LocRM.GetString("Method"), LocRM.GetString("ValueType"), "Temp_field (°C)", "Waterlevel (m)"}),
                                       "H1|2024-05-01 10:00:30|GW|1|8|2,5", "H1|2024-05-02 10:00|GW|1|7|3,25"))
                f.btPasHGdata.PerformClick()
                f.btSaveHGdata.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg5_fExtenzoEdit"), f.myStatusLabel.Text)
            End Using
            Assert.Empty(d.Texts)
            ' Temp_field = 8 is listed once, so the pasted row was added to the stored sample. The
            ' absolute levels are 300 − 2.5 and 300 − 3.25.
            Assert.Equal({"H1 2024-05-01 10:00 Temp_field = 8", "H1 2024-05-01 10:00 Waterlevel = 2.5", "H1 2024-05-01 10:00 Waterlevel_abs = 297.5",
                          "H1 2024-05-02 10:00 Temp_field = 7", "H1 2024-05-02 10:00 Waterlevel = 3.25", "H1 2024-05-02 10:00 Waterlevel_abs = 296.75"}, Values(a))
        End Using
    End Sub

    <Fact>
    Public Sub PastedDataWithAnEmptyFirstColumnKeepsItsColumns()
        Using a As New TestArea("T_hgpaste", "fHGEdit"), d As New Dialogs
            Using f = Open()
                Reveal(f.btPasHGdata)
                ' The leading "|" gives each line an empty first column.
                Clipboard.SetText(Rows("|" & LocRM.GetString("myName") & "|" & LocRM.GetString("myDateTime"), "|H1|2024-05-01 10:00"))
                f.btPasHGdata.PerformClick()
                ' The pasted data starts at grid row 2. The empty cell stays in column 0, and the
                ' name and the date keep columns 1 and 2.
                Assert.Equal({"", "H1", "2024-05-01 10:00"}, f.dgvHGdata.Rows(2).Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub PastedChemistryWithAnEmptyFirstColumnKeepsItsColumns()
        Using a As New TestArea("T_hgchempaste", "fHGEdit"), d As New Dialogs
            Using f = Open()
                Reveal(f.btPasChemData)
                f.cbMaterial.SelectedItem = LocRM.GetString("Water")
                Clipboard.SetText(Rows("|" & LocRM.GetString("myName") & "|" & LocRM.GetString("myDateTime"), "|C1|2024-06-01 09:00"))
                f.btPasChemData.PerformClick()
                ' Only the first three cells are compared, because the chemistry grid has further
                ' columns.
                Assert.Equal({"", "C1", "2024-06-01 09:00"}, f.dgvChemData.Rows(2).Cells.Cast(Of DataGridViewCell).Take(3).Select(Function(c) Convert.ToString(c.Value)))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AreaWithAnApostropheShowsItsCrs()
        Using a As New TestArea("T_hg'apo", "fHGEdit"), d As New Dialogs
            Using f = Open()
                ' The area whose name holds an apostrophe is the one selected when the form opens.
                Assert.Equal(a.Name, f.cbArea.SelectedItem)
                Assert.StartsWith("CRS: EPSG: 5514", f.Label11.Text)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub DataloggerFileIsOrganizedByTheSetupAndImportsOnlyNewLevels()
        Using a As New TestArea("T_hglog", "fHGEdit")
            Dim o = a.AddObject("D1")
            ' The level stored at 10:00 is the one the import must leave as it is.
            a.Sample(o, "2024-07-01 10:00", "Waterlevel", "=", 1)
            Exec("INSERT INTO ObjectsRL (OID, myDate, RL) VALUES (@O, '2024-01-01', 300);", "@O", o)
            Dim sFile = IO.Path.Combine(NewDir(), "log.txt")
            ' The file's third column, Level, holds 2.5, 3.25 and 4.
            IO.File.WriteAllLines(sFile, {"Date;Time;Level", "2024-07-01;10:00;2.5", "2024-07-01;11:00;3.25", "2024-07-01;12:00;4"})
            Using f = Open(), d As New Dialogs
                Reveal(f.btSaveDatalogger)
                f.cbObjectDatalogger.SelectedItem = "D1"
                ' Constant c1 is 10. The results show that v1 takes the file's level, not the 3
                ' typed in its row.
                f.tbEquation.Text = "c1-v1"
                f.dgvConstants.Rows(f.dgvConstants.Rows.Add()).Cells(1).Value = "10"
                f.dgvVariables.Rows(f.dgvVariables.Rows.Add()).Cells(1).Value = "3"
                ' Saving the setup stores the equation and its terms as DL_ rows of the object.
                f.btSaveDatalogger.PerformClick()
                Reveal(f.btOpenDataloggerFile)
                f.cbObjectDataloggerData.SelectedItem = "D1"
                Assert.Empty(d.Texts)
                ' The queued path answers the open dialog, and its folder is set as the dialog's
                ' start.
                d.Files.Enqueue(sFile) : f.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(sFile)
                f.btOpenDataloggerFile.PerformClick()
                f.btOrganizeData.PerformClick()
                Reveal(f.btDatalogDataImport)
                f.btDatalogDataImport.PerformClick()
                ' The level stored at 10:00 already is marked and kept.
                Assert.Equal(Color.LightYellow, f.dgvOrganizedData.Rows(0).Cells(3).Style.BackColor)
                Assert.Empty(d.Texts)
            End Using
            ' The setup is stored as DL_c1, DL_Equation and DL_v1.
            Assert.Equal({"DL_c1 10", "DL_Equation c1-v1", "DL_v1 3"}, Lines(Table("SELECT Parameter, ValPar FROM Objects_data WHERE OID = @O ORDER BY Parameter;", "@O", o)))
            ' Worked through: 10 − 3.25 = 6.75 with absolute 300 − 6.75 = 293.25, and 10 − 4 = 6
            ' with absolute 294. The 10:00 value stays 1 and gets no absolute row.
            Assert.Equal({"D1 2024-07-01 10:00 Waterlevel = 1", "D1 2024-07-01 11:00 Waterlevel = 6.75", "D1 2024-07-01 11:00 Waterlevel_abs = 293.25",
                          "D1 2024-07-01 12:00 Waterlevel = 6", "D1 2024-07-01 12:00 Waterlevel_abs = 294"}, Values(a))
        End Using
    End Sub

    <Fact>
    Public Sub LimitsOfANewTypeAreSavedForTheCheckedObjectsAndTheNameIsNotTakenTwice()
        Using a As New TestArea("T_hglim", "fHGEdit"), d As New Dialogs
            a.AddObject("L1") : a.AddObject("L2") : a.AddObject("L3")
            Using f = Open()
                Reveal(f.btSaveLimits)
                f.rbCreateNewLimitType.Checked = True
                f.tbNewLimitType.Text = "Alarm"
                For Each it As ListViewItem In f.lvObjectsLimitType.Items
                    ' Every object is checked except L2.
                    it.Checked = it.SubItems(1).Text <> "L2"
                Next
                f.lvParamsLimitType.Items.Cast(Of ListViewItem).Single(Function(it) it.SubItems(2).Text = "Waterlevel").Selected = True
                ' The decimal comma is stored as 0.5.
                f.tbMinimumLimit.Text = "0,5" : f.tbMaximumLimit.Text = "12"
                f.btSaveLimits.PerformClick()
                ' A second save under the same new type name is refused, so the maximum stays 12.
                f.tbMaximumLimit.Text = "13"
                f.btSaveLimits.PerformClick()
            End Using
            ' Both messages come in one dialog, joined by a line break.
            Assert.Equal({LocRM.GetString("sMsg97_fHGEdit") & vbCrLf & LocRM.GetString("sMsg106_fHGEdit")}, d.Texts)
            Assert.Equal({"L1 Alarm 1 Waterlevel 0.5 12", "L3 Alarm 1 Waterlevel 0.5 12"},
                         Lines(Table("SELECT Short_name, Limit_type, PID, Param_name, Min, Max FROM ParamObjectLimit WHERE Area = @A ORDER BY Short_name;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub LimitsAddedToAStoredTypeKeepTheOtherObjectsLimitsAndEditedOnesReplaceTheStoredOnes()
        Using a As New TestArea("T_hglimed", "fHGEdit"), d As New Dialogs
            a.AddObject("L1") : a.AddObject("L2") : a.AddObject("L3")
            Using f = Open()
                Reveal(f.btSaveLimits)
                ' Check leaves exactly one named object checked.
                Dim Check = Sub(s As String)
                                For Each it As ListViewItem In f.lvObjectsLimitType.Items
                                    it.Checked = it.SubItems(1).Text = s
                                Next
                            End Sub
                Dim Waterlevel = Sub() f.lvParamsLimitType.Items.Cast(Of ListViewItem).Single(Function(it) it.SubItems(2).Text = "Waterlevel").Selected = True
                ' The type name holds an apostrophe.
                f.rbCreateNewLimitType.Checked = True : f.tbNewLimitType.Text = "Owner's alarm"
                Check("L1") : Waterlevel() : f.tbMinimumLimit.Text = "0,5" : f.tbMaximumLimit.Text = "12"
                f.btSaveLimits.PerformClick()
                ' L2 gets the limit too, through a table of the checked object.
                f.rbEditExistingLimitType.Checked = True : f.cbLimitType.SelectedItem = "Owner's alarm"
                Check("L2") : Waterlevel() : f.tbMinimumLimit.Text = "1" : f.tbMaximumLimit.Text = "5"
                ' The table is built for the checked L2 and saved into the stored type, and L1's
                ' limits remain.
                f.btCreateTable.PerformClick()
                f.btSaveLimits.PerformClick()
                ' The stored limits shown in the table are edited.
                f.cbLimitType.SelectedItem = "Owner's alarm"
                Check("L3") : Waterlevel()
                f.dgvLimits.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "L1").Cells(4).Value = 13
                f.btSaveLimits.PerformClick()
                Assert.Empty(d.Texts)
                ' L1 has a single row with 13, so the edit replaced the stored limit instead of
                ' adding one. L3 has no limit.
                Assert.Equal({"L1 0.5 13", "L2 1 5"}, Lines(Table("SELECT Short_name, Min, Max FROM ParamObjectLimit WHERE Area = @A ORDER BY Short_name, Max;", "@A", a.Name)))
                ' No limits entered: Yes to "Delete the limit?" deletes the type's limits of the parameter.
                f.cbLimitType.SelectedItem = "Owner's alarm"
                Check("L3") : Waterlevel() : f.btClearTableLimits.PerformClick()
                ' With both limits empty and Yes set, the save asks once and then deletes.
                f.tbMinimumLimit.Text = "" : f.tbMaximumLimit.Text = "" : d.Yes = True
                f.btSaveLimits.PerformClick()
            End Using
            Assert.Equal({LocRM.GetString("sMsg98_fHGEdit")}, d.Texts)
            ' The rows of L1 and L2 are gone too, although only L3 was checked.
            Assert.Empty(Lines(Table("SELECT Short_name FROM ParamObjectLimit WHERE Area = @A;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub ThePonceletPictureOpensForTheWeirAndTheDataloggerWeir()
        Using a As New TestArea("T_hgpic", "fHGEdit"), d As New Dialogs
            a.AddObject("W1")
            Using f = Open()
                Reveal(f.btInfo)
                f.cbObjectNewData.SelectedItem = "W1" : f.cbWeirType.SelectedItem = "Poncelet"
                ' Each picture button opens fViewPicture once. The dialog list records each
                ' opening as an empty text.
                f.btInfo.PerformClick()
                Reveal(f.btFiedlerWeirPic)
                f.cbObjectFiedler.SelectedItem = "W1" : f.chbFiedlerFlow.Checked = True : f.cbFiedlerWeirType.SelectedItem = "Poncelet"
                f.btFiedlerWeirPic.PerformClick()
            End Using
            Assert.Equal({"fViewPicture: ", "fViewPicture: "}, d.Texts)
        End Using
    End Sub
End Class
