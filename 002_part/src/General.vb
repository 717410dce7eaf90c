' Twelve on/off switches, each meeting the IBooleanTweaker contract with a localized title, a null
' description and a Boolean read from and written to the Windows registry through
' RegistryTweakHelpers. None of the classes holds fields. Every read of Enabled queries the
' registry again, and every assignment writes at once, so the registry is the only state they
' share and no call order is required. Most toggles store DWORD 1 for on and 0 for off under
' HKEY_CURRENT_USER. RegistryToggleSeven and RegistryToggleTwelve work under HKEY_LOCAL_MACHINE
' and store the reverse, and RegistryToggleOne2 also touches HKEY_LOCAL_MACHINE in both branches.
' All key paths and value names come from StringTable.a calls.
Imports Microsoft.Win32

''' <summary>
''' Unlike the other toggles, assigning this one changes two places: a current-user DWORD and a
''' local-machine value that is either removed or written.
''' </summary>
Public Class RegistryToggleOne2
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            ' The title is built by a fresh Localizator.SG.Tr call on every read and is never
            ' cached; the number passed here (1803) belongs to this class alone, and the empty
            ' array supplies no arguments.
            Return Localizator.SG.Tr(StringTable.a("", 0), 1803, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            ' Returns Nothing, as every class in this file does, so any caller that shows a
            ' description must cope with a null string.
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Not cached: each read asks HasExpectedValue about a current-user value, passing 0
            ' and True, so the answer reflects whatever is in the registry at that moment,
            ' including changes made outside this class.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 5), 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' The branches are not mirror images for the local-machine value: turning off and then
            ' on leaves it deleted, while turning on and then off leaves it written.
            If value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 5), 1, RegistryValueKind.DWord)
                ' Runs after the current-user write; if this call throws, that first write is
                ' already applied and nothing here undoes it.
                RegistryTweakHelpers.DeleteRegistryValue(Registry.LocalMachine, StringTable.a("", 2), StringTable.a("", 4))
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 6), StringTable.a("", 1), 0, RegistryValueKind.DWord)
                ' ExpandString stores a REG_EXPAND_SZ value, whose environment-variable references
                ' .NET expands by default when reading; writing under HKEY_LOCAL_MACHINE generally
                ' needs administrative rights, unlike the current-user writes.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 0), StringTable.a("", 0), RegistryValueKind.ExpandString)
            End If
        End Set
    End Property

End Class

''' <summary>
''' A single-hive toggle: both branches write one DWORD under the current user, 1 for on and 0 for
''' off, and nothing under the local machine is touched.
''' </summary>
Public Class RegistryToggleTwo
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            ' From this class onward the title numbers run consecutively, 2354 here up to 2364 in
            ' RegistryToggleTwelve.
            Return Localizator.SG.Tr(StringTable.a("", 5), 2354, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Same check as the other current-user toggles: HasExpectedValue receives 0 and True,
            ' and the result is recomputed on every read.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 3), StringTable.a("", 1), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' RegistryValueKind.DWord stores the Integer 1 as a 32-bit registry number; the
                ' helper's name indicates it creates the key when it is absent.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 4), StringTable.a("", 4), 1, RegistryValueKind.DWord)
            Else
                ' Assigning False takes this branch and writes 0; a Boolean has no third state, so
                ' no assignment leaves the value untouched.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 8), StringTable.a("", 3), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleThree2
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 8), 2355, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Read goes through the same helper as the other current-user toggles, so a change to
            ' HasExpectedValue alters every toggle here at once.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 4), StringTable.a("", 2), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' One helper call per branch, so a failed write leaves the previous stored value
                ' in place rather than a half-applied change.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 3), StringTable.a("", 5), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 2), StringTable.a("", 8), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleFour2
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 3), 2356, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The Enabled getter and setter call separate helper methods, so each can be changed
            ' without affecting the other.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 0), StringTable.a("", 7), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' For example, setting Enabled = True stores DWORD 1 and setting Enabled = False
                ' stores DWORD 0 through the branch below.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 4), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 8), StringTable.a("", 7), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleFive2
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 0), 2357, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Each read opens the registry again; callers polling Enabled in a loop pay that cost
            ' on every access.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 6), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Writes only under HKEY_CURRENT_USER, so the change affects the signed-in user
                ' and normally needs no elevation.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 2), StringTable.a("", 8), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 4), StringTable.a("", 3), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleSix2
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 6), 2358, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Passes 0 and True like the other current-user toggles.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 4), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Both branches pass the same key argument, StringTable.a("", 2), and differ in
                ' the value name and the stored number, 1 here and 0 below.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 2), StringTable.a("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 2), StringTable.a("", 0), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

''' <summary>
''' Works only under HKEY_LOCAL_MACHINE and inverts the stored numbers: switching on writes 0 and
''' switching off writes 1.
''' </summary>
Public Class RegistryToggleSeven
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 4), 2359, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Unlike the current-user toggles, this read passes 1 and False to HasExpectedValue.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 8), 1, False)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' For example, Enabled = True stores DWORD 0 here, where a current-user toggle
                ' would store 1; writes under this hive generally need administrative rights.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 3), 0, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.a("", 6), StringTable.a("", 4), 1, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleEight
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 2), 2360, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Same current-user pattern: the read passes 0 and True, and the setter stores 1 or 0.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 7), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 8), StringTable.a("", 8), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 5), StringTable.a("", 7), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleNine
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 3), 2361, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Recomputed from the registry on each access, so the value a caller just assigned is
            ' only seen again if the read reflects what the setter stored.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 3), StringTable.a("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 4), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleTen
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 2), 2362, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 3), StringTable.a("", 2), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Writes DWORD 1 for on; like every setter here, it returns nothing and reports no
                ' success flag to the caller.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 4), StringTable.a("", 4), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 8), StringTable.a("", 2), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

Public Class RegistryToggleEleven
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 3), 2363, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Same read pattern: HasExpectedValue is passed 0 and True.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 0), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 4), StringTable.a("", 8), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.a("", 8), StringTable.a("", 8), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class

''' <summary>
''' Another local-machine toggle with inverted numbers, writing 0 when switched on and 1 when
''' switched off.
''' </summary>
Public Class RegistryToggleTwelve
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr(StringTable.a("", 1), 2364, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Passes 0 and False, whereas RegistryToggleSeven passes 1 and False for its
            ' local-machine check.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 7), 0, False)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Stores DWORD 0 when switched on, the inverse of the current-user toggles, and
                ' like RegistryToggleSeven generally needs administrative rights because it writes
                ' to HKEY_LOCAL_MACHINE.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.a("", 0), StringTable.a("", 2), 0, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.a("", 2), StringTable.a("", 7), 1, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
