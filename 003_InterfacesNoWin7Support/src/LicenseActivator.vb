''' <summary>
''' Keeps process-wide license state and performs activation: Activate runs the name and key through
''' LicenseValidator.RunInThread, checks the returned key with IsLicenseValid, stores the name and
''' key through FlagStore, and raises RegKeyChanged. IsLicensed is true for server full versions or
''' after a successful activation.
''' </summary>
Public Module LicenseActivator
    Dim _sn As TrialManager
    Dim _LicOK As Boolean


    Public Event RegKeyChanged As EventHandler

    Public ReadOnly Property DaysLeft As Integer
        Get
            Return _sn.DaysRemaining()
        End Get
    End Property

    Public Property IsLicensed As Boolean
        Get
            Return Theme.IsServeredFullVersion OrElse _LicOK
        End Get
        Set(ByVal value As Boolean)
            _LicOK = value
        End Set
    End Property

    Public Function Activate(ByVal Name As String, ByVal Key As String) As Boolean

        ' The flag is cleared first, so a validation that throws leaves the module unlicensed.
        _LicOK = False

        Dim error32 = LicenseValidator.RunInThread(Name, Key)

        ' RunInThread reports failures as text starting with "Error:", and those six characters
        ' are stripped off to form the exception message.
        If error32.StartsWith("Error:") Then
            Throw New ApplicationException(error32.Substring(6))
        End If


        _LicOK = LicenseValidator.IsLicenseValid(Name, error32)

        If _LicOK Then
            Try
                FlagStore.SetHiddenValue(Of String)("License_Name", Name)
                ' The validator's output is stored rather than the typed key, and storage failures
                ' are only logged, so the activation still succeeds.
                FlagStore.SetValue(Of String)("License_Key", error32)
            Catch ex As Exception
                ErrorLogger.LogError(ex)
            End Try
        Else

            Throw New ApplicationException("The license key is not valid.")
        End If

        RaiseEvent RegKeyChanged(Nothing, EventArgs.Empty)

        Return _LicOK
    End Function

    Public Function IsRegistered() As Boolean
        If Theme.IsServeredFullVersion Then Return False
        If _sn Is Nothing Then Return False
        Return _sn.IsKeyValid()
    End Function

    Public Sub Deactivate()
        _sn.Reset(True)
        _sn.DumpToIniFile()
    End Sub

End Module
