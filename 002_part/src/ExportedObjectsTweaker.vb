' Six boolean tweak classes each expose one on/off setting through IBooleanTweaker, and all six
' share the same shape. Name returns SG.Tr text for a fixed key and number, Description returns
' Nothing, and Value reads or writes a flag through the inherited DwordFlags helper. Every Value
' getter and setter first assigns Registry.CurrentUser to the inherited _rootKey, so the hive is
' set right before each DwordFlags call and does not depend on what an earlier call left there.
' The classes differ only in the key and number passed to SG.Tr, and VistaRegistryToggle also
' carries the VistaOnly attribute.
Imports Microsoft.Win32
Imports Interfaces
Imports Localizator

Public Class RegistryToggleOne
    Inherits RegistryHelper
    Implements IBooleanTweaker

#Region "Public properties"

    ReadOnly Property DisplayName() As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr("StartMenu\RotateClockwiseButton", 2263)
        End Get
    End Property
    ReadOnly Property HelpUrl() As String Implements IBooleanTweaker.Description
        Get
            ' Returning Nothing leaves the description empty, so callers of
            ' IBooleanTweaker.Description must accept a null string.
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' The getter and setter each repeat the _rootKey assignment instead of relying on the
    ''' constructor, so a read and a write on the same instance each fix the hive themselves before
    ''' DwordFlags runs.
    ''' </summary>
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            ' The result is whatever DwordFlags.IsFlagSet reports; nothing is cached here, so each
            ' read reaches the helper again.
            Return DwordFlags.IsFlagSet("", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            ' The new Boolean is passed straight through with no comparison against the current
            ' value, so assigning the same value twice calls SetFlag twice.
            DwordFlags.SetFlag("", "", value)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The constructor only calls the base constructor; _rootKey is not set here but in the Value
    ''' accessors.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class

''' <summary>
''' Apart from the VistaOnly attribute, this class has the same accessors as RegistryToggleOne and
''' differs only in the key and number given to SG.Tr.
''' </summary>
<VistaOnly()> _
Public Class VistaRegistryToggle
    Inherits RegistryHelper
    Implements IBooleanTweaker

#Region "Public properties"

    ReadOnly Property DisplayName() As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr("StartMenu\CounterClockwiseButton", 2264)
        End Get
    End Property
    ReadOnly Property HelpUrl() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("", "", value)
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

End Class

Public Class RegistryToggleThree
    Inherits RegistryHelper
    Implements IBooleanTweaker

#Region "Public properties"

    ReadOnly Property DisplayName() As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr("Taskbar\TotalLayout2ArticlesPane", 2055)
        End Get
    End Property
    ReadOnly Property HelpUrl() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("", "", value)
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

End Class

Public Class RegistryToggleFour
    Inherits RegistryHelper
    Implements IBooleanTweaker

#Region "Public properties"
    ReadOnly Property DisplayName() As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr("Taskbar\RemoveGlassini", 2265)
        End Get
    End Property
    ReadOnly Property HelpUrl() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("", "", value)
        End Set
    End Property


#End Region

    Public Sub New()
        MyBase.New()

    End Sub

End Class

Public Class RegistryToggleFive
    Inherits RegistryHelper
    Implements IBooleanTweaker

#Region "Publilc properties"
    ReadOnly Property DisplayName() As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr("StartMenu\SwitchStartMenu", 2266)
        End Get
    End Property
    ReadOnly Property HelpUrl() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("", "", value)
        End Set
    End Property


#End Region

    Public Sub New()
        MyBase.New()
    End Sub


End Class
Public Class RegistryToggleSix
    Inherits RegistryHelper
    Implements IBooleanTweaker

#Region "Public properties"
    ReadOnly Property DisplayName() As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr("TaskBar\EmptyBStartButton", 2267)
        End Get
    End Property
    ReadOnly Property HelpUrl() As String Implements IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("", "", value)
        End Set
    End Property


#End Region

    Public Sub New()
        MyBase.New()
    End Sub


End Class
