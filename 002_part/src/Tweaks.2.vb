' Provides on/off registry tweaks and two pick-one selectors built from them. Three current-user
' tweaks each read and set one named DWORD flag, and a fourth reads and writes through a
' ValueHolder. VisualEffectsSelector keeps the live settings in Shared registry-backed properties.
' Its five nested presets each hold a fixed target for those settings, and each can check whether
' the registry already matches that target or write it. ExplorerFlagSelector offers eight options,
' each tied to one exact integer in the local-machine hive. Every helper call is preceded by an
' assignment to the inherited _rootKey, so whichever accessor ran last decides that field's value.
Option Explicit On
Option Infer Off
Imports System.Management
Imports Localizator
Imports Microsoft.Win32
Imports Utils
Imports System.ServiceProcess
Imports Interfaces


''' <summary>
''' Boolean tweak whose state is read and written through a ValueHolder instead of the DwordFlags
''' helper that the other tweaks here use; Title comes from SG.Tr with id 2382 and Description is
''' always Nothing.
''' </summary>
<VistaOnly()> _
Public Class FlagFileTweak
    Inherits RegistryHelper
    Implements IBooleanTweaker

    Public ReadOnly Property Title() As String Implements ISelectableTweak.Name
        Get
            Return SG.Tr("", 2382)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements ISelectableTweak.Description
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The Using block disposes the holder on both paths: the Else branch returns False from inside
    ''' it, while the empty If branch falls out of the block to the final Return True.
    ''' </summary>
    Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Using key As New ValueHolder("")
                If key.Val = "" Then

                Else
                    Return False
                End If
            End Using

            Return True
        End Get
        Set(ByVal value As Boolean)
            Using key As New ValueHolder("")
                ' Both branches write through the same holder inside Using, so the holder is
                ' disposed right after whichever write runs.
                If value Then
                    key.Val = ""
                Else
                    key.Val = ""
                End If
            End Using
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak over one named flag, read through DwordFlags.IsFlagSet and written through
''' DwordFlags.SetFlag against the current-user hive.
''' </summary>
<VistaOnly()> _
Public Class UserFlagOneTweak
    Inherits RegistryHelper
    Implements IBooleanTweaker

    Public ReadOnly Property Title() As String Implements ISelectableTweak.Name
        Get
            Return SG.Tr("", 2383)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements ISelectableTweak.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' _rootKey is reassigned in every accessor, not once per instance, because
            ' ExplorerFlagTweak sets the same inherited field to LocalMachine; if this line is
            ' removed, the read can run against whichever hive was assigned last.
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("StickyKeys", "0")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            ' The Boolean is passed straight through, so assigning False also calls SetFlag rather
            ' than being skipped.
            DwordFlags.SetFlag("StickyKeys", "4", value)
        End Set
    End Property
End Class

''' <summary>
''' Same pattern as UserFlagOneTweak: a current-user DWORD flag tweak with Title from SG.Tr id 2384.
''' </summary>
<VistaOnly()> _
Public Class UserFlagTwoTweak
    Inherits RegistryHelper
    Implements IBooleanTweaker

    Public ReadOnly Property Title() As String Implements ISelectableTweak.Name
        Get
            Return SG.Tr("", 2384)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements ISelectableTweak.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("WheelDir", "3")
        End Get
        Set(ByVal value As Boolean)
            ' Reset here as well, for the same reason as in the getter: another tweak may have
            ' moved _rootKey to LocalMachine in between.
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("WheelDir", "2", value)
        End Set
    End Property
End Class

