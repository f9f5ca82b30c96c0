''' <summary>
''' Inclinometry: a pasted measurement set is checked, saved once and read back.
''' </summary>
<Collection("database")>
Public Class InklinoEditTests
    <Fact>
    Public Sub PastedSetDropsTheMalformedLineIsSavedOnceAndReadsBack()
        Using a As New TestArea("T_inklino", "fInklinoEdit"), d As New Dialogs
            a.AddObject("INK1", 1.0)
            ' Header, units line, two readings and a malformed line (too few cells) between them.
            Clipboard.SetText(Rows(LocRM.GetString("myName") & "|" & LocRM.GetString("myDate") & "|Depth|Cum. A|Cum. B|Inc. A|Inc. B", "-|-|m|mm|mm|mm|mm",
                                   "INK1|2024-03-01|0.5|1.1|2.1|0.1|0.2", "INK1|2024-03-01|1.5", "INK1|2024-03-01|1.0|1.3|2.3|0.3|0.4"))
            Using f As New fInklinoEdit
                f.Show()
                f.TabControl1.SelectedTab = f.tpData
                f.cbAuthor.SelectedItem = "Tester"
                f.btPasteNewData.PerformClick()
                ' All five pasted lines are still in the grid before the check, the malformed one
                ' included.
                Assert.Equal(5, f.dgvNewData.Rows.Count)
                f.btCheckNewData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg14_fInklinoEdit"), f.myStatusLabel.Text)
                f.btSaveNewData.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.myStatusLabel.Text)
                ' The same readings again are marked as stored and not saved twice.
                f.btSaveNewData.PerformClick()
                Assert.Equal(Color.LightYellow, f.dgvNewData.Rows(3).Cells(3).Style.BackColor)
            End Using
            ' The two messages come in this order: the one raised during paste, check or save,
            ' then the one raised when the second save meets readings that are already stored.
            Assert.Equal({LocRM.GetString("sMsg35_fInklinoEdit"), LocRM.GetString("sMsg9_fAdd_Object") & "."}, d.Texts)
            ' Each reading is stored as four parameter rows, CumA, CumB, IncA and IncB, at its
            ' depth. Depth 1.0 prints as "1". Depth 1.5 of the malformed line is absent, and no
            ' row appears twice after the two saves.
            Assert.Equal({"0.5 CumA 1.1", "0.5 CumB 2.1", "0.5 IncA 0.1", "0.5 IncB 0.2", "1 CumA 1.3", "1 CumB 2.3", "1 IncA 0.3", "1 IncB 0.4"},
                         Lines(Table("SELECT Depth, Parameter, ValPar FROM vSampleValue_esadmin WHERE Area = @A AND Object = 'INK1' AND myDate = '2024-03-01' AND Staff = 'Tester' ORDER BY Depth, Parameter;", "@A", a.Name)))
        End Using
    End Sub

    <Fact>
    Public Sub AreaWithAnApostropheShowsItsCrs()
        ' The apostrophe in the area name must reach the CRS lookup without an error. The empty
        ' d.Texts shows that no message was raised.
        Using a As New TestArea("T_ink'apo", "fInklinoEdit"), d As New Dialogs
            Using f As New fInklinoEdit
                f.Show()
                f.cbArea.SelectedItem = a.Name
                Assert.StartsWith("CRS: EPSG: 5514", f.Label11.Text)
            End Using
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub PastedBatchKeepsTheRowWhoseFirstCellIsEmpty()
        Using a As New TestArea("T_inkbatch", "fInklinoEdit"), d As New Dialogs
            a.OrderRow()
            ' The first data line starts with "|", so its description cell is empty. The second
            ' line's description holds a comma, which must not split the cell, since only "|"
            ' separates the cells here.
            Clipboard.SetText(Rows(String.Join("|", {LocRM.GetString("Description"), LocRM.GetString("myName"), "Longitude_X", "Latitude_Y", LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate")}),
                                   "|B1|10|20|300|2024-01-05", "north, upper|B2|11|21|301|2024-01-05"))
            Using f As New fInklinoEdit
                f.Show()
                Reveal(f.btAddBHs)
                f.btPaste.PerformClick()
                f.btAddBHs.PerformClick()
            End Using
            Assert.Empty(d.Texts)
            ' Both objects are stored, and each gets the value under the fifth header as its RL,
            ' 300 and 301.
            Assert.Equal({"B1 300", "B2 301"},
                         Lines(Table("SELECT p.Short_name, r.RL FROM Objects_pnts p JOIN ObjectsRL r ON r.OID = p.OID WHERE p.Area = @A ORDER BY p.Short_name;", "@A", a.Name)))
        End Using
    End Sub

    ''' <summary>
    ''' The check of a pasted set while a reading of the day is stored (at another depth): a column
    ''' not imported may have empty cells, and a depth with the decimal comma of the culture is read
    ''' as a number.
    ''' </summary>
    <Theory>
    <InlineData("", "Cum. A|Cum. B|Inc. A|Inc. B|Note", "0.5|1.1|2.1|0.1|0.2|")>
    <InlineData("cs-CZ", "Cum. A|Cum. B|Inc. A|Inc. B", "0,5|1,1|2,1|0,1|0,2")>
    Public Sub PastedSetPassesTheCheck(sCulture As String, sHead As String, sValues As String)
        Dim ci = Threading.Thread.CurrentThread.CurrentCulture
        Using a As New TestArea("T_inkcheck", "fInklinoEdit"), d As New Dialogs
            ' The stored reading of the day is moved to depth 1.5, so the pasted 0.5 m reading of
            ' the same object and date does not meet it.
            Exec("UPDATE SampleTab SET Depth = 1.5 WHERE SID = @S;", "@S", a.Sample(a.AddObject("INK1", 0.5), "2024-03-01", "CumA", "=", 1))
            ' The units line gets one "mm" cell per header column, so the first case's five
            ' headers give "-|-|m|mm|mm|mm|mm|mm". This keeps the units line as wide as the
            ' header.
            Clipboard.SetText(Rows(LocRM.GetString("myName") & "|" & LocRM.GetString("myDate") & "|Depth|" & sHead, "-|-|m" & String.Concat(sHead.Split("|"c).Select(Function(x) "|mm")),
                                   "INK1|2024-03-01|" & sValues))
            Try
                ' The culture is switched only for the cs-CZ case, after the clipboard text is
                ' set, and is restored in the Finally.
                If sCulture <> "" Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(sCulture)
                Using f As New fInklinoEdit
                    f.Show()
                    f.TabControl1.SelectedTab = f.tpData
                    f.cbAuthor.SelectedItem = "Tester"
                    f.btPasteNewData.PerformClick()
                    f.btCheckNewData.PerformClick()
                    Assert.Equal(LocRM.GetString("sMsg14_fInklinoEdit"), f.myStatusLabel.Text)
                End Using
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = ci
            End Try
            Assert.Equal({LocRM.GetString("sMsg35_fInklinoEdit")}, d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub BatchRowThatTheDatabaseRefusesLeavesTheConnectionClosed()
        Using a As New TestArea("T_inkbatch2", "fInklinoEdit"), d As New Dialogs
            a.OrderRow()
            ' The latitude "1,234.5" of B2 is one the database refuses. B1, sent first, stays
            ' stored.
            Clipboard.SetText(Rows(String.Join("|", {LocRM.GetString("myName"), "Longitude_X", "Latitude_Y", LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate")}),
                                   "B1|10|20|300|2024-01-05", "B2|11|1,234.5|301|2024-01-05"))
            Using f As New fInklinoEdit
                f.Show()
                Reveal(f.btAddBHs)
                f.btPaste.PerformClick()
                ' The database error reaches the test unhandled.
                Assert.ThrowsAny(Of MySqlException)(Sub() f.btAddBHs.PerformClick())
            End Using
            ' The shared connection must be closed again after the exception, or later tests would
            ' find it still open.
            Assert.Equal(ConnectionState.Closed, conn.State)
            Assert.Equal({"B1"}, Lines(Table("SELECT Short_name FROM Objects_pnts WHERE Area = @A;", "@A", a.Name)))
        End Using
    End Sub

    ''' <summary>
    ''' Saving the limits when no object has a maximum asks whether to delete the limits, and Yes
    ''' deletes the stored one; with no object at all the save just ends.
    ''' </summary>
    <Fact>
    Public Sub SavingLimitsWithoutAnyMaximumAsksAndDeletesTheLimit()
        Using a As New TestArea("T_inklimit", "fInklinoEdit"), d As New Dialogs
            ' Every Yes/No question of this test is answered Yes, so the question about deleting
            ' the limits leads to the deletion.
            d.Yes = True
            ' Before the type has an object there is nothing to save.
            Using f As New fInklinoEdit
                f.Show()
                Reveal(f.btSaveLimits)
                f.btSaveLimits.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.myStatusLabel.Text)
            End Using
            Dim iOID = a.AddObject("INK1", 1.0)
            ' A stored maximum of 5 for CumA gives the grid below a row to clear.
            Exec("INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Area, Limit_type, Max) VALUES (31, 'CumA', @O, 'INK1', @A, 'Limit', 5);", "@O", iOID, "@A", a.Name)
            Using f As New fInklinoEdit
                f.Show()
                Reveal(f.btSaveLimits)
                Assert.Equal(5.0, f.dgvLimits.Rows(1).Cells("Max").Value)
                ' Clearing the only maximum leaves no object with a maximum, which makes the save
                ' ask about deleting the limits.
                f.dgvLimits.Rows(1).Cells("Max").Value = DBNull.Value
                f.btSaveLimits.PerformClick()
                Assert.Equal(LocRM.GetString("sMsg2_fMeteo"), f.myStatusLabel.Text)
            End Using
            ' The two forms together raise the same message twice.
            Assert.Equal({LocRM.GetString("sMsg98_fHGEdit"), LocRM.GetString("sMsg98_fHGEdit")}, d.Texts)
            ' After the Yes answer no limit of the area remains.
            Assert.Empty(Table("SELECT LID FROM ParamObjectLimit WHERE Area = @A;", "@A", a.Name).Rows)
        End Using
    End Sub
End Class
