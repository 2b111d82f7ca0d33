''' <summary>
''' The bar chart: the first hundred entries get a bar each, the rest one bar together.
''' </summary>
Public Class ChartControlTests
    <Fact>
    Public Sub EntriesPastTheHundredthAddUpToOneBarAndOldBarsAreDisposed()
        Dim items As New List(Of ChartControl.ChartItems)
        For i As Integer = 0 To 109
            items.Add(New ChartControl.ChartItems With {.Text = "h" & i, .Value = If(i < 100, 1000, 4)})
        Next
        Using c As New ChartControl
            c.View(items)
            ' Ten entries of 0.4 % of the largest make a bar of 4 %.
            Assert.Equal(101, c.FlowLayoutPanel1.Controls.Count)
            Dim others As ChartItemControl = c.FlowLayoutPanel1.Controls(100)
            Assert.Equal(4, others.Value)
            c.View(items)
            Assert.True(others.IsDisposed)
        End Using
    End Sub
End Class
