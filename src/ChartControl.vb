''' <summary>
''' Draws a horizontal bar chart by rebuilding a panel of ChartItemControl rows on each View call.
''' Values are scaled so the largest is 100, and entries past the first 100 are summed into one
''' extra row labelled "Другие".
''' </summary>
Public Class ChartControl
    Structure ChartItems
        Public Text As String
        Public Value As Int64
    End Structure
    Sub View(ByVal Value As List(Of ChartItems))
        ' The bars of the last view are disposed, not only taken off the panel.
        For i As Integer = FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
            FlowLayoutPanel1.Controls(i).Dispose()
        Next
        FlowLayoutPanel1.Controls.Clear()

        ' Kept as a fraction, so that many small entries still add up to a bar.
        Dim TotalValue As Double

        Dim MaxValue As Int64 = 0
        Dim MaxTextSize As Integer = 0
        ' Label1 is used to measure text: its Width is read after each assignment, and the widest
        ' sets a shared label column so the bars line up.
        For i As Integer = 0 To Value.Count - 1
            If Value(i).Value > MaxValue Then
                MaxValue = Value(i).Value
            End If
            Label1.Text = Value(i).Text
            If Label1.Width > MaxTextSize Then
                MaxTextSize = Label1.Width
            End If
        Next
        Dim iScale As Double = 0
        ' A maximum of 250 gives a scale of 0.4, so a value of 100 becomes 40. If no value is
        ' above zero, every bar scales to 0.
        If MaxValue > 0 Then
            iScale = 100 / MaxValue
        End If

        TotalValue = 0

        Dim cic As ChartItemControl
        For i As Integer = 0 To Value.Count - 1
            If i < 100 Then
                cic = New ChartItemControl
                ' TextWidth is set before Width so that the row's Resize handler places the bar
                ' after the new label width.
                cic.TextWidth = MaxTextSize
                cic.Text = Value(i).Text
                cic.Value = Value(i).Value * iScale
                cic.Width = FlowLayoutPanel1.Width - 24
                FlowLayoutPanel1.Controls.Add(cic)
            Else
                TotalValue += Value(i).Value * iScale
            End If
        Next

        If TotalValue > 0 Then
            cic = New ChartItemControl
            cic.TextWidth = MaxTextSize
            cic.Text = "Другие"
            cic.Value = TotalValue
            cic.Width = FlowLayoutPanel1.Width - 24
            FlowLayoutPanel1.Controls.Add(cic)
        End If

    End Sub


End Class
