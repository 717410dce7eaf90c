''' <summary>
''' Presents a single-choice setting of three options, each a nested RegistryBitTweaker bound to 32,
''' 64 or 128, and Values returns the same array that the constructor builds. Description joins two
''' localized strings. Each option's getter opens a writable LocalMachine subkey into the inherited
''' _currentKey and reads one value through CUInt. It reports enabled only when that value equals
''' its own number, and any exception leaves the value at 0, so the option reads as disabled.
''' Setting an option to True overwrites that one shared value, so choosing 64 after 32 leaves only
''' the 64 option enabled. Setting False writes nothing.
''' </summary>
Public Class CompositeSelectTweaker
    Implements Interfaces.ISelectTweaker

    Private _boolObjs() As Interfaces.IBooleanTweaker
    Public Sub New()
        ReDim _boolObjs(2)
        _boolObjs(0) = New RegistryBitTweaker(32, "", "")
        _boolObjs(1) = New RegistryBitTweaker(64, "", "")
        _boolObjs(2) = New RegistryBitTweaker(128, "", "")


    End Sub

    Public ReadOnly Property Title() As String Implements Interfaces.ISelectTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2392)

        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ISelectTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2393) + Localizator.SG.Tr("", 2394)

        End Get
    End Property

    Public ReadOnly Property Tweakers() As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectTweaker.Values
        Get
            Return _boolObjs


        End Get
    End Property

    Private Class RegistryBitTweaker
        Inherits RegistryHelper
        Implements Interfaces.IBooleanTweaker

        Private _tooltip As String
        Private _label As String
        Private _bitValue As Integer

        Public Sub New(ByVal bitValue As Integer, ByVal label As String, ByVal tooltip As String)
            _bitValue = bitValue
            _label = label
            _tooltip = tooltip
        End Sub

        Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                Dim current As UInteger = 0
                Try
                    _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
                    Dim rawValue As Object = _currentKey.GetValue("")
                    If rawValue IsNot Nothing Then
                        current = CUInt(rawValue)
                    End If
                Catch ex As Exception
                End Try
                Return current = _bitValue
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
                    _currentKey.SetValue("", _bitValue)
                End If
            End Set
        End Property

        Public ReadOnly Property Label() As String Implements Interfaces.IBooleanTweaker.Name
            Get
                Return _label
            End Get
        End Property

        Public ReadOnly Property Tooltip() As String Implements Interfaces.IBooleanTweaker.Description
            Get
                Return _tooltip
            End Get
        End Property
    End Class


End Class
