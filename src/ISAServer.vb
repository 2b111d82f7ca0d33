' Creates and holds an FPCLib FPC root object for each instance.
Imports FPCLib

Public Class ISAServer
    Private root As FPC

    Public Sub New()
        root = New FPCLib.FPCClass
    End Sub

    Public Sub Open()

    End Sub

    Public Sub Close()

    End Sub

End Class