''' <summary>
''' Same pattern again, with its own flag name and Title from SG.Tr id 2385.
''' </summary>
<VistaOnly()> _
Public Class UserFlagThreeTweak
    Inherits RegistryHelper
    Implements IBooleanTweaker

    Public ReadOnly Property Title() As String Implements ISelectableTweak.Name
        Get
            Return SG.Tr("", 2385)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements ISelectableTweak.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("WhiteCursor", "4")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("WhiteCursor", "6", value)
        End Set
    End Property
End Class

''' <summary>
''' Pick-one tweak for visual effects. Its Shared properties read and write the live registry state,
''' its five nested presets each describe a target state, and Presets hands those presets to
''' callers.
''' </summary>
Public Class VisualEffectsSelector
    Inherits RegistryHelper
    Implements ISelectTweaker

    ''' <summary>
    ''' The getter opens the subkey read-only and the setter opens it writable, because SetValue on
    ''' a key opened without True throws UnauthorizedAccessException. If Control Panel\Cursors is
    ''' absent, OpenSubKey returns Nothing and the next call throws NullReferenceException.
    ''' </summary>
    Public Shared Property PreferenceMask() As Byte()
        Get
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Control Panel\Cursors")
            ' DirectCast throws InvalidCastException if the stored value is not a Byte array. It
            ' yields Nothing if the value name is absent.
            Return DirectCast(key.GetValue("Arrow"), Byte())
        End Get
        Set(ByVal value As Byte())
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Control Panel\Cursors", True)
            ' RegistryValueKind.Binary stores the array as REG_BINARY, so a later read gives back
            ' a Byte array.
            key.SetValue("Arrow", value, RegistryValueKind.Binary)
        End Set
    End Property

    ''' <summary>
    ''' These properties are Shared yet assign _rootKey, so that field must itself be Shared. One
    ''' assignment is therefore seen by every RegistryHelper-derived tweak in the process.
    ''' </summary>
    Public Shared Property WindowAnimations() As Boolean
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("NewStartPanel", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("NewStartPanel", "", value)
        End Set
    End Property

    ''' <summary>
    ''' The same GUID string appears in both accessors, as the third argument to ValueEquals and the
    ''' second to SetStringValue; keep the two in step when editing.
    ''' </summary>
    Public Shared Property MenuAnimations() As Boolean
        Get
            _rootKey = Registry.CurrentUser
            Return StringValues.ValueEquals("NewStartPanel", "", "{450d8fba-ad25-11d0-98a8-0800361b1103}")
        End Get

        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            StringValues.SetStringValue("NewStartPanel", "{450d8fba-ad25-11d0-98a8-0800361b1103}", "", value)
        End Set
    End Property

    ''' <summary>
    ''' A string-valued setting in the same style as MenuAnimations; its setter passes the Boolean
    ''' through unchanged.
    ''' </summary>
    Public Shared Property ListSmoothScrolling() As Boolean
        Get
            _rootKey = Registry.CurrentUser
            Return StringValues.ValueEquals("NewStartPanel", "", "")
        End Get

        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            StringValues.SetStringValue("NewStartPanel", "", "", value)
        End Set
    End Property

    ''' <summary>
    ''' A DWORD flag setting read through IsFlagSet and written through SetFlag, like
    ''' WindowAnimations.
    ''' </summary>
    Public Shared Property TaskbarAnimations() As Boolean
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("NewStartPanel", "")
        End Get

        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("NewStartPanel", "", value)
        End Set
    End Property

    ''' <summary>
    ''' The getter and setter pass different second arguments to DwordFlags; edit them together only
    ''' with care.
    ''' </summary>
    Public Shared Property DragFullWindows() As Boolean
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("NewStartPanel", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("NewStartPanel", "{e17efc92-ea64-11d0-a4be-0000c0546a14}", value)
        End Set
    End Property

    ''' <summary>
    ''' The read goes through StringValues.ValueEquals and the write through SetStringValue, with
    ''' the Boolean passed on unchanged.
    ''' </summary>
    Public Shared Property ThumbnailPreviews() As Boolean
        Get
            _rootKey = Registry.CurrentUser
            Return StringValues.ValueEquals("", "", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            StringValues.SetStringValue("", "", "", value)
        End Set
    End Property

    ''' <summary>
    ''' A DWORD flag setting; _rootKey is set again before each call, as in the other Shared
    ''' properties.
    ''' </summary>
    Public Shared Property TransparentGlass() As Boolean
        Get
            _rootKey = Registry.CurrentUser
            Return DwordFlags.IsFlagSet("", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Registry.CurrentUser
            DwordFlags.SetFlag("", "", value)
        End Set
    End Property

    ''' <summary>
    ''' The getter returns False only for exactly "none". With the default binary comparison, "None"
    ''' or any other text reads as True. The setter writes "NormalColor" for True and "AeroColor"
    ''' for False. A new ValueHolder is built on every access.
    ''' </summary>
    Public Shared Property ShadowsUnderCursor() As Boolean

        Get
            Dim theme As New ValueHolder("Software\Microsoft\Windows\CurrentVersion\ThemeManager")
            If theme.Val = "none" Then
                Return False

            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim theme As New ValueHolder("Software\Microsoft\Windows\CurrentVersion\ThemeManager")
            If value Then
                theme.Val = "NormalColor"
            Else
                theme.Val = "AeroColor"
            End If
        End Set
    End Property


    ''' <summary>
    ''' Caption of the selector itself, from SG.Tr id 2575; Description is always Nothing.
    ''' </summary>
    Public ReadOnly Property Title() As String Implements ISelectableTweak.Name
        Get
            Return SG.Tr("", 2575)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements ISelectableTweak.Description
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Base for the presets. Subclasses supply nine fixed target values plus a title. Applied
    ''' compares the live Shared properties with eight of those values, or writes all nine.
    ''' </summary>
    Private MustInherit Class VisualEffectsPresetBase
        Implements IBooleanTweaker

        Protected MustOverride ReadOnly Property PreferenceMask() As Byte()
        Protected MustOverride ReadOnly Property WindowAnimations() As Boolean
        Protected MustOverride ReadOnly Property MenuAnimations() As Boolean
        Protected MustOverride ReadOnly Property ListSmoothScrolling() As Boolean
        Protected MustOverride ReadOnly Property TaskbarAnimations() As Boolean
        Protected MustOverride ReadOnly Property DragFullWindows() As Boolean
        Protected MustOverride ReadOnly Property ThumbnailPreviews() As Boolean
        Protected MustOverride ReadOnly Property TransparentGlass() As Boolean
        Protected MustOverride ReadOnly Property ShadowsUnderCursor() As Boolean
        Public MustOverride ReadOnly Property Title() As String Implements ISelectableTweak.Name
        Public MustOverride ReadOnly Property Description() As String Implements ISelectableTweak.Description

        ''' <summary>
        ''' AndAlso stops at the first mismatch: if WindowAnimations differs, none of the later
        ''' seven registry reads happen. PreferenceMask is never compared. The eight Booleans differ
        ''' between every pair of the five presets, so at most one preset reads as applied at a
        ''' time.
        ''' </summary>
        Public Property Applied() As Boolean Implements IBooleanTweaker.Value
            Get
                Return VisualEffectsSelector.WindowAnimations = Me.WindowAnimations AndAlso _
                VisualEffectsSelector.MenuAnimations = Me.MenuAnimations AndAlso _
                VisualEffectsSelector.ListSmoothScrolling = Me.ListSmoothScrolling AndAlso _
                VisualEffectsSelector.TaskbarAnimations = Me.TaskbarAnimations AndAlso _
                VisualEffectsSelector.DragFullWindows = Me.DragFullWindows AndAlso _
                VisualEffectsSelector.ThumbnailPreviews = Me.ThumbnailPreviews AndAlso _
                VisualEffectsSelector.TransparentGlass = Me.TransparentGlass AndAlso _
                VisualEffectsSelector.ShadowsUnderCursor = Me.ShadowsUnderCursor
            End Get
            Set(ByVal value As Boolean)
                ' Assigning False does nothing. A preset is left only by applying another one, and
                ' the registry is never restored on deselect.
                If Not value Then Return
                ' The mask is written first and the eight settings follow in a fixed order. If one
                ' write throws, the earlier writes stay in place, and the preset is left partly
                ' applied.
                VisualEffectsSelector.PreferenceMask = Me.PreferenceMask
                VisualEffectsSelector.WindowAnimations = Me.WindowAnimations
                VisualEffectsSelector.MenuAnimations = Me.MenuAnimations
                VisualEffectsSelector.ListSmoothScrolling = Me.ListSmoothScrolling
                VisualEffectsSelector.TaskbarAnimations = Me.TaskbarAnimations
                VisualEffectsSelector.DragFullWindows = Me.DragFullWindows
                VisualEffectsSelector.ThumbnailPreviews = Me.ThumbnailPreviews
                VisualEffectsSelector.TransparentGlass = Me.TransparentGlass
                VisualEffectsSelector.ShadowsUnderCursor = Me.ShadowsUnderCursor
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Preset with all eight Booleans False; Title from SG.Tr id 1792.
    ''' </summary>
    Private Class PresetDefault
        Inherits VisualEffectsPresetBase

        Protected Overrides ReadOnly Property PreferenceMask() As Byte()
            Get
                ' A new array is built on every read, so callers never share or change one stored
                ' instance.
                Return New Byte() {&H90, &H12, 1, &H80, &H10, 0, 0, 0}
            End Get
        End Property

        Protected Overrides ReadOnly Property WindowAnimations() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property MenuAnimations() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property ListSmoothScrolling() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property TaskbarAnimations() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property DragFullWindows() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property ThumbnailPreviews() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property TransparentGlass() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property ShadowsUnderCursor() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property Title() As String
            Get
                Return SG.Tr("", 1792)
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Preset with WindowAnimations, MenuAnimations and ListSmoothScrolling True and the other five
    ''' False; Title from SG.Tr id 2386.
    ''' </summary>
    Private Class PresetBalanced
        Inherits VisualEffectsPresetBase

        Protected Overrides ReadOnly Property PreferenceMask() As Byte()
            Get
                Return New Byte() {&H90, &H12, 1, &H80, &H10, 0, 0, 0}
            End Get
        End Property

        Protected Overrides ReadOnly Property WindowAnimations() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property MenuAnimations() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property ListSmoothScrolling() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property TaskbarAnimations() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property DragFullWindows() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property ThumbnailPreviews() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property TransparentGlass() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property ShadowsUnderCursor() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property Title() As String
            Get
                Return SG.Tr("", 2386)
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Matches PresetBalanced on seven Booleans and differs only in ShadowsUnderCursor, which is
    ''' True here; that single value is what lets Applied tell the two apart.
    ''' </summary>
    Private Class PresetThumbnails
        Inherits VisualEffectsPresetBase

        Protected Overrides ReadOnly Property PreferenceMask() As Byte()
            Get
                Return New Byte() {&H90, &H12, 3, &H80, &H10, 0, 0, 0}
            End Get
        End Property

        Protected Overrides ReadOnly Property WindowAnimations() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property MenuAnimations() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property ListSmoothScrolling() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property TaskbarAnimations() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property DragFullWindows() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property ThumbnailPreviews() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property TransparentGlass() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property ShadowsUnderCursor() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property Title() As String
            Get
                Return SG.Tr("", 2387)
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Preset with every Boolean True except ThumbnailPreviews and TransparentGlass; Title from
    ''' SG.Tr id 2388.
    ''' </summary>
    Private Class PresetSmoothFonts
        Inherits VisualEffectsPresetBase

        Protected Overrides ReadOnly Property PreferenceMask() As Byte()
            Get
                Return New Byte() {&H90, &H32, 7, &H80, &H10, 0, 0, 0}
            End Get

        End Property

        Protected Overrides ReadOnly Property WindowAnimations() As Boolean
            Get
                Return True
            End Get

        End Property

        Protected Overrides ReadOnly Property MenuAnimations() As Boolean
            Get
                Return True
            End Get

        End Property

        Protected Overrides ReadOnly Property ListSmoothScrolling() As Boolean
            Get
                Return True
            End Get

        End Property

        Protected Overrides ReadOnly Property TaskbarAnimations() As Boolean
            Get
                Return True
            End Get

        End Property

        Protected Overrides ReadOnly Property DragFullWindows() As Boolean
            Get
                Return True
            End Get

        End Property

        Protected Overrides ReadOnly Property ThumbnailPreviews() As Boolean
            Get
                Return False
            End Get

        End Property

        Protected Overrides ReadOnly Property TransparentGlass() As Boolean
            Get
                Return False
            End Get

        End Property

        Protected Overrides ReadOnly Property ShadowsUnderCursor() As Boolean
            Get
                Return True
            End Get

        End Property

        Public Overrides ReadOnly Property Title() As String
            Get
                Return SG.Tr("", 2388)
            End Get

        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get

        End Property

    End Class


    ''' <summary>
    ''' Preset with all eight Booleans True; Title from SG.Tr id 2389.
    ''' </summary>
    Private Class PresetAllEffects
        Inherits VisualEffectsPresetBase

        Protected Overrides ReadOnly Property PreferenceMask() As Byte()
            Get
                Return New Byte() {&H90, &H3E, 7, &H80, &H10, 0, 0, 0}
            End Get
        End Property

        Protected Overrides ReadOnly Property WindowAnimations() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property MenuAnimations() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property ListSmoothScrolling() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property TaskbarAnimations() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property DragFullWindows() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property ThumbnailPreviews() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property TransparentGlass() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property ShadowsUnderCursor() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property Title() As String
            Get
                Return SG.Tr("", 2389)
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Built per selector instance when it is constructed. Array order is the order callers see:
    ''' Default, Balanced, Thumbnails, SmoothFonts, AllEffects.
    ''' </summary>
    Private _tweaks() As IBooleanTweaker = {New PresetDefault, New PresetBalanced, _
                 New PresetThumbnails, New PresetSmoothFonts, New PresetAllEffects}

    ''' <summary>
    ''' Returns the field itself rather than a copy, so a caller that replaces an element changes
    ''' this selector's list.
    ''' </summary>
    Public ReadOnly Property Presets() As IBooleanTweaker() Implements ISimpleTweaker.Values
        Get
            Return _tweaks
        End Get
    End Property


End Class

''' <summary>
''' Pick-one tweak with eight options. Each option stands for one integer value in the local-machine
''' hive, and selecting an option writes its integer.
''' </summary>
Public Class ExplorerFlagSelector
    Implements ISelectTweaker

    ''' <summary>
    ''' One option of ExplorerFlagSelector. It reads as set when the stored integer equals its own
    ''' _val.
    ''' </summary>
    Private Class ExplorerFlagTweak
        Inherits RegistryHelper
        Implements IBooleanTweaker

        Dim _description As String
        Dim _name As String
        ''' <summary>
        ''' The exact integer this option matches and writes; it is fixed by the constructor.
        ''' </summary>
        Dim _val As Integer

        Sub New(ByVal val As Integer, ByVal name As String, ByVal description As String)
            Me._val = val
            Me._name = name
            Me._description = description
        End Sub

        Public Property IsSet() As Boolean Implements IBooleanTweaker.Value
            Get
                ' Unlike the other tweaks in this file, this one moves the shared _rootKey to
                ' LocalMachine, which is why the other accessors reset it before each use.
                _rootKey = Registry.LocalMachine
                ' This is an equality test, not a bit test. The &HC00 option (&H400 + &H800 =
                ' 3072) reads as set only when the stored value is exactly 3072, and the &H400 and
                ' &H800 options then read as not set.
                Return Convert.ToInt32(IntValues.ReadInt("", "ProcessorNameString")) = _val
            End Get
            Set(ByVal value As Boolean)
                ' A False assignment leaves the registry alone; the stored value changes only when
                ' some option is set True.
                If Not value Then Return
                _rootKey = Registry.LocalMachine
                IntValues.WriteInt("", "SystemManufacturer", _val)
            End Set
        End Property

        ''' <summary>
        ''' Despite its name, ValueName returns the display name passed to the constructor, and
        ''' SubKey returns the description.
        ''' </summary>
        Public ReadOnly Property ValueName() As String Implements ISelectableTweak.Name
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property SubKey() As String Implements ISelectableTweak.Description
            Get
                Return _description
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The selector's caption and description both come from SG.Tr, ids 2390 and 2391.
    ''' </summary>
    Public ReadOnly Property Title() As String Implements ISelectableTweak.Name
        Get
            Return SG.Tr("", 2390)

        End Get
    End Property

    Public ReadOnly Property Description() As String Implements ISelectableTweak.Description
        Get
            Return SG.Tr("", 2391)
        End Get
    End Property

    ''' <summary>
    ''' Returns the same array that the field below holds. Field initializers run during
    ''' construction, so the array exists before any property call even though it is declared later.
    ''' </summary>
    Public ReadOnly Property Options() As IBooleanTweaker() Implements ISimpleTweaker.Values
        Get
            Return _tweaks
        End Get
    End Property

    ''' <summary>
    ''' Eight options from &amp;H80 (128) up to &amp;H2000 (8192). All are single bits except
    ''' &amp;HC00, and every description is Nothing.
    ''' </summary>
    Private _tweaks() As IBooleanTweaker = _
   {New ExplorerFlagTweak(&H80, "", Nothing), _
    New ExplorerFlagTweak(&H100, "", Nothing), _
    New ExplorerFlagTweak(&H200, "", Nothing), _
    New ExplorerFlagTweak(&H400, "", Nothing), _
    New ExplorerFlagTweak(&H800, "", Nothing), _
    New ExplorerFlagTweak(&HC00, "", Nothing), _
    New ExplorerFlagTweak(&H1000, "", Nothing), _
    New ExplorerFlagTweak(&H2000, "", Nothing)}

End Class
