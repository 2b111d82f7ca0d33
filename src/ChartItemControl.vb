''' <summary>
''' Shows one chart row: a label TextWidth pixels wide followed by a PictureBox, in which a bar is
''' painted whose length treats Value as a percent of the box width. Resize fixes the row height at
''' 18 and fits the bar area beside the label.
''' </summary>
Public Class ChartItemControl

    Private _Width As Integer

    Public Overrides Property Text() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal value As String)
            Label1.Text = value
        End Set
    End Property

    Public Property Value() As Integer
        Get
            Return _Width
        End Get
        Set(ByVal value As Integer)
            _Width = value
        End Set
    End Property

    Public Property TextWidth() As Integer
        Get
            Return Label1.Width
        End Get
        Set(ByVal value As Integer)
            Label1.Width = value
        End Set
    End Property


    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim rec As Rectangle
        ' A 200-pixel box with Value 40 gives 2 * 40 - 1 = 79 pixels, and results at or below zero
        ' are raised to 1 so a sliver still shows.
        Dim W As Integer = PictureBox1.Width / 100 * _Width - 1
        If W <= 0 Then
            W = 1
        End If
        rec.X = 0
        rec.Y = 0
        rec.Width = W
        rec.Height = PictureBox1.Height - 1
        e.Graphics.FillRectangle(Brushes.Blue, rec)
        e.Graphics.DrawRectangle(Pens.White, rec)
    End Sub

    Private Sub ChartItemControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Height = 18
        PictureBox1.Left = Label1.Width
        PictureBox1.Width = Me.Width - Label1.Width
    End Sub

End Class
