' Reads and writes registry-backed settings and exposes a set of on/off toggles built on
' RegistryTweakHelpers. ConfigurationStore loads six strings from LocalMachine, turning one of
' them into an image path, saves six strings, then notifies the shell, and can reset by running a
' hidden process. Each tweaker implements INT.IBooleanTweaker: Title and Description come from
' Localizator.SG.Tr, Enabled's getter derives state from a registry value or a file's existence,
' and its setter writes a value, deletes a key tree or runs a process. Every key, value name and
' command comes from StringTable.a, and no class keeps state between calls.
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System.IO
Imports System.Runtime.InteropServices
Imports INT = Interfaces

Public Class ConfigurationStore

	''' <summary>
	''' Each output is read with a default of Nothing, so a missing value comes back as Nothing.
	''' DirectCast to String throws InvalidCastException if the stored value is not a string.
	''' </summary>
	Public Sub LoadPaths(<Out()> ByRef value1 As String, <Out()> ByRef value2 As String, <Out()> ByRef imagePath As String, <Out()> ByRef value3 As String, <Out()> ByRef value4 As String, <Out()> ByRef value5 As String, <Out()> ByRef image As System.Drawing.Image)
		value1 = DirectCast(RegistryTweakHelpers.ReadValue(LocalMachine, StringTable.a("", 1), StringTable.a("", 6), Nothing), String)
		value2 = DirectCast(RegistryTweakHelpers.ReadValue(LocalMachine, StringTable.a("", 7), StringTable.a("", 5), Nothing), String)
		imagePath = DirectCast(RegistryTweakHelpers.ReadValue(LocalMachine, StringTable.a("", 4), StringTable.a("", 2), Nothing), String)
		value3 = DirectCast(RegistryTweakHelpers.ReadValue(LocalMachine, StringTable.a("", 1), StringTable.a("", 0), Nothing), String)
		value4 = DirectCast(RegistryTweakHelpers.ReadValue(LocalMachine, StringTable.a("", 4), StringTable.a("", 8), Nothing), String)
		value5 = DirectCast(RegistryTweakHelpers.ReadValue(LocalMachine, StringTable.a("", 8), StringTable.a("", 7), Nothing), String)

		' Cleared before the Try so the caller gets Nothing when the path is empty or when
		' FromFile raises ArgumentException. Image.FromFile keeps the file open until the returned
		' image is disposed, and disposing it is left to the caller.
		image = Nothing
		' ArgumentException is swallowed and leaves image as Nothing. Any other exception, such as
		' FileNotFoundException or the OutOfMemoryException GDI+ raises for an unrecognised
		' format, is logged through Logger.b and rethrown by Throw with its stack trace kept.
		Try
			If Not String.IsNullOrEmpty(imagePath) Then
				image = System.Drawing.Image.FromFile(imagePath)
			End If
		Catch ex As ArgumentException
		Catch ex As Exception
			Logger.b(ex)
			Throw
		End Try
	End Sub

	''' <summary>
	''' Every value is stored as REG_SZ, and missing keys are created on the way.
	''' NotifyAssociationChanged runs once, after all six writes, rather than after each one.
	''' </summary>
	Public Sub SavePaths(ByVal value1 As String, ByVal value2 As String, ByVal imagePath As String, ByVal value3 As String, ByVal value4 As String, ByVal value5 As String)
		RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 2), StringTable.a("", 5), value1, RegistryValueKind.String)
		RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 5), StringTable.a("", 8), value2, RegistryValueKind.String)
		RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 0), StringTable.a("", 6), imagePath, RegistryValueKind.String)
		RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 3), StringTable.a("", 5), value3, RegistryValueKind.String)
		RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 6), StringTable.a("", 4), value4, RegistryValueKind.String)
		RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 8), StringTable.a("", 3), value5, RegistryValueKind.String)
		ShellNotifier.NotifyAssociationChanged()
	End Sub

	''' <summary>
	''' Resets only by launching a hidden process. The registry is not touched here and no shell
	''' notification is sent.
	''' </summary>
	Public Sub ResetPaths()
		RegistryTweakHelpers.RunHiddenProcess(StringTable.a("", 8))
	End Sub

End Class

