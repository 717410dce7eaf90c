' Toggles a feature through DWORD values under HKEY_LOCAL_MACHINE keys. The getter runs two
' read-only probes, which may set the bn and bo fields, and combines their results; the setter
' writes 3 beside zero values or deletes values. Every method reassigns the shared _currentKey
' field, and registry errors are swallowed, so reads fall back to False and writes can stop
' partway.
Imports Localizator

Partial Public Class RegistryFeatureTweak : Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property DisplayName As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return SG.Tr(StringTable.a("", 8), &H963)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return SG.Tr(StringTable.a("", 8), &H964)
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Both probes run before bn and bo are tested, so a flag a probe sets is seen below;
            ' each later call re-reads the registry.
            GetCommonValues()
            GetDifferentValues()

            If bn AndAlso bo Then Return False
            If (bn AndAlso GetDifferentValues()) OrElse (GetCommonValues() AndAlso bo) Then Return True
            Return GetCommonValues() AndAlso GetDifferentValues()
        End Get
        Set(ByVal value As Boolean)
            Try
                If value Then
                    ' Only the first matching branch writes: if the first value reads 0, the other
                    ' gets DWORD 3; otherwise the second pair is checked.
                    _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.a("", 7), True)
                    If _currentKey.GetValue(StringTable.a("", 0)) = 0 Then
                        _currentKey.SetValue(StringTable.a("", 6), 3)
                    ElseIf _currentKey.GetValue(StringTable.a("", 3)) = 0 Then
                        _currentKey.SetValue(StringTable.a("", 4), 3)
                    End If

                    _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.a("", 3), True)
                    If _currentKey.GetValue(StringTable.a("", 1)) = 0 Then
                        _currentKey.SetValue(StringTable.a("", 0), 3)
                    ElseIf _currentKey.GetValue(StringTable.a("", 7)) = 0 Then
                        _currentKey.SetValue(StringTable.a("", 3), 3)
                    End If
                Else
                    ' DeleteValue with False does not throw on an absent value, so disabling an
                    ' already cleared key succeeds.
                    _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.a("", 8), True)
                    _currentKey.DeleteValue(StringTable.a("", 5), False)
                    _currentKey.DeleteValue(StringTable.a("", 0), False)

                    ' A missing key makes OpenSubKey return Nothing and the next call throw; the
                    ' Catch then leaves the first key's changes in place.
                    _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.a("", 0), True)
                    _currentKey.DeleteValue(StringTable.a("", 3), False)
                    _currentKey.DeleteValue(StringTable.a("", 1), False)
                End If
            Catch
                ' ignored
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns True when either pair has a zero value beside a value equal to 3; an absent second
    ''' value defaults to 0 and cannot match. If both first-test values are nonzero, bn is set and
    ''' the result is False.
    ''' </summary>
    Private Function GetCommonValues() As Boolean
        Dim commonFlag As Boolean = False

        Try
            _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.a("", 2))
            If _currentKey.GetValue(StringTable.a("", 7)) <> 0 And _currentKey.GetValue(StringTable.a("", 0)) <> 0 Then
                bn = True
            ElseIf (_currentKey.GetValue(StringTable.a("", 8)) = 0 And _currentKey.GetValue(StringTable.a("", 1), 0) = 3) Or _
                    (_currentKey.GetValue(StringTable.a("", 6)) = 0 And _currentKey.GetValue(StringTable.a("", 4), 0) = 3) Then
                Return True
            Else : Return False
            End If
        Catch
            ' ignored
        End Try

        ' Also reached after an exception, giving False.
        Return commonFlag
    End Function

    ''' <summary>
    ''' Same tests on another key, setting bo instead of bn.
    ''' </summary>
    Private Function GetDifferentValues() As Boolean
        Dim differentFlag As Boolean = False

        Try
            _currentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringTable.a("", 6))
            If _currentKey.GetValue(StringTable.a("", 2)) <> 0 And _currentKey.GetValue(StringTable.a("", 4)) <> 0 Then
                bo = True
            ElseIf (_currentKey.GetValue(StringTable.a("", 6)) = 0 And _currentKey.GetValue(StringTable.a("", 6), 0) = 3) Or _
                    (_currentKey.GetValue(StringTable.a("", 1)) = 0 And _currentKey.GetValue(StringTable.a("", 7), 0) = 3) Then
                Return True
            Else : Return False
            End If
        Catch
            ' ignored
        End Try

        Return differentFlag
    End Function

    Public Sub New()
        MyBase.New()
    End Sub
End Class
