' A boolean tweak whose title and description come from decoded strings passed to SG.Tr with ids
' 2329 and 2330. Its setter runs one of two hidden commands through
' RegistryTweakHelpers.RunHiddenProcess, chosen by the requested value.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

Public Class CommandBooleanTweak
    Implements IBooleanTweaker

    Public ReadOnly Property Title As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr(StringTable.Decode("╚", 3), 2329)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return SG.Tr(StringTable.Decode("╚═", 6), 2330)
        End Get
    End Property
    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' The getter never reads the system's state, so every read returns False, even right
            ' after the setter has run.
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' True runs one decoded command and False runs a different one.
            If value Then
                RegistryTweakHelpers.RunHiddenProcess(StringTable.Decode("╚╘", 4))
            Else
                RegistryTweakHelpers.RunHiddenProcess(StringTable.Decode("╚╔", 2))
            End If
        End Set
    End Property
End Class
