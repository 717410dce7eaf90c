' Nine on/off tweaks map a Boolean onto a value under HKEY_CURRENT_USER. Each getter and setter
' assigns the shared RegistryHelper._rootKey to Registry.CurrentUser and then calls one of the
' RegistryHelper helpers, which all read that field. The assignment sits on the same line as every
' read and write because _rootKey is one Public Shared field that any other caller can repoint.
' Three storage patterns appear: a DWORD that must be 0 (HasZeroValue with SetFlagConditional), a
' DWORD that must be 1 (IsFlagSet with SetFlag), and a string that must match (ValueEquals with
' SetStringValue). Turning a tweak off deletes the value rather than writing zero or blank text.
#Region " Imports "

Imports Microsoft.Win32

#End Region

#Region " Registry Tweaks "

<Interfaces.VistaOnly>
Public Class FirstRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Disable Multimedia Keys", 2254)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Duo.w
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This reads as on only when subkey Duo.g holds a value whose name matches Duo.w
            ' without regard to case and whose data is 0. A missing key or value reads as off.
            _rootKey = Registry.CurrentUser : Return DwordFlags.HasZeroValue(True, Duo.g, Duo.w)
        End Get
        Set(ByVal value As Boolean)
            ' True writes DWORD 0 to value Duo.w under subkey Duo.w, creating the subkey if
            ' needed, and False deletes that value. The getter reads subkey Duo.g, so both sides
            ' address the same key only if Duo.g and Duo.w hold equal text.
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlagConditional(True, Duo.w, Duo.w, value)
        End Set
    End Property

End Class

Public Class SecondRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            ' This Title is Duo.w itself; it is the only one of the nine that is not passed
            ' through Localizator.SG.Tr.
            Return Duo.w
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This is on only when value Duo.g under subkey Duo.w equals 1. Absent, other or
            ' unreadable data reads as off.
            _rootKey = Registry.CurrentUser : Return DwordFlags.IsFlagSet(Duo.w, Duo.g)
        End Get
        Set(ByVal value As Boolean)
            ' True writes DWORD 1 to value Duo.w under subkey Duo.t, and False deletes it.
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlag(Duo.t, Duo.w, value)
        End Set
    End Property

End Class

Public Class ThirdRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Safety Warning When Opening Files", 2576)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This uses the zero-DWORD pattern: on means value Duo.a exists under subkey Duo.t
            ' with data 0.
            _rootKey = Registry.CurrentUser : Return DwordFlags.HasZeroValue(True, Duo.t, Duo.a)
        End Get
        Set(ByVal value As Boolean)
            ' This writes under subkey Duo.a, while the getter reads subkey Duo.t. Enabling stores
            ' 0 and disabling removes the value.
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlagConditional(True, Duo.a, Duo.a, value)
        End Set
    End Property

End Class

<Interfaces.VistaOnly>
Public Class FourthRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Enable Num Lock", 2255)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This is on when value Duo.y under subkey Duo.y equals 1.
            _rootKey = Registry.CurrentUser : Return DwordFlags.IsFlagSet(Duo.y, Duo.y)
        End Get
        Set(ByVal value As Boolean)
            ' The setter targets subkey and value Duo.d, so the getter sees its change only if
            ' Duo.d and Duo.y name the same place.
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlag(Duo.d, Duo.d, value)
        End Set
    End Property

End Class

Public Class FifthRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Show Seconds in the System Tray", 2256)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This is a case-insensitive string test: on when value Duo.g under subkey Duo.n
            ' equals Duo.ap. A missing subkey makes ValueEquals throw inside its Try and return
            ' False.
            _rootKey = Registry.CurrentUser : Return StringValues.ValueEquals(Duo.n, Duo.g, Duo.ap)
        End Get
        Set(ByVal value As Boolean)
            ' Enabling writes the text Duo.n as string data to value Duo.c under subkey Duo.c, and
            ' disabling deletes that value.
            _rootKey = Registry.CurrentUser : StringValues.SetStringValue(Duo.c, Duo.c, Duo.n, value)
        End Set
    End Property

End Class

Public Class SixthRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Show Status Bar in Windows Explorer", 2257)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This is on when value Duo.a under subkey Duo.g equals 1.
            _rootKey = Registry.CurrentUser : Return DwordFlags.IsFlagSet(Duo.g, Duo.a)
        End Get
        Set(ByVal value As Boolean)
            ' SetFlag writes 1 to, or deletes, value Duo.c under subkey Duo.c, a different place
            ' from the one the getter checks unless the members coincide.
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlag(Duo.c, Duo.c, value)
        End Set
    End Property

End Class

Public Class SeventhRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Disable Active Setup", 2258)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Both sides use subkey Duo.z, but the getter checks value Duo.g while the setter
            ' writes value Duo.a.
            _rootKey = Registry.CurrentUser : Return DwordFlags.IsFlagSet(Duo.z, Duo.g)
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlag(Duo.z, Duo.a, value)
        End Set
    End Property

End Class

Public Class EighthRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Allow Users to Me Alone Cache AutoPlay", 2259)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("Disabled (Default) shows each Hand in an AutoPlay Event Window", 2260)
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This reads value Duo.z under subkey Duo.y.
            _rootKey = Registry.CurrentUser : Return DwordFlags.IsFlagSet(Duo.y, Duo.z)
        End Get
        Set(ByVal value As Boolean)
            ' This writes value Duo.q under subkey Duo.e: 1 for on, deleted for off.
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlag(Duo.e, Duo.q, value)
        End Set
    End Property

End Class

Public Class NinthRegistryTweak : Inherits RegistryHelper : Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Disable Context Menu Zone Checks", 2261)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("Warning! Restart Required. Grants Admin Rights to Zone Template.", 2262)
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This reads value Duo.e under subkey Duo.y.
            _rootKey = Registry.CurrentUser : Return DwordFlags.IsFlagSet(Duo.y, Duo.e)
        End Get
        Set(ByVal value As Boolean)
            ' This writes value Duo.y under subkey Duo.r, so both sides agree only if those
            ' members line up.
            _rootKey = Registry.CurrentUser : DwordFlags.SetFlag(Duo.r, Duo.y, value)
        End Set
    End Property

End Class

#End Region
