' Declares the contracts that tweak controls program against. Every tweak contract shares Name and
' Description through ISelectableTweak, and the value-bearing ones add a Boolean, Integer or
' String Value. IProgramsLauncher and its icon variant are not ISelectableTweaks but carry their
' own Caption, Description and Launch. IRestorable, IRefreshable and IRunable add single actions
' that a control can call. The three attribute classes mark classes: VistaOnlyAttribute pairs its
' marker with a check of the running OS, while the other two hold no data.
Namespace Interfaces

    ' One set of tweaker contracts, with the member names that the 003 controls call.
    Public Interface ISelectableTweak
        ReadOnly Property Name As String
        ReadOnly Property Description As String
    End Interface

    Public Interface IBooleanNameDescriptor
        Inherits ISelectableTweak
    End Interface

    Public Interface ITweaker
        Inherits ISelectableTweak
    End Interface

    Public Interface IBooleanTweaker
        Inherits ITweaker, IBooleanNameDescriptor
        ''' <summary>
        ''' ITweaker and IBooleanNameDescriptor both inherit ISelectableTweak, so this interface
        ''' reaches Name and Description by two paths, but they stay a single pair of members to
        ''' implement.
        ''' </summary>
        Property Value As Boolean
    End Interface

    Public Interface ISimpleTweaker
        ''' <summary>
        ''' ISimpleTweaker itself does not inherit ISelectableTweak; ISelectTweaker joins the two,
        ''' so a select tweak has a name and a list of Boolean choices.
        ''' </summary>
        ReadOnly Property Values As IBooleanTweaker()
    End Interface

    Public Interface ISelectTweaker
        Inherits ISelectableTweak, ISimpleTweaker
    End Interface

    Public Interface IIntervalSelecter
        Inherits ISelectableTweak
        Property Value As Integer
        ReadOnly Property MinVal As Integer
        ReadOnly Property MaxVal As Integer
        ReadOnly Property [Step] As Integer
    End Interface

    Public Interface IFolderTweaker
        Inherits ISelectableTweak
        Property Value As String
    End Interface

    Public Interface IProgramsLauncher
        ReadOnly Property Caption As String
        ReadOnly Property Description As String
        Sub Launch()
    End Interface

    Public Interface IProgramsLauncherIcon
        Inherits IProgramsLauncher
        ReadOnly Property Icon As System.Drawing.Icon
    End Interface

    Public Interface IRestorable
        Function IsModified() As Boolean
        Sub Restore()
    End Interface

    Public Interface IRefreshable
        Sub RefreshValue()
    End Interface

    Public Interface IRunable
        Sub StartRun()
    End Interface

    ' A tweak that only works from Windows Vista on; the controls disable it elsewhere.
    <AttributeUsage(AttributeTargets.Class, Inherited:=True)>
    Public NotInheritable Class VistaOnlyAttribute
        Inherits Attribute

        ''' <summary>
        ''' Evaluated once, when the type is first used. NT major version 6 or later passes, so
        ''' Windows 7 (6.1) counts as on Vista and XP (5.1) does not. Being a settable property, it
        ''' can be overridden after start.
        ''' </summary>
        Public Shared Property IsOnVista As Boolean = Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6

        Public Shared Function IsVistaOnly(o As Object) As Boolean
            If o Is Nothing Then Return False
            ' True only when the OS is older than Vista and the object's runtime class carries the
            ' attribute. Attribute.IsDefined on a Type also searches base classes, so subclasses
            ' of a marked class count too. On Windows 10, for example, this returns False for
            ' every object.
            Return Not IsOnVista AndAlso Attribute.IsDefined(o.GetType(), GetType(VistaOnlyAttribute))
        End Function
    End Class

    ' A screen that does not work on Windows 7; it is disabled there.
    <AttributeUsage(AttributeTargets.Class, Inherited:=True)>
    Public NotInheritable Class NoWin7SupportAttribute
        Inherits Attribute
    End Class

    ' A launcher whose Launch runs inside the wait dialog.
    <AttributeUsage(AttributeTargets.Class, Inherited:=True)>
    Public NotInheritable Class WaitFormUser
        Inherits Attribute

        ''' <summary>
        ''' Both constructors build the same attribute; the message passed to the second one is not
        ''' stored in any field.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(message As String)
        End Sub
    End Class

End Namespace
