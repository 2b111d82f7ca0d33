''' <summary>
''' Stores and restores application settings as named values under the current user's registry key
''' Software\SeltaZo\ISAStats. These cover window bounds, report filter masks, TOP counts, sort
''' fields, monitor options and two connection strings. Save and Read use the same short value
''' names, so renaming one side breaks the round trip. Read returns a Props with First left True
''' whenever reading fails partway. Callers can use that flag to tell a first run or damaged key
''' from stored settings.
''' </summary>
Public Class Settings
	Structure Props
		''' <summary>
		''' Set by Read. It is True when the settings key could not be read to the end.
		''' </summary>
		Dim First As Boolean
		Dim Left As Integer
		Dim Top As Integer
		Dim Width As Integer
		Dim Height As Integer
		''' <summary>
		''' When True, Save leaves the stored Left, Top, Width and Height untouched, so the last
		''' normal-window bounds survive.
		''' </summary>
		Dim Maximized As Boolean
		Dim Users_UsersLike As String
		Dim Users_HostsLike As String
		Dim Users_UsersTop As Integer
		Dim Users_HostsTop As Integer
		Dim Users_HostsField As Integer
		Dim Users_UsersField As Integer
		Dim Hosts_UsersLike As String
		Dim Hosts_HostsLike As String
		Dim Hosts_UsersTop As Integer
		Dim Hosts_HostsTop As Integer
		Dim Hosts_HostsField As Integer
		Dim Hosts_UsersField As Integer
		Dim Monitor_UsersContains As String
		Dim Monitor_HostsContains As String
		Dim Monitor_MaxLines As Integer
		Dim ISAStatsConnectionString As String
		Dim ISAMSDEConnectionString As String
	End Structure

	''' <summary>
	''' Сохранить настройки в реестр
	''' </summary>
	''' <param name="prop">Настройки</param>
	''' <remarks>Сохраняются в подраздел SeltaZo\ISAStats раздела HKEY_CURRENT_USER\Software</remarks>
	Public Sub Save(ByVal prop As Props)
		' CreateSubKey opens an existing subkey or creates a missing one, so Save works on a first
		' run.
		Dim setSoftware As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
		Dim setBase As Microsoft.Win32.RegistryKey = setSoftware.CreateSubKey("SeltaZo")
		Dim setTask As Microsoft.Win32.RegistryKey = setBase.CreateSubKey("ISAStats")
		' Skipping the geometry while maximized keeps the bounds from the last time the window was
		' not maximized.
		If Not prop.Maximized Then
			setTask.SetValue("Left", prop.Left)
			setTask.SetValue("Top", prop.Top)
			setTask.SetValue("Width", prop.Width)
			setTask.SetValue("Height", prop.Height)
		End If
		' A Boolean passed to SetValue is stored as its text form. Read turns that text back into
		' a Boolean with CBool.
		setTask.SetValue("Maximized", prop.Maximized)

		' A filter that is Nothing, as after a first-run Read, is written as an empty one, since
		' SetValue rejects Nothing.
		setTask.SetValue("U_HL", If(prop.Users_HostsLike, ""))
		setTask.SetValue("U_HT", prop.Users_HostsTop)
		setTask.SetValue("U_UL", If(prop.Users_UsersLike, ""))
		setTask.SetValue("U_UT", prop.Users_UsersTop)
		setTask.SetValue("U_UF", prop.Users_UsersField)
		setTask.SetValue("U_HF", prop.Users_HostsField)

		setTask.SetValue("H_HL", If(prop.Hosts_HostsLike, ""))
		setTask.SetValue("H_HT", prop.Hosts_HostsTop)
		setTask.SetValue("H_UL", If(prop.Hosts_UsersLike, ""))
		setTask.SetValue("H_UT", prop.Hosts_UsersTop)
		setTask.SetValue("H_UF", prop.Hosts_UsersField)
		setTask.SetValue("H_HF", prop.Hosts_HostsField)

		setTask.SetValue("M_UC", If(prop.Monitor_UsersContains, ""))
		setTask.SetValue("M_HC", If(prop.Monitor_HostsContains, ""))
		setTask.SetValue("M_ML", prop.Monitor_MaxLines)

		' From here on, a failed write is skipped and the keys are still closed. A Nothing
		' connection string, which SetValue rejects, is simply not written.
		On Error Resume Next
		setTask.SetValue("CS_ISAStats", prop.ISAStatsConnectionString)
		setTask.SetValue("CS_ISAMSDE", prop.ISAMSDEConnectionString)

		setTask.Close() : setBase.Close() : setSoftware.Close() 'Сохраняем изменения реестра
		'destroy objects
		setBase = Nothing : setTask = Nothing
	End Sub

	''' <summary>
	''' Считать настройки из реестра
	''' </summary>
	''' <remarks>Settings должны быть в подразделе SeltaZo\ISAStats раздела HKEY_CURRENT_USER\Software</remarks>
	Public Function Read() As Props
		' First starts True and is cleared only once every value below has been read.
		Dim prop As New Props : prop.First = True
		Try
			Dim setSoftware As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
			' OpenSubKey returns Nothing for a missing key. The following call then throws, and
			' the Catch below swallows the exception with First still True.
			Dim setBase As Microsoft.Win32.RegistryKey = setSoftware.OpenSubKey("SeltaZo")
			Dim setTask As Microsoft.Win32.RegistryKey = setBase.OpenSubKey("ISAStats")
			' A missing single value does not throw. GetValue returns Nothing, which CInt turns
			' into 0, CBool into False and CStr into Nothing.
			prop.Left = CInt(setTask.GetValue("Left"))
			prop.Top = CInt(setTask.GetValue("Top"))
			prop.Width = CInt(setTask.GetValue("Width"))
			prop.Height = CInt(setTask.GetValue("Height"))
			prop.Maximized = CBool(setTask.GetValue("Maximized"))

			prop.Users_HostsLike = CStr(setTask.GetValue("U_HL"))
			prop.Users_HostsTop = CInt(setTask.GetValue("U_HT"))
			prop.Users_UsersLike = CStr(setTask.GetValue("U_UL"))
			prop.Users_UsersTop = CInt(setTask.GetValue("U_UT"))
			prop.Users_UsersField = CInt(setTask.GetValue("U_UF"))
			prop.Users_HostsField = CInt(setTask.GetValue("U_HF"))

			prop.Hosts_HostsLike = CStr(setTask.GetValue("H_HL"))
			prop.Hosts_HostsTop = CInt(setTask.GetValue("H_HT"))
			prop.Hosts_UsersLike = CStr(setTask.GetValue("H_UL"))
			prop.Hosts_UsersTop = CInt(setTask.GetValue("H_UT"))
			prop.Hosts_UsersField = CInt(setTask.GetValue("H_UF"))
			prop.Hosts_HostsField = CInt(setTask.GetValue("H_HF"))

			prop.Monitor_UsersContains = CStr(setTask.GetValue("M_UC"))
			prop.Monitor_HostsContains = CStr(setTask.GetValue("M_HC"))
			prop.Monitor_MaxLines = CInt(setTask.GetValue("M_ML"))

			prop.ISAStatsConnectionString = CStr(setTask.GetValue("CS_ISAStats"))
			prop.ISAMSDEConnectionString = CStr(setTask.GetValue("CS_ISAMSDE"))

			' Reached only when all reads succeeded.
			prop.First = False

			setTask.Close() : setBase.Close() : setSoftware.Close()
		Catch
		End Try

		' On failure, prop holds whatever was read before the exception, with the remaining fields
		' at their defaults.
		Return prop
	End Function
End Class
