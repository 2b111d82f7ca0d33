' Stand-in for ISA Server's FPCLib root object (FPC, created as FPCClass) and its Arrays collection.
' Each array is a folder under the data root: the FPCLIB_DATA environment variable, or ~/.fpclib.
Namespace FPCLib

    Public Class FPC
        Private _Arrays As New FPCArrays

        Public ReadOnly Property Arrays As FPCArrays
            Get
                Return _Arrays
            End Get
        End Property

        ''' <summary>
        ''' The array of this machine, named Environment.MachineName; its folder is created if absent.
        ''' </summary>
        Public Function GetContainingArray() As FPCArray
            Dim folder As String = IO.Path.Combine(FPCArrays.DataRoot(), Environment.MachineName)
            IO.Directory.CreateDirectory(folder)
            Return New FPCArray(Environment.MachineName, folder)
        End Function
    End Class

    Public Class FPCClass
        Inherits FPC
    End Class

    Public Class FPCArrays

        ''' <summary>
        ''' Read each time an array is opened, so a change of FPCLIB_DATA takes effect at once.
        ''' </summary>
        Friend Shared Function DataRoot() As String
            Dim root As String = Environment.GetEnvironmentVariable("FPCLIB_DATA")
            If String.IsNullOrEmpty(root) Then
                root = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fpclib")
            End If
            Return root
        End Function

        ''' <summary>
        ''' The user name, domain and password are not checked.
        ''' </summary>
        Public Function Connect(ByVal ArrayName As String, ByVal UserName As String, ByVal Domain As String, ByVal Password As String) As FPCArray
            Dim folder As String = IO.Path.Combine(DataRoot(), ArrayName)
            If Not IO.Directory.Exists(folder) Then
                Throw New Exception("FPCLib: there is no array named '" & ArrayName & "' (folder " & folder & " does not exist).")
            End If
            Return New FPCArray(ArrayName, folder)
        End Function

        Public Sub Disconnect(ByVal arr As FPCArray)
        End Sub
    End Class

End Namespace
