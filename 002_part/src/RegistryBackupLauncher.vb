' Backs up the registry to a new file by running an external command, then judges success by the
' file's size. The file name joins the constructor's folder prefix, the current year, month and
' day, a counter and the registry file name. The counter rises until no file of that name exists.
' On success the file opens in Notepad and the current time is stored through SettingsStore;
' otherwise Launch throws.
#Region " Imports "

Imports System.IO
Imports System.Threading

Imports Utils
Imports Utils.Dialogs

#End Region

#Region " Last RegBackup "

<Interfaces.WaitFormUser>
Public Class RegistryBackupLauncher : Implements Interfaces.IProgramsLauncher

    Public Const BackupLabel As String = "LastRegBackup"

    Private ReadOnly _backupPath As String
    Private ReadOnly _registryFile As String

    Sub New(ByVal BackupPath As String, ByVal RegistryFile As String)
        _backupPath = BackupPath
        _registryFile = RegistryFile
    End Sub

    Public ReadOnly Property Title As String Implements Interfaces.IProgramsLauncher.Caption
        Get
            Return Localizator.SG.Tr("Backup Windows Registry", 1876)
        End Get
    End Property

    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim i As Integer = 0

        ' The pieces are concatenated directly, so _backupPath acts as a raw prefix. Month and day
        ' are not zero-padded.
        Dim BackupPath As String = _backupPath & Now.Year & "_" & Now.Month & "_" & Now.Day & Duo.s & i & Duo.Dot & _registryFile

        Do While File.Exists(BackupPath)
            i += 1
            ' Retries put Duo.u between the date and the counter, where the first try uses Duo.s.
            BackupPath = _backupPath & Now.Year & "_" & Now.Month & "_" & Now.Day & Duo.u & i & Duo.Dot & _registryFile
        Loop

        ' Wait is True, so Launch blocks until the started command exits.
        Shell(Duo.y & BackupPath & Duo.v, AppWinStyle.NormalFocus, True)

        Thread.Sleep(1000)

        Dim fi As New FileInfo(BackupPath)
        ' Integer division truncates, so the file needs at least 21 MiB to pass. For example, 20.9
        ' MiB gives 20, which fails.
        If fi.Exists AndAlso fi.Length \ 1024 \ 1024 > 20 Then
            Process.Start("notepad.exe", Duo.a & BackupPath)
            SettingsStore.Save(Duo.a, Now)
        Else
            Throw New Exception(Localizator.SG.Tr("Couldn't backup the Windows Registry!", 2244))
        End If
    End Sub

    Public ReadOnly Property Description As String Implements Interfaces.IProgramsLauncher.Description
        Get
            Return String.Format(Localizator.SG.Tr("", 2245))
        End Get
    End Property

End Class

#End Region
