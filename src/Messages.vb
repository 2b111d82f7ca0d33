''' <summary>
''' Message boxes shown to the user.
''' </summary>
Public Class Messages
    ''' <summary>
    ''' Shows the error text; the details (for example a stack trace) go to the trace output.
    ''' </summary>
    Public Shared Sub ErrorMessage(ByVal Title As String, ByVal Text As String, ByVal Details As String)
        Trace.WriteLine(Details)
        MessageBox.Show(Text, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class
