''' <summary>
''' Exposes a Boolean tweak that renames subkeys of HKEY_CLASSES_ROOT with
''' RegistryTweakHelpers.MoveKey, and takes its name and description from Localizator.SG.Tr. Setting
''' True makes two independent moves. Setting False moves R.R248 to R.R531 and then R.R531 to
''' R.R246, so the second move depends on the first having run.
''' </summary>
Public Class ClassesRootTweak
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return Localizator.SG.Tr(R.R244, 2346)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Localizator.SG.Tr(R.R245, 2347)
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Always reads back False, whatever the registry holds, so the shown state never
            ' reflects a previous Set.
            Return False
        End Get
        Set(value As Boolean)
            If value = True Then
                ' Enable:
                RegistryTweakHelpers.MoveKey(Microsoft.Win32.Registry.ClassesRoot, R.R247, R.R520)
                RegistryTweakHelpers.MoveKey(Microsoft.Win32.Registry.ClassesRoot, R.R249, R.R521)
            Else
                ' Disable:
                RegistryTweakHelpers.MoveKey(Microsoft.Win32.Registry.ClassesRoot, R.R248, R.R531)
                RegistryTweakHelpers.MoveKey(Microsoft.Win32.Registry.ClassesRoot, R.R531, R.R246)
            End If

        End Set
    End Property
End Class
