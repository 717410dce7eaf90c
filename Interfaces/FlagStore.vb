' Stores named settings as text under a single current-user registry key whose path is KeyPath,
' and supplies a per-user data folder. SetValue writes every value as invariant-culture text,
' using the round-trip "o" format for DateTime. GetValue converts the stored text back to the
' requested type and returns the caller's default when the key or value is missing or cannot be
' parsed. The other setters and a simply pass through, and FeatureFlags reads its Boolean flags
' through GetValue.
Imports System.Globalization
Imports System.IO
Imports Microsoft.Win32

' The program's settings store: one registry key of the current user; FeatureFlags and BooleanSetting read it too.
Public NotInheritable Class FlagStore
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Settable, so tests can point the whole store at a throwaway key and restore this path
    ''' afterwards.
    ''' </summary>
    Public Shared Property KeyPath As String = "Software\InterfacesNoWin7Support"

    Public Shared ReadOnly Property DataFolder As String
        Get
            Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "InterfacesNoWin7Support")
            ' CreateDirectory does nothing when the folder already exists, so every read of this
            ' property guarantees the folder is there.
            Directory.CreateDirectory(folder)
            Return folder
        End Get
    End Property

    Public Shared Function GetValue(Of T)(name As String, defaultValue As T) As T
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
            Dim stored As Object = If(key Is Nothing, Nothing, key.GetValue(name))
            ' A missing key or a missing value yields defaultValue; reading never creates the key.
            If stored Is Nothing Then Return defaultValue
            Try
                If GetType(T) Is GetType(DateTime) Then
                    ' Parsed with RoundtripKind to match the "o" text that SetValue writes, so the
                    ' Kind survives: a UTC value saved with a trailing "Z" reads back as Utc.
                    Return CType(CObj(DateTime.Parse(CStr(stored), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)), T)
                End If
                ' Converts the stored text, so "True" becomes True and "12" becomes 12. Only
                ' FormatException falls back to the default; for example, "99999999999" read as
                ' Integer raises OverflowException, which propagates to the caller.
                Return CType(Convert.ChangeType(stored, GetType(T), CultureInfo.InvariantCulture), T)
            Catch ex As FormatException
                Return defaultValue
            End Try
        End Using
    End Function

    Public Shared Sub SetValue(Of T)(name As String, value As T)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath)
            Dim text As String
            If TypeOf value Is DateTime Then
                text = CType(CObj(value), DateTime).ToString("o", CultureInfo.InvariantCulture)
            Else
                ' Convert.ToString with a Nothing object gives an empty string, and the If below
                ' also covers a Nothing result, so a Nothing value is stored as "".
                text = Convert.ToString(value, CultureInfo.InvariantCulture)
            End If
            key.SetValue(name, If(text, String.Empty))
        End Using
    End Sub

    Public Shared Sub SetHiddenValue(Of T)(name As String, value As T)
        SetValue(Of T)(name, value)
    End Sub

    Public Shared Function a(Of T)(name As String, defaultValue As T) As T
        Return GetValue(Of T)(name, defaultValue)
    End Function

    Public Shared Sub b(Of T)(name As String, value As T)
        SetValue(Of T)(name, value)
    End Sub

    Public Shared Sub Save(Of T)(name As String, value As T)
        SetValue(Of T)(name, value)
    End Sub
End Class

Public NotInheritable Class FeatureFlags
    Private Sub New()
    End Sub

    Public Shared Function IsEnabled(name As String) As Boolean
        ' A missing or unparsable flag reads as False.
        Return FlagStore.GetValue(Of Boolean)(name, False)
    End Function
End Class
