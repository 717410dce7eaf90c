' Three launcher classes each supply a caption, a description and a Launch action through
' Interfaces.IProgramsLauncher, and each Launch forwards to one Shared method of FixActions. Those
' methods pass RunAction a Duo member and a caption from Localizator.SG.Tr. The launchers are
' paired with the methods in a fixed order: FirstFixLauncher calls RunFirstFix, SecondFixLauncher
' calls ApplyFix, and ThirdFixLauncher calls RunThirdFix.
#Region " Backup Registry "

Public Class FirstFixLauncher : Implements Interfaces.IProgramsLauncher

    Public ReadOnly Property Title As String Implements Interfaces.IProgramsLauncher.Caption
        Get
            Return Localizator.SG.Tr("Backup Registry", 1590)
        End Get
    End Property

    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ' RunFirstFix passes key 1590, the same number this Title uses, but with the literal
        ' "Registry Backup/Restore" instead of "Backup Registry".
        FixActions.RunFirstFix()
    End Sub

    Public ReadOnly Property Description As String Implements Interfaces.IProgramsLauncher.Description
        Get
            Return Localizator.SG.Tr("", 2251)
        End Get
    End Property

End Class

#End Region

#Region " Restore Registry "

Public Class SecondFixLauncher : Implements Interfaces.IProgramsLauncher

    Public ReadOnly Property Title As String Implements Interfaces.IProgramsLauncher.Caption
        Get
            Return Localizator.SG.Tr("Restore Registry", 1592)
        End Get
    End Property

    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ' ApplyFix passes its caption with key 1247 and the literal "Backup Registry", not this
        ' Title's key 1592.
        FixActions.ApplyFix()
    End Sub

    Public ReadOnly Property Description As String Implements Interfaces.IProgramsLauncher.Description
        Get
            Return Localizator.SG.Tr("", 2252)
        End Get
    End Property

End Class

#End Region

#Region " Registry Backup/Restore "

Public Class ThirdFixLauncher : Implements Interfaces.IProgramsLauncher

    Public ReadOnly Property Title As String Implements Interfaces.IProgramsLauncher.Caption
        Get
            Return Localizator.SG.Tr("Registry Backup/Restore", 1589)
        End Get
    End Property

    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ' RunThirdFix passes key 1589, the number this Title uses, with the literal "Restore
        ' Registry".
        FixActions.RunThirdFix()
    End Sub

    Public ReadOnly Property Description As String Implements Interfaces.IProgramsLauncher.Description
        Get
            Return Localizator.SG.Tr("", 2253)
        End Get
    End Property

End Class

#End Region

#Region " RegistryBackup Class "

Partial Public NotInheritable Class FixActions

#Region " Backup "

    Public Shared Sub ApplyFix()
        ' The key 1247 caption here is passed only to RunAction and is not shown as a launcher
        ' Title.
        RunAction(Duo.k, Localizator.SG.Tr("Backup Registry", 1247))
    End Sub

#End Region

#Region " Restore "

    Public Shared Sub RunThirdFix()
        RunAction(Duo.s, Localizator.SG.Tr("Restore Registry", 1589))
    End Sub

#End Region

#Region " Backup|Restore "

    Public Shared Sub RunFirstFix()
        RunAction(Duo.c, Localizator.SG.Tr("Registry Backup/Restore", 1590))
    End Sub

#End Region

End Class

#End Region
