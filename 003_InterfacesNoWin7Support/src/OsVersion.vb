' Which Windows the program runs on, for BackgroundChecker's check of the supported systems.
Public NotInheritable Class OsVersion
    Private Sub New()
    End Sub

    ''' <summary>
    ''' True only on the NT platform with exactly this major and minor version; 6.1 matches
    ''' IsWindows(6, 1) and no other check here.
    ''' </summary>
    Private Shared Function IsWindows(major As Integer, minor As Integer) As Boolean
        Dim os As OperatingSystem = Environment.OSVersion
        Return os.Platform = PlatformID.Win32NT AndAlso os.Version.Major = major AndAlso os.Version.Minor = minor
    End Function

    Public Shared Function IsVista() As Boolean
        Return IsWindows(6, 0)
    End Function

    Public Shared Function IsWindows7() As Boolean
        Return IsWindows(6, 1)
    End Function

    Public Shared Function IsWindows8() As Boolean
        Return IsWindows(6, 2)
    End Function

    ''' <summary>
    ''' Versions 6.0, 6.1 and 6.2 get fixed names; any other system, such as 10.0 or a non-NT
    ''' platform, gets the runtime's OS description.
    ''' </summary>
    Public Shared Function GetName() As String
        If IsVista() Then Return "Windows Vista"
        If IsWindows7() Then Return "Windows 7"
        If IsWindows8() Then Return "Windows 8"
        Return System.Runtime.InteropServices.RuntimeInformation.OSDescription
    End Function
End Class
