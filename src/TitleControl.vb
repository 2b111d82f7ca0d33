''' <summary>
''' Header strip of a parameters group: a small picture and a caption.
''' </summary>
Public Class TitleControl
    Public Property Picture() As Image
        Get
            Return PictureBox1.Image
        End Get
        Set(ByVal value As Image)
            PictureBox1.Image = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal value As String)
            Label1.Text = value
        End Set
    End Property
End Class