''' <exclude />
Public Class ClassesRootStringTweaker
	Implements INT.IBooleanTweaker

	Public ReadOnly Property Title() As String Implements INT.IBooleanTweaker.Name
		Get
			Return Localizator.SG.Tr(StringTable.a("", 4), 2286)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements INT.IBooleanTweaker.Description
		Get
			Return Localizator.SG.Tr(StringTable.a("", 5), 2287)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements INT.IBooleanTweaker.Value
		Get
			' Compares the key's default value (empty value name) with a table string. A missing
			' value falls back to 0, which Convert.ToString turns into "0" before the comparison.
			Return StringTable.a("", 8) = Convert.ToString(RegistryTweakHelpers.ReadValue(ClassesRoot, StringTable.a("", 7), "", 0))
		End Get

		Set(ByVal value As Boolean)

			' Enabling writes the default value as a string. Disabling removes the whole key tree
			' instead of clearing the value, so a later read finds it missing.
			If value Then

				RegistryTweakHelpers.SetValueCreatingKey(ClassesRoot, StringTable.a("", 8), "", StringTable.a("", 4), RegistryValueKind.String)

			Else

				RegistryTweakHelpers.DeleteKeyTree(ClassesRoot, StringTable.a("", 2))

			End If

		End Set

	End Property

End Class

''' <exclude />
Public Class CurrentUserDwordTweaker
	Implements INT.IBooleanTweaker

	Public ReadOnly Property Title() As String Implements INT.IBooleanTweaker.Name
		Get
			Return Localizator.SG.Tr(StringTable.a("", 8), 2288)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements INT.IBooleanTweaker.Description
		Get
			Return Localizator.SG.Tr(StringTable.a("", 8), 2289)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements INT.IBooleanTweaker.Value
		Get
			' State comes from HasExpectedValue on a CurrentUser value. The setter below writes
			' DWORD 1 to enable and 0 to disable.
			Return RegistryTweakHelpers.HasExpectedValue(CurrentUser, StringTable.a("", 2), StringTable.a("", 7), 0, True)
		End Get

		Set(ByVal value As Boolean)

			' SetValueCreatingKey creates the key if it is absent, so enabling works on a profile
			' where the key never existed.
			If value Then

				RegistryTweakHelpers.SetValueCreatingKey(CurrentUser, StringTable.a("", 6), StringTable.a("", 7), 1, RegistryValueKind.DWord)

			Else

				RegistryTweakHelpers.SetValueCreatingKey(CurrentUser, StringTable.a("", 7), StringTable.a("", 2), 0, RegistryValueKind.DWord)

			End If

		End Set

	End Property

End Class

''' <exclude />
Public Class FileExistsTweaker
	Implements INT.IBooleanTweaker

	Public ReadOnly Property Title() As String Implements INT.IBooleanTweaker.Name
		Get
			Return Localizator.SG.Tr(StringTable.a("", 0), 2290)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements INT.IBooleanTweaker.Description
		Get
			Return Localizator.SG.Tr(StringTable.a("", 2), 2291)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements INT.IBooleanTweaker.Value
		Get
			' Reports enabled while the file is absent. Environment variables are expanded only in
			' the first part of the path, and the second part is appended as it is.
			Return Not File.Exists(Environment.ExpandEnvironmentVariables(StringTable.a("", 2)) & StringTable.a("", 7))
		End Get

		Set(ByVal value As Boolean)

			' Neither branch checks the result, so Enabled changes only once the launched command
			' has created or removed the file.
			If value Then

				RegistryTweakHelpers.RunHiddenProcess(StringTable.a("", 6))

			Else

				RegistryTweakHelpers.RunHiddenProcess(StringTable.a("", 5))

			End If

		End Set

	End Property

End Class

''' <exclude />
Public Class ExplorerDwordTweaker
	Implements INT.IBooleanTweaker

	Public ReadOnly Property Title() As String Implements INT.IBooleanTweaker.Name
		Get
			Return Localizator.SG.Tr(StringTable.a("", 8), 2292)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements INT.IBooleanTweaker.Description
		Get
			Return Localizator.SG.Tr(StringTable.a("", 5), 2293)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements INT.IBooleanTweaker.Value
		Get
			' Same read pattern as CurrentUserDwordTweaker, with different key and value names.
			' Enabling stores DWORD 1 and disabling stores 0.
			Return RegistryTweakHelpers.HasExpectedValue(CurrentUser, StringTable.a("", 0), StringTable.a("", 7), 0, True)
		End Get

		Set(ByVal value As Boolean)

			If value Then

				RegistryTweakHelpers.SetValueCreatingKey(CurrentUser, StringTable.a("", 7), StringTable.a("", 1), 1, RegistryValueKind.DWord)

			Else

				RegistryTweakHelpers.SetValueCreatingKey(CurrentUser, StringTable.a("", 1), StringTable.a("", 7), 0, RegistryValueKind.DWord)

			End If

		End Set

	End Property

