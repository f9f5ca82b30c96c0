''' <summary>
''' Tilt, dynamometry, extensometry and survey forms: measurement import (the shared
''' CheckImportGrid/SaveImportGrid and the survey's own checks), survey limits and warnings, objects added.
''' </summary>
<Collection("database")>
Public Class EditForms2Tests
    ''' <summary>The cells of the data rows that the check coloured, as "row,column colour".</summary>
    Private Shared Function Marks(dgv As DataGridView) As String()
        ' Rows 0 and 1 are skipped, so only data rows count, and the first pasted data row is grid
        ' row 2. A cell counts as marked when its back colour is neither White nor unset. Each
        ' mark reads as row index, column index and colour name. For example, "3,2 Salmon" is the
        ' second pasted row's third column.
        Return (From r As DataGridViewRow In dgv.Rows Where r.Index > 1 From c As DataGridViewCell In r.Cells
                Where c.Style.BackColor <> Color.White AndAlso Not c.Style.BackColor.IsEmpty Select r.Index & "," & c.ColumnIndex & " " & c.Style.BackColor.Name).ToArray
    End Function

    ''' <summary>
    ''' sWhere is appended as it stands after the Area filter, so it must begin with AND. The ORDER
    ''' BY on object, time and parameter fixes the order that the expected arrays below are written
    ''' in.
    ''' </summary>
    Private Shared Function Values(a As TestArea, Optional sWhere As String = "") As String()
        Return Lines(Table("SELECT Object, DATE_FORMAT(myDate, '%m-%d %H:%i'), Parameter, ValPar FROM vSampleValue_esadmin WHERE Area = @A " & sWhere & " ORDER BY Object, myDate, Parameter;", "@A", a.Name))
    End Function

    <Fact>
    Public Sub TiltImportRejectsTheBadRowAndSavesBothObjectsAfterTheFix()
        ' The area carries the form's name. No Dialogs text may appear unless a test expects one,
        ' which is checked after each form closes.
        Using a As New TestArea("T_tilt", "fTiltEdit"), d As New Dialogs
            a.AddObject("T1") : a.AddObject("T2")
            ' The header names the object, time and two tilt parameters. In the second data row,
            ' "x" is not a number and "2,5" uses a decimal comma. That row lands in grid row 3,
            ' and its tilt value sits in column 2.
            Clipboard.SetText(Rows(LocRM.GetString("myName") & "|" & LocRM.GetString("myDateTime") & "|tilt_change_13|subsidence_irregular_13",
                                   "T1|2024-08-01 08:00|0.12|1.5", "T2|2024-08-01 08:00|x|2,5", "T2|2024-08-02 08:00|0.3|-0.7"))
            Using f As New fTiltEdit
                f.Show()
                Reveal(f.btSaveNewData)
                f.cbAuthor.SelectedItem = "Tester"
                f.btPasteNewData.PerformClick()
                f.btSaveNewData.PerformClick()
                ' Only the "x" cell is marked. The "2,5" in the same row is accepted.
                Assert.Equal({"3,2 Salmon"}, Marks(f.dgvNewData))
                ' Nothing is stored while any row is marked, so the two valid rows are not saved
                ' on their own.
                Assert.Empty(Values(a))
                ' The bad cell is fixed in the grid itself, and the next save re-checks every row.
                f.dgvNewData.Rows(3).Cells(2).Value = "0.2"
                f.btSaveNewData.PerformClick()
                ' The status label carries the success message once all rows pass.
                Assert.Equal(LocRM.GetString("sMsg5_fTiltEdit"), f.myStatusLabel.Text)
            End Using
            Assert.Empty(d.Texts)
            ' All three rows are now stored, two parameters each. The "2,5" is saved as 2.5, and
            ' the fixed cell as 0.2.
            Assert.Equal({"T1 08-01 08:00 subsidence_irregular_13 1.5", "T1 08-01 08:00 tilt_change_13 0.12", "T2 08-01 08:00 subsidence_irregular_13 2.5",
                          "T2 08-01 08:00 tilt_change_13 0.2", "T2 08-02 08:00 subsidence_irregular_13 -0.7", "T2 08-02 08:00 tilt_change_13 0.3"}, Values(a))
        End Using
    End Sub

    <Fact>
    Public Sub ImportCheckMarksUnknownObjectBadDateAndValueTypeAndSkipsStoredValues()
        Using a As New TestArea("T_extenzo", "fExtenzoEdit"), d As New Dialogs
            ' E1 already has a displacement of 1 stored at the same time as the first pasted row,
            ' which sets up the stored-value case. E2 exists with no values.
            a.Sample(a.AddObject("E1"), "2024-09-01 08:00", "displacement", "=", 1) : a.AddObject("E2")
            ' The five columns are name, time, displacement, Zero_flag and value type. Each data
            ' row after the first carries one fault: an unknown object EX, an impossible date, and
            ' value type 7.
            Clipboard.SetText(Rows(LocRM.GetString("myName") & "|" & LocRM.GetString("myDateTime") & "|displacement|Zero_flag|" & LocRM.GetString("ValueType"),
                                   "E1|2024-09-01 08:00|1.5|1|2", "EX|2024-09-01 08:00|2|0|", "E2|2024-13-45|2|0|", "E2|2024-09-02 08:00|3|0|7"))
            Using f As New fExtenzoEdit
                f.Show()
                Reveal(f.btSaveNewData)
                f.cbAuthor.SelectedItem = "Tester"
                f.btPasteNewData.PerformClick()
                f.btSaveNewData.PerformClick()
                ' The mapping works out as follows. Grid row 2, column 2 is the already-stored
                ' displacement, marked LightYellow. Row 3, column 0 is the unknown name. Row 4,
                ' column 1 is the bad date. Row 5, column 4 is the value type. The first three
                ' faults are Salmon.
                Assert.Equal({"2,2 LightYellow", "3,0 Salmon", "4,1 Salmon", "5,4 Salmon"}, Marks(f.dgvNewData))
                ' Each fault is fixed in the grid: the name is set to E2, a new date is given, and
                ' the value type becomes 1.
                f.dgvNewData.Rows(3).Cells(0).Value = "E2"
                f.dgvNewData.Rows(4).Cells(1).Value = "2024-09-03 08:00"
                f.dgvNewData.Rows(5).Cells(4).Value = "1"
                f.btSaveNewData.PerformClick()
                ' After the save, only the yellow stored-value mark remains, so a stored value is
                ' flagged but does not block the save.
                Assert.Equal({"2,2 LightYellow"}, Marks(f.dgvNewData))
            End Using
            Assert.Empty(d.Texts)
            ' E1 keeps its stored displacement of 1, not the pasted 1.5. Its pasted Zero_flag of 1
            ' is still saved. The fixed EX row is stored as E2 at 09-01.
            Assert.Equal({"E1 09-01 08:00 displacement 1", "E1 09-01 08:00 Zero_flag 1", "E2 09-01 08:00 displacement 2", "E2 09-01 08:00 Zero_flag 0",
                          "E2 09-02 08:00 displacement 3", "E2 09-02 08:00 Zero_flag 0", "E2 09-03 08:00 displacement 2", "E2 09-03 08:00 Zero_flag 0"}, Values(a))
            ' E1 has two samples at the same time: the stored one with no value type and the
            ' pasted one with type 2. E2's samples at 09-01, 09-02 and 09-03 carry the types "",
            ' "1" and "".
            Assert.Equal({"E1 ", "E1 2", "E2 ", "E2 1", "E2 "}, Lines(Table("SELECT Short_name, ValueType FROM SampleTab WHERE Area = @A ORDER BY Short_name, myDate, ValueType;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub AddedObjectsGiveTheEditedAreaOnceAfterClosing()
        Using a As New TestArea("T_dynamo", "fDynamoEdit"), d As New Dialogs
            a.OrderRow()
            ' The form is not in a Using block, because AreasEdited is read after Close.
            Dim f As New fDynamoEdit
            f.Show()
            Reveal(f.btCreate)
            For Each s In {"A1", "A2"}
                ' Both coordinates and the anchor-force limit use decimal commas. The same values
                ' are given for both names, so only the name differs.
                f.tbName.Text = s : f.tbX.Text = "10,5" : f.tbY.Text = "20" : f.tbLimitValueAnFor.Text = "150,5"
                f.btCreate.PerformClick()
            Next
            f.Close()
            ' Two objects are created, yet the area and type pair is listed only once after
            ' closing.
            Assert.Equal({a.Name & " " & a.Type}, f.AreasEdited.Select(Function(l) String.Join(" ", l)))
            Assert.Empty(d.Texts)
            ' Each object has an OrderObjects row and a limit_anfor row in Objects_data. "10,5"
            ' and "150,5" are stored as 10.5 and 150.5.
            Assert.Equal({"A1 10.5 20 limit_anfor 150.5", "A2 10.5 20 limit_anfor 150.5"},
                         Lines(Table("SELECT o.Short_name, Lon_dec, Lat_dec, Parameter, ValPar FROM Objects_pnts o JOIN OrderObjects USING (OID) JOIN Objects_data USING (OID) WHERE o.Area = @A ORDER BY o.Short_name;", "@A", a.Name)))
        End Using
    End Sub

    ''' <summary>fDynamoEdit or fExtenzoEdit, shown on its batch tab, and its paste and add buttons.</summary>
    Private Shared Function BatchForm(sForm As String, ByRef btPaste As Button, ByRef btAdd As Button) As Form
        ' The two forms are different types with same-named controls. The buttons are handed back
        ' through ByRef so one test body can drive either form.
        If sForm = "fDynamoEdit" Then
            Dim x As New fDynamoEdit : x.Show() : Reveal(x.btAddBHs) : btPaste = x.btPaste : btAdd = x.btAddBHs : Return x
        End If
        Dim y As New fExtenzoEdit : y.Show() : Reveal(y.btAddBHs) : btPaste = y.btPaste : btAdd = y.btAddBHs : Return y
    End Function

    <Theory>
    <InlineData("fDynamoEdit")>
    <InlineData("fExtenzoEdit")>
    Public Sub PastedBatchKeepsTheCommasOfTheDescriptionInTheFirstColumn(sForm As String)
        Using a As New TestArea("T_desc_" & sForm, sForm), d As New Dialogs
            a.OrderRow()
            ' The only data row's first cell is "deep, dry well". Its commas must not split it
            ' into extra columns and shift B1 and the coordinates.
            Clipboard.SetText(Rows(LocRM.GetString("Description") & "|" & LocRM.GetString("myName") & "|Longitude_X|Latitude_Y", "deep, dry well|B1|10,5|20"))
            Dim btPaste As Button = Nothing, btAdd As Button = Nothing
            Using f = BatchForm(sForm, btPaste, btAdd)
                btPaste.PerformClick()
                btAdd.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' The description keeps both commas, and the coordinate "10,5" becomes 10.5.
            Assert.Equal({"B1 10.5 20 deep, dry well"}, Lines(Table("SELECT Short_name, Lon_dec, Lat_dec, Description FROM Objects_pnts WHERE Area = @A;", "@A", a.Name)))
        End Using
    End Sub

    ''' <summary>A new edit form of that name.</summary>
    Private Shared Function NewForm(sForm As String) As Form
        ' The type is looked up by name under the esymon namespace in the assembly that holds
        ' fDynamoEdit. An unknown name yields Nothing from GetType, and CreateInstance then
        ' throws.
        Return CType(Activator.CreateInstance(GetType(fDynamoEdit).Assembly.GetType("esymon." & sForm)), Form)
    End Function

    Private Shared Function Ctl(Of T As Control)(f As Form, sName As String) As T
        ' Controls are read as non-public instance properties by name. A name with no such
        ' property makes GetProperty return Nothing, and the call throws.
        Return CType(f.GetType.GetProperty(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), T)
    End Function

    ''' <summary>A paste of one copied empty cell (columns, no row) or an empty data file leaves the grid with its selector row only, or as it was.</summary>
    <Theory>
    <InlineData("fTiltEdit", "btPasteNewData", "dgvNewData")>
    <InlineData("fTiltEdit", "btPaste", "dgvBatchBHs")>
    <InlineData("fDeformoEdit", "btPaste", "dgvBatchBHs")>
    <InlineData("fDynamoEdit", "btPaste", "dgvBatchBHs")>
    <InlineData("fDynamoEdit", "btPasteNewData", "dgvNewData")>
    <InlineData("fExtenzoEdit", "btPaste", "dgvBatchBHs")>
    <InlineData("fExtenzoEdit", "btPasteNewData", "dgvNewData")>
    <InlineData("fSeismicEdit", "btPasSeisData", "dgvSeisData")>
    <InlineData("fSurveyEdit", "btPasteNewData", "dgvNewData")>
    <InlineData("fHGEdit", "btPasHGdata", "dgvHGdata")>
    <InlineData("fHGEdit", "btPasChemData", "dgvChemData")>
    <InlineData("fSurveyEdit", "btOpenFile", "dgvNewData")>
    <InlineData("fConvergence", "btImportData", "dgvImportData")>
    Public Sub EmptyPasteOrDataFileDoesNotCrashTheImport(sForm As String, sButton As String, sGrid As String)
        ' The area name includes the form and button, so no two cases share an area.
        Using a As New TestArea("T_x2_empty_" & sForm & "_" & sButton, sForm), d As New Dialogs
            Dim sFile = IO.Path.Combine(NewDir(), "empty.txt")
            IO.File.WriteAllText(sFile, "")
            ' Buttons whose names do not start with btPas open a file. The queued path answers the
            ' file dialog with the empty file.
            If Not sButton.StartsWith("btPas") Then d.Files.Enqueue(sFile)
            ' A single line break on the clipboard is one empty copied cell: columns but no data
            ' row.
            Clipboard.SetText(vbCrLf)
            Using f = NewForm(sForm)
                f.Show()
                ' fHGEdit is waited on until its object combo is enabled, then Water is picked as
                ' the material before the import button is used.
                If sForm = "fHGEdit" Then WaitFor(Function() Ctl(Of ComboBox)(f, "cbObjectNewData").Enabled) : Ctl(Of ComboBox)(f, "cbMaterial").SelectedItem = LocRM.GetString("Water")
                Reveal(Ctl(Of Button)(f, sButton))
                Ctl(Of Button)(f, sButton).PerformClick()
                ' A paste leaves one row in the grid, the selector row, while an empty file leaves
                ' none.
                Assert.Equal(If(sButton.StartsWith("btPas"), 1, 0), Ctl(Of DataGridView)(f, sGrid).Rows.Count)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Theory>
    <InlineData("fDynamoEdit")>
    <InlineData("fExtenzoEdit")>
    <InlineData("fTiltEdit")>
    <InlineData("fSurveyEdit")>
    <InlineData("fSeismicEdit")>
    <InlineData("fDilatoEdit")>
    Public Sub TwoObjectsOfOneNameSelectedTogetherAreBothDeletedAndLogged(sForm As String)
        ' Yes = True answers the delete confirmation with yes.
        Using a As New TestArea("T_del2_" & sForm, sForm), d As New Dialogs With {.Yes = True}
            ' Two objects share the name P1, so a choice by name alone would find only one of
            ' them.
            a.AddObject("P1") : a.AddObject("P1")
            Using f = NewForm(sForm)
                f.Show()
                Reveal(Ctl(Of Button)(f, "btDelete"))
                Ctl(Of ComboBox)(f, "cbObject").SelectedItem = "P1"
                Dim dgvObject = Ctl(Of DataGridView)(f, "dgvObject")
                ' Columns 1 and 2 of dgvObject are both selected before Delete.
                dgvObject.Columns(1).Selected = True : dgvObject.Columns(2).Selected = True
                Ctl(Of Button)(f, "btDelete").PerformClick()
            End Using
            ' No object of the area is left, so both P1 rows were removed and not just the first
            ' found.
            Assert.Empty(Table("SELECT OID FROM Objects_pnts WHERE Area = @A;", "@A", a.Name).Rows)
            ' Deleted_data gets one record per deleted object.
            Assert.Equal({"P1", "P1"}, Lines(Table("SELECT Record FROM Deleted_data WHERE Area = @A;", "@A", a.Name)))
        End Using
    End Sub

    <Theory>
    <InlineData("fTiltEdit")>
    <InlineData("fSeismicEdit")>
    <InlineData("fSurveyEdit")>
    Public Sub DeletedObjectLosesTheDocumentRowsOfAFolderThatIsGoneFromTheSftpServer(sForm As String)
        Using a As New TestArea("T_x3_nodir_" & sForm, sForm), d As New Dialogs With {.Yes = True}
            ' The document row is tied to P1's OID, with a link into a folder on the server.
            Exec("INSERT INTO Documents (Doc_link, Doc_name, OID, Short_name, Area, Type) VALUES ('/T_x3_nodir/plan.pdf', 'Plan', @O, 'P1', @A, 'Plan');", "@O", a.AddObject("P1"), "@A", a.Name)
            ' The global FTP settings are saved as strings, which is why the port is restored with
            ' CInt.
            Dim sFtp = {sFTPType, sFTPLinq, CStr(iFTPPort)}
            ' The host name uses the reserved .example domain, so the document's folder cannot be
            ' found on it.
            sFTPType = "sftp" : sFTPLinq = "files.example" : iFTPPort = 22
            ' Finally restores the globals even when the form or an assertion throws, so later
            ' tests see the original settings.
            Try
                Using f = NewForm(sForm)
                    f.Show()
                    Reveal(Ctl(Of Button)(f, "btDelete"))
                    Ctl(Of ComboBox)(f, "cbObject").SelectedItem = "P1"
                    Ctl(Of DataGridView)(f, "dgvObject").Columns(1).Selected = True
                    Ctl(Of Button)(f, "btDelete").PerformClick()
                End Using
            Finally
                sFTPType = sFtp(0) : sFTPLinq = sFtp(1) : iFTPPort = CInt(sFtp(2))
            End Try
            ' The object's document rows are removed even though their folder is gone from the
            ' server.
            Assert.Empty(Table("SELECT DID FROM Documents WHERE Area = @A;", "@A", a.Name).Rows)
        End Using
    End Sub

    <Theory>
    <InlineData("fSeismicEdit")>
    <InlineData("fTiltEdit")>
    <InlineData("fDilatoEdit")>
    Public Sub PointThatTheDatabaseRefusesLeavesTheConnectionClosedForTheNext(sForm As String)
        Using a As New TestArea("T_refused_" & sForm, sForm), d As New Dialogs
            a.OrderRow()
            Using f = NewForm(sForm)
                f.Show()
                Reveal(Ctl(Of Button)(f, "btCreate"))
                ' "1,234.5" is a value the database refuses for the X coordinate.
                Ctl(Of TextBox)(f, "tbName").Text = "P1" : Ctl(Of TextBox)(f, "tbX").Text = "1,234.5" : Ctl(Of TextBox)(f, "tbY").Text = "20"
                ' fDilatoEdit also needs a serial number, warning value, RL and RL date before it
                ' will create a point.
                If sForm = "fDilatoEdit" Then Ctl(Of TextBox)(f, "tbSerialNumber").Text = "SN1" : Ctl(Of TextBox)(f, "tbWarning").Text = "5" : Ctl(Of TextBox)(f, "tbRL").Text = "100" : Ctl(Of TextBox)(f, "tbDatRL").Text = "2024-01-01"
                ' The refusal surfaces as a MySqlException out of the click itself.
                Assert.Throws(Of MySqlException)(Sub() Ctl(Of Button)(f, "btCreate").PerformClick())
                ' The same form then retries with a valid X. This only succeeds if the failed
                ' attempt left the connection usable.
                Ctl(Of TextBox)(f, "tbX").Text = "1234.5"
                Ctl(Of Button)(f, "btCreate").PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' Only the second attempt is stored, with 1234.5.
            Assert.Equal({"P1 1234.5"}, Lines(Table("SELECT Short_name, Lon_dec FROM Objects_pnts WHERE Area = @A;", "@A", a.Name)))
        End Using
    End Sub

    ''' <summary>The area's CRS label (and the value types, where the form has them) of an area whose name holds an apostrophe.</summary>
    <Theory>
    <InlineData("fDynamoEdit", "Label11")>
    <InlineData("fExtenzoEdit", "Label11")>
    <InlineData("fSeismicEdit", "Label11")>
    <InlineData("fDilatoEdit", "Label1")>
    Public Sub AreaWithAnApostropheShowsItsCrsAndValueTypes(sForm As String, sLabel As String)
        ' The apostrophe in the area name is the case under test for the queries built from it.
        Using a As New TestArea("T_apo'" & sForm, sForm), d As New Dialogs
            Using f = NewForm(sForm)
                f.Show()
                Ctl(Of ComboBox)(f, "cbArea").SelectedItem = a.Name
                ' The CRS label shows the area's system, so the lookup found the area despite the
                ' apostrophe.
                Assert.StartsWith("CRS: EPSG: 5514", Ctl(Of Label)(f, sLabel).Text)
                ' fDilatoEdit has no value-type grid, so only the other forms are checked for a
                ' bound one.
                If sForm <> "fDilatoEdit" Then Assert.NotNull(Ctl(Of DataGridView)(f, "dgvValueTypes").DataSource)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TiltBatchKeepsAnEmptyFirstCellAndDescriptionCommasInAnAreaWithAnApostrophe()
        Using a As New TestArea("T_tilt'batch", "fTiltEdit"), d As New Dialogs
            a.OrderRow()
            ' The first column "Note" is not a saved field. B1's empty first cell must not shift
            ' its row left. B1's description holds a comma, and B2's is empty.
            Clipboard.SetText(Rows("Note|" & LocRM.GetString("myName") & "|Longitude_X|Latitude_Y|" & LocRM.GetString("Description"), "|B1|10|20|north, upper", "x|B2|11|21|"))
            Using f As New fTiltEdit
                f.Show()
                ' The label is read straight after Show, so the area with the apostrophe is
                ' already loaded by then.
                Assert.StartsWith("CRS: EPSG: 5514", f.Label11.Text)
                Reveal(f.btAddBHs)
                f.btPaste.PerformClick()
                f.btAddBHs.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' B1 keeps "north, upper" whole, and B2 is stored with an empty description.
            Assert.Equal({"B1 north, upper", "B2 "}, Lines(Table("SELECT Short_name, Description FROM Objects_pnts WHERE Area = @A ORDER BY Short_name;", "@A", a.Name)))
        End Using
    End Sub

    <Theory>
    <InlineData("fTiltEdit", "limit_tilt")>
    <InlineData("fDynamoEdit", "limit_anfor")>
    <InlineData("fDeformoEdit", "deformo_depth")>
    Public Sub LoggerNameOfTwoPointsIsNotSavedOverThePreviousLoggersLimits(sForm As String, sParam As String)
        Using a As New TestArea("T_x1_log_" & sForm, sForm), d As New Dialogs
            ' The logger L1 has one limit row of value 5 under the form's own parameter.
            Exec("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@O, 'L1', @A, @P, '5');", "@O", a.AddObject("L1"), "@A", a.Name, "@P", sParam)
            ' The two points named P1 give a logger name that matches more than one object.
            a.AddObject("P1") : a.AddObject("P1")
            Using f = NewForm(sForm)
                f.Show()
                Reveal(Ctl(Of Button)(f, "btSaveDatalog"))
                ' L1 is selected first, so its limits are loaded into the form before P1 is
                ' picked.
                Ctl(Of ComboBox)(f, "cbObjectDatalog").SelectedItem = "L1"
                Ctl(Of ComboBox)(f, "cbObjectDatalog").SelectedItem = "P1"
                ' The save must not write L1's loaded limits onto either P1.
                Ctl(Of Button)(f, "btSaveDatalog").PerformClick()
            End Using
            ' Objects_data still holds only L1's row of 5.
            Assert.Equal({"L1 5"}, Lines(Table("SELECT Short_name, ValPar FROM Objects_data WHERE Area = @A;", "@A", a.Name)))
            ' Exactly one message, sMsg29_fBHinfo, appears, and nothing is saved.
            Assert.Equal({LocRM.GetString("sMsg29_fBHinfo")}, d.Texts)
        End Using
    End Sub

    <Theory>
    <InlineData("S2")>
    <InlineData("S2'")>
    Public Sub SurveyImportRejectsTheBadRowAndSavesUnderTheParameterNames(sObj As String)
        Using a As New TestArea("T_survey", "fSurveyEdit"), d As New Dialogs
            ' The second object's name may hold an apostrophe, and the import must still match it.
            a.AddObject("S1") : a.AddObject(sObj)
            Dim sHead = LocRM.GetString("myName") & "|" & LocRM.GetString("myDateTime") & "|X_survey|Y_survey|Z_survey|mx_survey|my_survey|mz_survey|Zero_flag"
            ' The header has seven parameters. In the third row, "300,004" uses a decimal comma
            ' and "abc" sits in Y_survey, which is grid row 4, column 3.
            Clipboard.SetText(Rows(sHead, "S1|2024-10-01 08:00|100|200|50|1|1|1|1", sObj & "|2024-10-01 08:00|300|400|60|1|1|1|1", sObj & "|2024-10-02 08:00|300,004|abc|60|1|1|1|0"))
            Using f As New fSurveyEdit
                f.Show()
                Reveal(f.btSaveNewData)
                f.cbAuthor.SelectedItem = "Tester"
                f.btPasteNewData.PerformClick()
                f.btSaveNewData.PerformClick()
                ' Only the text cell is marked, in Yellow, and "300,004" passes.
                Assert.Equal({"4,3 Yellow"}, Marks(f.dgvNewData))
                Assert.Empty(Values(a))
                ' The bad Y cell is fixed in the grid before the next save.
                f.dgvNewData.Rows(4).Cells(3).Value = "400"
                f.btSaveNewData.PerformClick()
                f.btSaveNewData.PerformClick()   ' the stored values are marked and not saved twice
                ' Two saves still leave one area and type pair after Distinct.
                Assert.Equal({a.Name & " " & a.Type}, f.AreasEdited.Select(Function(l) String.Join(" ", l)).Distinct)
            End Using
            ' Exactly one dialog text, sMsg26_fConvergence, is shown across the two saves.
            Assert.Equal({LocRM.GetString("sMsg26_fConvergence")}, d.Texts)
            ' "300,004" is stored as 300.004. Each row's Zero_flag is kept as pasted.
            Assert.Equal({"S1 10-01 08:00 X_survey 100", "S1 10-01 08:00 Zero_flag 1", sObj & " 10-01 08:00 X_survey 300", sObj & " 10-01 08:00 Zero_flag 1",
                          sObj & " 10-02 08:00 X_survey 300.004", sObj & " 10-02 08:00 Zero_flag 0"}, Values(a, "AND Parameter IN ('X_survey', 'Zero_flag')"))
            ' There are 3 rows of 7 parameters each, giving 21 values, so the repeat save added
            ' none.
            Assert.Equal(21, Values(a).Length)
        End Using
    End Sub

    ''' <summary>Only the two rows of S1 at one time are marked, whether the date-time column comes first or second.</summary>
    <Theory>
    <InlineData("{0}|{1}")>
    <InlineData("{1}|{0}")>
    Public Sub SurveyCheckMarksTheRowsOfOneObjectAtOneTime(sOrder As String)
        Using a As New TestArea("T_svdup", "fSurveyEdit"), d As New Dialogs
            a.AddObject("S1") : a.AddObject("S2")
            ' sOrder swaps where the name and the time go, and the rest of each row stays the
            ' same.
            Dim sRow = Function(sObj As String) String.Format(sOrder, sObj, "2024-10-01 08:00") & "|100|200|50|1|1|1|1"
            ' The header is formatted with the same order as the rows, so the columns line up in
            ' both cases.
            Clipboard.SetText(Rows(String.Format(sOrder, LocRM.GetString("myName"), LocRM.GetString("myDateTime")) & "|X_survey|Y_survey|Z_survey|mx_survey|my_survey|mz_survey|Zero_flag",
                                   sRow("S1"), sRow("S1"), sRow("S2")))
            Using f As New fSurveyEdit
                f.Show()
                Reveal(f.btCheckNewData)
                f.cbAuthor.SelectedItem = "Tester"
                f.btPasteNewData.PerformClick()
                f.btCheckNewData.PerformClick()
                ' Grid rows 2 and 3, the two S1 rows, are marked in their name and time cells.
                ' Those are columns 0 and 1 in either order. The S2 row in grid row 4 is not
                ' marked.
                Assert.Equal({"2,0 OrangeRed", "2,1 OrangeRed", "3,0 OrangeRed", "3,1 OrangeRed"}, Marks(f.dgvNewData))
            End Using
            ' The check shows sMsg25_fConvergence once.
            Assert.Equal({LocRM.GetString("sMsg25_fConvergence")}, d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SurveyNewPointWithTwoZeroMeasurementsIsAddedOnce()
        Using a As New TestArea("T_svnew", "fSurveyEdit"), d As New Dialogs
            ' N1 does not exist yet. Both rows carry Zero_flag 1, so both are zero measurements of
            ' a new point.
            Clipboard.SetText(Rows(LocRM.GetString("myName") & "|" & LocRM.GetString("myDateTime") & "|X_survey|Y_survey|Z_survey|mx_survey|my_survey|mz_survey|Zero_flag",
                                   "N1|2024-10-01 08:00|100|200|50|1|1|1|1", "N1|2024-10-02 08:00|101|201|51|1|1|1|1"))
            Using f As New fSurveyEdit
                f.Show()
                Reveal(f.btSaveNewData)
                f.cbAuthor.SelectedItem = "Tester"
                f.btPasteNewData.PerformClick()
                f.btSaveNewData.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' The query reads as follows. COUNT(DISTINCT OOID) = 1 means one order row for N1. Lat
            ' and Lon come from the first row's Y 200 and X 100. The RL is its Z of 50, dated
            ' 10-01.
            Assert.Equal({"N1 200 100 1 10-01 08:00 50"}, Lines(Table("SELECT o.Short_name, Lat_dec, Lon_dec, COUNT(DISTINCT OOID), DATE_FORMAT(r.myDate, '%m-%d %H:%i'), RL FROM Objects_pnts o JOIN OrderObjects USING (OID) JOIN ObjectsRL r USING (OID) WHERE o.Area = @A GROUP BY o.OID;", "@A", a.Name)))
            ' Both rows' Zero_flag values are still stored, even though the point is created only
            ' once.
            Assert.Equal({"N1 10-01 08:00 Zero_flag 1", "N1 10-02 08:00 Zero_flag 1"}, Values(a, "AND Parameter = 'Zero_flag'"))
        End Using
    End Sub

    <Fact>
    Public Sub SurveyLimitsAreInsertedAndDeletedAndTheWarningShowsTheDisplacementOverTheLimit()
        Using a As New TestArea("T_svlimit", "fSurveyEdit"), d As New Dialogs
            Dim o1 = a.AddObject("S1"), o2 = a.AddObject("S2")
            ' Only S1 starts with a displacement limit, a Max of 5.
            Exec("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (29, 'displacement', @O, 'S1', @A, @T, 5);", "@O", o1, "@A", a.Name, "@T", a.Type)
            ' Zero measurements (Zero_flag 1) and a later one: S2 moved 3 mm in X and 4 mm in Y, 5 mm in all.
            For Each m In {({o1, "2024-10-01", 100, 200, 50, 1}), ({o1, "2024-10-05", 100.01, 200, 50, 0}), ({o2, "2024-10-01", 300, 400, 60, 1}), ({o2, "2024-10-05", 300.003, 400.004, 60, 0})}
                ' Each array holds the object, date, X, Y, Z and Zero_flag. a.Sample returns the
                ' SID that the four values are attached to.
                Dim iSID = a.Sample(CInt(m(0)), CStr(m(1)))
                For Each p In {({"X_survey", m(2)}), ({"Y_survey", m(3)}), ({"Z_survey", m(4)}), ({"Zero_flag", m(5)})}
                    Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, @P, '=', @V);", "@S", iSID, "@P", p(0), "@V", p(1))
                Next
            Next
            ' On 9 October only X and Y of S2 were measured: Δp comes from them and Δh stays empty.
            Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'X_survey', '=', 300.003), (@S, 'Y_survey', '=', 400.004);", "@S", a.Sample(o2, "2024-10-09"))
            Using f As New fSurveyEdit
                f.Show()
                Reveal(f.btSaveDatalog)
                For Each r As DataGridViewRow In f.dgvLimits.Rows
                    ' Clearing S1's Max to DBNull should remove its limit row. S2 gets a Max of 4.
                    r.Cells("Max").Value = If(CStr(r.Cells("Short_name").Value) = "S1", CObj(DBNull.Value), 4)
                Next
                f.btSaveDatalog.PerformClick()
            End Using
            ' After the save, S2's new limit of 4 is the area's only limit.
            Assert.Equal({"S2 displacement " & a.Type & " 4"}, Lines(Table("SELECT Short_name, Param_name, Limit_type, Max FROM ParamObjectLimit WHERE Area = @A;", "@A", a.Name)))
            ' A second survey type with an object: the warning is for the type passed in.
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, 'T_svlimit_b', 'fSurveyEdit', 'fSurveyEdit'); INSERT INTO Objects_pnts (Short_name, Area, Type) VALUES ('B1', @A, 'T_svlimit_b');", "@A", a.Name)
            Using w As New fWarningSurvey(a.Name, a.Type)
                w.Show()
                ' The wait is for rows to appear and for column 3's header to change from the raw
                ' "Delta_p".
                WaitFor(Function() w.dgvWarning.Rows.Count > 0 AndAlso w.dgvWarning.Columns(3).HeaderText <> "Delta_p")
                Dim r = w.dgvWarning.Rows(0)
                ' Cell 3 holds S2's displacement of 5, the 3-4-5 case. Cell 7 holds its limit of
                ' 4.
                Assert.Equal({"S2", "5", "4"}, {r.Cells(0).Value, r.Cells(3).Value, r.Cells(7).Value}.Select(Function(o) CStr(o)))
                ' A displacement of 5 is over the limit of 4, so the cell is red.
                Assert.Equal(Color.Red, r.Cells(3).Style.BackColor)
                ' Cell 5 is NaN rather than a number, since no height was measured on 9 October.
                Assert.True(Double.IsNaN(CDbl(r.Cells(5).Value)))
                ' S1 is listed in dgvSurveyMissing.
                Assert.Equal("S1", w.dgvSurveyMissing.Rows(0).Cells(1).Value)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ExtensometerLimitsAreSetChangedAndClearedAndTheWarningListsThePointsAgainstThem()
        Using a As New TestArea("T_extlim", "fExtenzoEdit"), d As New Dialogs
            ' Every point has a zero displacement of 10 on 03-01 and a later value on 03-10. The
            ' later values are 13, 11.5 and 10.
            For Each p In {({"X1", 13}), ({"X2", 11.5}), ({"X3", 10})}
                Dim o = a.AddObject(p(0))
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'displacement', '=', 10);", "@S", a.Sample(o, "2024-03-01", "Zero_flag", "=", 1))
                Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, 'displacement', '=', @V);", "@S", a.Sample(o, "2024-03-10", "Zero_flag", "=", 0), "@V", p(1))
            Next
            Using f As New fExtenzoEdit
                f.Show()
                Reveal(f.btSaveDatalog)
                ' The first save sets Max to 2, 1.2 and 0.4. The second raises X1 to 2.5 and
                ' clears X3.
                For Each m In {({"2", "1.2", "0.4"}), ({"2.5", "1.2", ""})}   ' then X1 changed and X3 cleared
                    For i = 0 To 2 : f.dgvLimits.Rows(i).Cells("Max").Value = m(i) : Next
                    f.btSaveDatalog.PerformClick()
                    ' The wait lasts until X3's LID is empty exactly when its Max was cleared,
                    ' which means the grid has reloaded after the save.
                    WaitFor(Function() IsDBNull(f.dgvLimits.Rows(2).Cells("LID").Value) = (m(2) = ""))
                Next
            End Using
            ' X3's limit row is gone, and X1 holds the changed value.
            Assert.Equal({"X1 2.5", "X2 1.2"}, Lines(Table("SELECT Short_name, Max FROM ParamObjectLimit WHERE Area = @A ORDER BY Short_name;", "@A", a.Name)))
            Using w As New fWarningExtenzo(a.Name, a.Type)
                w.Show()
                ' Filling dgvTop10 is taken as the sign that the warning has finished loading.
                Assert.True(WaitFor(Function() w.dgvTop10.DataSource IsNot Nothing))
                ' Every point is listed with its limit in column 4, and X3 shows none.
                Assert.Equal({"X1 2.5", "X2 1.2", "X3 "}, w.dgvWarning.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(4).Value))
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SurveyWarningOfATypeWithoutLimitsClosesWithNoLimitsAndStartsNoCalculation()
        Using a As New TestArea("T_svnolim", "fSurveyEdit"), d As New Dialogs
            a.AddObject("S1")
            ' As fSurveyEdit's View warnings opens it. Under Mono a form closed in Load is still shown.
            Using w As New fWarningSurvey(a.Name, a.Type, Nothing)
                w.ShowDialog()
                ' Without limits, ErrorMessage is set to "No Limits".
                Assert.Equal("No Limits", w.ErrorMessage)
                ' No calculation thread was started on the closed form.
                Assert.Null(GetType(fWarningSurvey).GetField("thCalc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SurveyWarningOfAnAreaWhoseLanguageLacksTheSurveyParametersSaysSoAndCloses()
        Using a As New TestArea("T_svlang_h2", "fSurveyEdit"), d As New Dialogs
            a.AddObject("S1")
            Using l As New LanguageWithoutDisplacement(a.Name), e As New LoadErrors
                Using w As New fWarningSurvey(a.Name, a.Type, Nothing)
                    w.ShowDialog()
                End Using
                ' The message is expected with a full stop after the resource text.
                Assert.Contains(LocRM.GetString("sMsg2_fSurveyEdit") & ".", d.Texts)
                ' LoadErrors records no errors while the form opens and closes.
                Assert.Empty(e.Errors)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SurveyViewWarningsOfATypeWithoutLimitsSaysNoLimitsFound()
        Using a As New TestArea("T_svnomsg", "fSurveyEdit"), d As New Dialogs
            a.AddObject("S1")
            Using f As New fSurveyEdit
                f.Show()
                Reveal(f.btViewWarn)
                ' The form has no limits for this type, so View warnings reports that instead of a
                ' warning list.
                f.btViewWarn.PerformClick()
            End Using
            ' sMsg5_fOverLimit is among the texts shown.
            Assert.Contains(LocRM.GetString("sMsg5_fOverLimit"), d.Texts)
        End Using
    End Sub
End Class
