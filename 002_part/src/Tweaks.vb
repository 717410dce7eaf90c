' Two IProgramsLauncher implementations. RestorePointCreator asks the WMI SystemRestore class to
' create a restore point and records when that succeeded. FileRunLauncher lets the user pick a
' file and starts it through runas. Both report failure by throwing an exception whose text comes
' from SG.Tr.
Imports Interfaces
Imports Localizator

<WaitFormUser("Creating system restore point...")> _
Public Class RestorePointCreator
    Implements IProgramsLauncher

#Region "Constructors"
    Sub New(ByVal tr As String)
        H = tr
    End Sub
#End Region

#Region "ILauncher iface"
    ReadOnly Property DisplayName() As String Implements IProgramsLauncher.Caption
        Get
            Return SG.Tr("", 2269) 'Create Windows system restore point
        End Get
    End Property

    Sub Launch() Implements IProgramsLauncher.Launch
        Dim sr As Object
        Dim rc$
        Try
            sr = GetObject("winmgmts:\\.\root\default:SystemRestore")
            ' The description is "SystemRestore" followed by the constructor argument; sr is
            ' late-bound, so CreateRestorePoint is resolved at run time and its result is
            ' converted to a string.
            rc = CStr(sr.CreateRestorePoint("SystemRestore" & H, 0, 100))

        Catch
            Throw New ApplicationException(SG.Tr("", 2271)) 'Failed to complete
        End Try

        If rc$ <> "0" Then 'only 0 
            Throw New ApplicationException(SG.Tr("", 2271)) 'Restore point rejects
        End If

        ' SettingsStore.b is reached only when the WMI call returned "0", so LastRestorePointKey
        ' is paired with the time of a successful call.
        SettingsStore.b(LastRestorePointKey, Date.Now)

    End Sub

    ReadOnly Property Description() As String Implements IProgramsLauncher.Description
        Get
            Return ""
        End Get
    End Property
#End Region

    Private ReadOnly H As String

    Public Const LastRestorePointKey As String = "LastRestorePoint"
End Class

Public Class FileRunLauncher
    Implements IProgramsLauncher

    Sub New(ByVal rootDirectory As String, ByVal filterArgument As String)
        DirectoryRoot = rootDirectory
        H = filterArgument
    End Sub

    ReadOnly Property DisplayName() As String Implements IProgramsLauncher.Caption
        Get
            Return SG.Tr("", 2246) 'run command
        End Get
    End Property

    Sub Launch() Implements IProgramsLauncher.Launch
        Try
            ' Launch returns silently unless MessageBoxHelper.b returns Yes, and again below if
            ' the dialog is not closed with OK.
            If MessageBoxHelper.b("") <> DialogResult.Yes Then Exit Sub

            Dim D As New OpenFileDialog()
            D.CheckFileExists = True
            D.Filter = String.Format(SG.Tr("", 2247), H)
            D.InitialDirectory = DirectoryRoot
            If D.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim fileName As String = D.FileName
            If IO.File.Exists(fileName) = False Then Throw New Exception(String.Format(SG.Tr("", 2248), fileName))
            ' With Wait set to True and Timeout to -1, Shell blocks until the runas process exits.
            Shell("runAs /profile """ + fileName + """", AppWinStyle.NormalFocus, True, -1)
        Catch ex As Exception
            ' Every exception, including the missing-file one above, is rethrown as a new
            ' Exception whose message is the SG.Tr text followed by the original message.
            Throw New Exception(SG.Tr("", 2249) + ex.Message)
        End Try
    End Sub

    Private DirectoryRoot As String
    Private H$

    ReadOnly Property Description() As String Implements IProgramsLauncher.Description
        Get
            Return SG.Tr("", 2250) 'run as administartor command or app
        End Get
    End Property

End Class
