''' <summary>
''' Checks two shared helpers without a test area. One is the list-view column comparer, which sorts
''' number, date and text columns both ways. The other is RoundValid, which rounds to a count of
''' significant digits.
''' </summary>
Public Class CoreRulesTests
    Private Shared Function Item(text As String) As ListViewItem
        Dim lvi As New ListViewItem("x")
        lvi.SubItems.Add(text)
        Return lvi
    End Function

    <Fact>
    Public Sub ListViewComparerOrdersNumbersDatesAndTextBothWays()
        Dim asc As New ListViewItemLongComparer(1, "number", SortOrder.Ascending)
        ' Column 1 is the subitem that Item adds; compared as numbers 9 comes before 10, whereas
        ' text order would put "9" after "10".
        Assert.True(asc.Compare(Item("9"), Item("10")) < 0)
        Dim desc As New ListViewItemLongComparer(1, "number", SortOrder.Descending)
        Assert.True(desc.Compare(Item("9"), Item("10")) > 0)
        Dim dates As New ListViewItemLongComparer(1, "date", SortOrder.Ascending)
        Assert.True(dates.Compare(Item(New Date(2020, 1, 2).ToString()), Item(New Date(2019, 12, 31).ToString())) > 0)
        Dim text As New ListViewItemLongComparer(1, "string", SortOrder.Ascending)
        Assert.True(text.Compare(Item("abc"), Item("abd")) < 0)
    End Sub

    <Fact>
    Public Sub RoundValidKeepsTheAskedSignificantDigits()
        Assert.Equal(12.3, RoundValid(12.345, 3))
        Assert.Equal(1200.0, RoundValid(1234.5, 2))
        Assert.Equal(1230.0, RoundValid(1234.5, 3))
        Assert.Equal(0.0012, RoundValid(0.0012345, 2))
        Assert.Equal(0.0, RoundValid(0, 3))
    End Sub

    <Fact>
    Public Sub ListViewComparerRejectsNonNumbersInNumberColumn()
        Dim asc As New ListViewItemLongComparer(1, "number", SortOrder.Ascending)
        ' The number kind takes only whole numbers, so "1.5" throws instead of sorting.
        Assert.Throws(Of FormatException)(Function() asc.Compare(Item("1.5"), Item("2")))
    End Sub
End Class
