''' <summary>
''' Checks ListViewItemComparer against rows built by Row, whose byte and percent subitems carry the
''' raw number in Tag beside the formatted text. Comparisons order rows by those numbers rather than
''' by the text. Setting ColumnIndex to the current column again reverses the order, while choosing
''' a different column starts ascending again.
''' </summary>
Public Class ListViewItemComparerTests
    Private Function Row(ByVal name As String, ByVal bytes As Long, ByVal percent As Single) As ListViewItem
        Dim item As New ListViewItem(name)
        For i As Integer = 1 To 3
            Dim s As New ListViewItem.ListViewSubItem
            s.Text = Converting.Bytes(bytes)
            s.Tag = bytes
            item.SubItems.Add(s)
        Next
        Dim p As New ListViewItem.ListViewSubItem
        p.Text = Format(percent, "0.00")
        p.Tag = percent
        item.SubItems.Add(p)
        Return item
    End Function

    <Fact>
    Public Sub ByteColumnsCompareTheRawCountsNotTheText()
        Dim c As New ListViewItemComparer
        c.ColumnIndex = 1
        ' "900" sorts after "1.00 K" as text; as counts it comes first.
        Assert.True(c.Compare(Row("a", 900, 1), Row("b", 1024, 2)) < 0)
    End Sub

    <Fact>
    Public Sub ClickingTheSameColumnAgainReversesTheOrder()
        Dim c As New ListViewItemComparer
        c.ColumnIndex = 4
        ' As text, 25.50 sorts before 3.25; as numbers it comes after.
        Assert.True(c.Compare(Row("a", 1, 25.5), Row("b", 1, 3.25)) > 0)
        c.ColumnIndex = 4
        Assert.False(c.SortAscending)
        Assert.True(c.Compare(Row("a", 1, 25.5), Row("b", 1, 3.25)) < 0)
        c.ColumnIndex = 0
        Assert.True(c.SortAscending)
        Assert.True(c.Compare(Row("alice", 1, 1), Row("bob", 1, 1)) < 0)
    End Sub
End Class
