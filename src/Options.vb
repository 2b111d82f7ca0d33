' Saves and reads the ISA server name under a vendor key in HKEY_CURRENT_USER\Software, creating
' the keys on save and returning empty options when reading fails.
Imports Microsoft.Win32

Public Class Options
    Public Sub Save(ByVal opt As Opts)
        Dim regSoftware As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ' CreateSubKey opens the key when it exists and creates it otherwise, which needs Software
        ' opened for writing.
        Dim regVendor As RegistryKey = regSoftware.CreateSubKey("SeltaZo")
        Dim regISA As RegistryKey = regVendor.CreateSubKey("ISAStats")
        ' The keys are closed even when SetValue throws, as it does on a server name of Nothing.
        Try
            regISA.SetValue("ISAServer", opt.ISAServer)
        Finally
            regISA.Close()
            regVendor.Close()
            regSoftware.Close()
        End Try
    End Sub

    'Structure Options
    Structure Opts
        Dim ISAServer As String
    End Structure

    Public Function Read() As Opts
        Dim opt As New Opts
        ' Any failure, such as a missing key making OpenSubKey return Nothing, is swallowed, and
        ' opt comes back with ISAServer set to Nothing.
        Try
            Dim regSoftware As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
            Dim regVendor As RegistryKey = regSoftware.OpenSubKey("SeltaZo")
            Dim regISA As RegistryKey = regVendor.OpenSubKey("ISAStats")
            ' A missing value yields Nothing from GetValue and from CStr, without an error.
            opt.ISAServer = CStr(regISA.GetValue("ISAServer"))
            regISA.Close()
            regVendor.Close()
            regSoftware.Close()
        Catch

        End Try
        Return opt
    End Function
End Class
