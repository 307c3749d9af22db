''' <summary>
''' Checks that ListViewColumnSorter compares items by the text of the chosen column, honouring the
''' Order setting.
''' </summary>
Public Class ListViewColumnSorterTests

    <Fact>
    Public Sub SortsByColumnTextAscendingDescendingOrNot()
        Dim ten As New ListViewItem({"a", "10"})
        Dim nine As New ListViewItem({"b", "9"})
        Dim sorter As New ListViewColumnSorter
        sorter.SortColumn = 1

        ' Until Order is set, the sorter reports these two items as equal.
        Assert.Equal(0, sorter.Compare(ten, nine))
        sorter.Order = SortOrder.Ascending
        ' The column is compared as text, so "10" comes before "9" because "1" sorts before "9".
        Assert.True(sorter.Compare(ten, nine) < 0)
        sorter.Order = SortOrder.Descending
        Assert.True(sorter.Compare(ten, nine) > 0)
        sorter.SortColumn = 0
        ' Order is still Descending here, so "B" ranking first means "B" sorts after "a" in
        ' ascending order.
        Assert.True(sorter.Compare(New ListViewItem("B"), New ListViewItem("a")) < 0)
    End Sub

End Class