End Class

''' <exclude />
Public Class ClassesRootDefaultTweaker
	Implements INT.IBooleanTweaker

	Public ReadOnly Property Title() As String Implements INT.IBooleanTweaker.Name
		Get
			Return Localizator.SG.Tr(StringTable.a("", 5), 2294)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements INT.IBooleanTweaker.Description
		Get
			Return Localizator.SG.Tr(StringTable.a("", 5), 2295)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements INT.IBooleanTweaker.Value
		Get
			' A missing default value reads as "0" through the 0 fallback, so the toggle shows as
			' off unless the stored text matches the table string.
			Return StringTable.a("", 6) = Convert.ToString(RegistryTweakHelpers.ReadValue(ClassesRoot, StringTable.a("", 4), "", 0))
		End Get

		Set(ByVal value As Boolean)

			If value Then

				RegistryTweakHelpers.SetValueCreatingKey(ClassesRoot, StringTable.a("", 5), "", StringTable.a("", 8), RegistryValueKind.String)

			Else

				' Disabling deletes the key tree, and with it any subkeys beneath it.
				RegistryTweakHelpers.DeleteKeyTree(ClassesRoot, StringTable.a("", 6))

			End If

		End Set

	End Property

End Class

''' <exclude />
Public Class LocalMachineDwordTweaker
	Implements INT.IBooleanTweaker

	Public ReadOnly Property Title() As String Implements INT.IBooleanTweaker.Name
		Get
			' Title and Description both pass 2296 to Localizator.SG.Tr, at the inner and the
			' outer call alike.
			Return Localizator.SG.Tr(Localizator.SG.Tr(StringTable.a("", 1), 2296), 2296)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements INT.IBooleanTweaker.Description
		Get
			Return Localizator.SG.Tr(Localizator.SG.Tr(StringTable.a("", 2), 2296), 2296)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements INT.IBooleanTweaker.Value
		Get
			' Reads through HasExpectedValue against LocalMachine. Writing there usually needs
			' administrative rights, and a failed write surfaces as whatever SetValueCreatingKey
			' raises.
			Return RegistryTweakHelpers.HasExpectedValue(LocalMachine, StringTable.a("", 4), StringTable.a("", 3), 0, True)
		End Get

		Set(ByVal value As Boolean)

			' Enabling writes DWORD 1 and disabling writes DWORD 0, creating the key if needed.
			If value Then

				RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 6), StringTable.a("", 8), 1, RegistryValueKind.DWord)

			Else

				RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 2), StringTable.a("", 2), 0, RegistryValueKind.DWord)

			End If

		End Set

	End Property

End Class

''' <exclude />
Public Class LocalMachineFlagTweaker
	Implements INT.IBooleanTweaker

	Public ReadOnly Property Title() As String Implements INT.IBooleanTweaker.Name
		Get
			Return Localizator.SG.Tr(StringTable.a("", 6), 2297)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements INT.IBooleanTweaker.Description
		Get
			Return Localizator.SG.Tr(StringTable.a("", 1), 2298)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements INT.IBooleanTweaker.Value
		Get
			' Same LocalMachine DWORD pattern as LocalMachineDwordTweaker, with its own
			' Localizator ids, 2297 and 2298.
			Return RegistryTweakHelpers.HasExpectedValue(LocalMachine, StringTable.a("", 2), StringTable.a("", 7), 0, True)
		End Get

		Set(ByVal value As Boolean)

			' The setter writes 1 for true and 0 for false, each as RegistryValueKind.DWord.
			If value Then

				RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 0), StringTable.a("", 4), 1, RegistryValueKind.DWord)

			Else

				RegistryTweakHelpers.SetValueCreatingKey(LocalMachine, StringTable.a("", 3), StringTable.a("", 2), 0, RegistryValueKind.DWord)

			End If

		End Set

	End Property

End Class
