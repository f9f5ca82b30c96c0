Imports System.Globalization

''' <summary>
''' The shared helpers of PublicSubsFcsVars that the import and edit forms rest on.
''' </summary>
<Collection("database")>
Public Class HelperRulesTests
    <Theory>
    <InlineData("en-US", "2.5", 2.5)>
    <InlineData("cs-CZ", "2.5", 2.5)>
    <InlineData("cs-CZ", "2,5", 2.5)>
    <InlineData("en-US", "2,5", 2.5)>
    <InlineData("en-US", "2.5x", Nothing)>
    <InlineData("en-US", Nothing, Nothing)>
    Public Sub NumberFromTextTakesBothDecimalSeparators(sCulture As String, sText As String, dExpected As Double?)
        ' The culture is saved before it is changed and restored in the Finally, so a failed
        ' assertion cannot leave the thread in another culture for the later tests of the same
        ' collection.
        Dim ci = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(sCulture)
            ' Both separators are read as the decimal point whatever the culture: "2,5" gives 2.5
            ' under en-US as under cs-CZ. Trailing text such as "2.5x" and a Nothing input both
            ' give Nothing instead of throwing.
            Assert.Equal(dExpected, GetNumberFromString_NoTry(sText))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ci
        End Try
    End Sub

    <Fact>
    Public Sub PasteClipboardKeepsTheRowsOfTheFirstLinesWidth()
        UseStrings()
        ' The first line has two cells, so the table gets two columns. The line "3" has a single
        ' cell and is dropped. The line that starts with a tab keeps its empty first cell, which
        ' is the leading space in " 2".
        Clipboard.SetText("A" & vbTab & "B" & vbCrLf & vbTab & "2" & vbCrLf & "3" & vbCrLf & "4" & vbTab & "5" & vbCrLf)
        Dim dt = PasteClipboard()
        Assert.Equal({"Column0", "Column1"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal({"A B", " 2", "4 5"}, Lines(dt))
        Clipboard.Clear()
        ' With an empty clipboard PasteClipboard returns Nothing, not an empty table.
        Assert.Null(PasteClipboard())
    End Sub

    <Fact>
    Public Sub CheckBatchGridMarksEachBadCell()
        Using a As New TestArea("T_batch"), d As New Dialogs, f As New Form, g As New DataGridView With {.AllowUserToAddRows = False}
            a.AddObject("Old1")
            f.Controls.Add(g) : f.Show()
            Dim sName = LocRM.GetString("myName")
            Dim sCols = {sName, "Longitude_X", "Latitude_Y", "Depth", "Date"}
            Dim dt As New DataTable
            For Each s In sCols : dt.Columns.Add(s) : Next
            For Each r In {sCols, ({"New1", "10.5", "50", "3", "2024-01-01"}), ({"a/b", "x", "50", "", ""}), ({"SELECT", "1", "", "y", "no date"}),
                           ({"new1", "1", "2", "", ""}), ({"Old1", "1", "2", "", ""})}
                dt.Rows.Add(r)
            Next
            FillBatchGrid(g, dt, {LocRM.GetString("sLbl13_fASCIIDataImportOption")}.Concat(sCols).ToArray)
            ' This first check fails without showing a message, since at the end d.Texts holds
            ' only the two messages of the later calls.
            Assert.False(CheckBatchGrid(g, a.Name, a.Type, "t", {}, {"Depth"}, {"Date"}))
            Dim lMarks = From r In g.Rows.Cast(Of DataGridViewRow) From c In r.Cells.Cast(Of DataGridViewCell)
                         Where c.Style.BackColor = Color.Salmon Select $"{r.Index}{c.ColumnIndex} {c.ToolTipText}"
            ' Each mark is the row index and the column index, a space, then a resource key whose
            ' text must be the cell's tooltip. In row 3, the "a/b" line, the name and the
            ' non-numeric "x" are marked while its empty depth and date are not. Row 4 marks the
            ' empty latitude, the "y" depth and the "no date" date. Rows 5 and 6 mark "new1",
            ' which differs from "New1" only in case, and "Old1", which the area already holds.
            Dim sExpected = {"30 sMsg6_fAdd_Object", "31 sMsg26_fInklinoEdit", "40 sMsg4_fAdd_Object", "42 sMsg8_fAdd_Object", "43 sMsg26_fInklinoEdit",
                             "44 sMsg8_fBHinfo", "50 sMsg12_fAdd_Object", "60 sMsg13_fAdd_Object"}
            Assert.Equal(sExpected.Select(Function(s) s.Substring(0, 3) & LocRM.GetString(s.Substring(3))), lMarks)
            ' Missing area and a meaning chosen twice stop the check with a message.
            Assert.False(CheckBatchGrid(g, Nothing, a.Type, "t", {}, {}, {}))
            ' Row 0 holds the meaning chosen for each column. Giving column 3 the meaning
            ' Longitude_X, which column 1 already has, makes the meaning chosen twice.
            g.Rows(0).Cells(3).Value = "Longitude_X"
            Assert.False(CheckBatchGrid(g, a.Name, a.Type, "t", {}, {}, {}))
            Assert.Equal({LocRM.GetString("sLbl2_fAdd_TypMon") & ".", LocRM.GetString("sMsg2_fInklinoEdit")}, d.Texts)
        End Using
    End Sub
End Class
