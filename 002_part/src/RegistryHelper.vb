' Wraps registry reads and writes under one shared root key, grouped by kind of data: DWORD flags,
' string matches, integers and text. Callers first assign _rootKey, then call a Shared method with
' a subkey path and a value name. Each method opens or creates that subkey from _rootKey, and most
' leave it in _currentKey. Every method catches its own errors, so a failure shows only as a
' fallback result (False, 0 or -1, String.Empty) or as a write that did not happen.
#Region " Imports "

Imports Microsoft.Win32

#End Region

Public Class RegistryHelper

#Region " Fields "

    ''' <summary>
    ''' Only HasZeroValue sets this, to each value name it scans.
    ''' </summary>
    Public Shared _lastValueName As String
    ''' <summary>
    ''' This holds the key opened or created by the last helper call, and each call overwrites it.
    ''' </summary>
    Public Shared _currentKey As RegistryKey
    ''' <summary>
    ''' This must be assigned before any helper runs. With Nothing, each method's dereference throws
    ''' inside its Try, so reads return their fallback and writes do nothing.
    ''' </summary>
    Public Shared _rootKey As RegistryKey = Nothing

#End Region

#Region " Individal Keys "

    Public Class DwordFlags

#Region " Boolean "

        Public Shared Function IsFlagSet(ByVal ke As String, ByVal valueName As String) As Boolean
            Try
                _currentKey = _rootKey.OpenSubKey(ke)
                If _currentKey Is Nothing Then Return False
                Dim val = _currentKey.GetValue(valueName)

                If val Is Nothing Then
                    Return False
                ElseIf val = 1 Then
                    Return True
                End If
                Return False

            Catch
                Return False
            End Try

        End Function

        Public Shared Function HasZeroValue(ByVal condition As Boolean, ByVal ke As String, ByVal valueName As String) As Boolean
            ' When condition is False, Exit Function returns the Boolean default, False.
            If condition = False Then Exit Function
            Try
                _currentKey = _rootKey.OpenSubKey(ke)
                If _currentKey Is Nothing Then Return False

                ' Scanning the names makes the match ignore case; the data is then fetched by the
                ' caller's spelling, which the registry also resolves without case.
                For Each o In _currentKey.GetValueNames
                    _lastValueName = o

                    If _lastValueName.ToLower = valueName.ToLower AndAlso _currentKey.GetValue(valueName) = 0 Then
                        Return True
                    End If

                Next

            Catch : End Try
            ' Return Nothing in a Boolean function yields False; it is also reached after a caught
            ' error or when no name matches.
            Return Nothing

        End Function

        Public Shared Sub SetFlag(ByVal ke As String, ByVal valueName As String, ByVal enabled As Boolean)
            Try
                ' CreateSubKey opens the key writable and creates missing levels, so writes work
                ' even when the key does not exist yet.
                _currentKey = _rootKey.CreateSubKey(ke)
                If enabled Then
                    _currentKey.SetValue(valueName, 1, RegistryValueKind.DWord)
                Else
                    ' With throwOnMissingValue False, deleting an absent value does nothing, so
                    ' turning a flag off twice raises no error.
                    _currentKey.DeleteValue(valueName, False)
                End If

            Catch : End Try
        End Sub

        Public Shared Sub SetFlagConditional(ByVal condition As Boolean, ByVal ke As String, ByVal valueName As String, ByVal enabled As Boolean)
            Try
                If condition = False Then Exit Sub
                _currentKey = _rootKey.CreateSubKey(ke)
                If enabled Then
                    ' Enabled stores 0 here, the counterpart of HasZeroValue, where SetFlag stores
                    ' 1.
                    _currentKey.SetValue(valueName, 0, RegistryValueKind.DWord)
                Else
                    _currentKey.DeleteValue(valueName, False)
                End If

            Catch : End Try
        End Sub

#End Region

    End Class

    Public Class StringValues

#Region " String "

        Public Shared Function ValueEquals(ByVal ke As String, ByVal valueName As String, ByVal data As String) As Boolean
            Try
                _currentKey = _rootKey.OpenSubKey(ke)
                ' The key is not checked for Nothing, so a missing subkey throws here and the
                ' Catch returns False.
                Dim val = _currentKey.GetValue(valueName)

                If val Is Nothing Then
                    Return False
                ElseIf Not CStr(val).ToLower = data.ToLower Then
                    Return False
                End If
                Return True
            Catch
                Return False
            End Try
        End Function

        Public Shared Sub SetStringValue(ByVal ke As String, ByVal valueName As String, ByVal data As String, ByVal enabled As Boolean)
            Try
                _currentKey = _rootKey.CreateSubKey(ke)
                If enabled Then
                    _currentKey.SetValue(valueName, data, RegistryValueKind.String)
                Else
                    _currentKey.DeleteValue(valueName, False)
                End If
            Catch : End Try
        End Sub

#End Region

    End Class

    Public Class IntValues

#Region " Integer "

        Public Shared Function ReadInt(ByVal ke As String, ByVal valueName As String) As Integer
            ' Nothing here is 0, which is the result whenever the Try fails.
            Dim data As Integer = Nothing
            Try
                _currentKey = _rootKey.OpenSubKey(ke)
                ' There are three outcomes: the stored data, -1 when the value is absent, and 0
                ' when the root or subkey is missing or CInt fails.
                data = CInt(_currentKey.GetValue(valueName, -1))
            Catch
            End Try
            Return data
        End Function

        Public Shared Sub WriteInt(ByVal ke As String, ByVal valueName As String, ByVal data As Integer)
            Try
                _currentKey = _rootKey.CreateSubKey(ke)
                ' This always writes a DWORD and has no delete path, unlike SetFlag.
                _currentKey.SetValue(valueName, data, RegistryValueKind.DWord)
            Catch : End Try
        End Sub

#End Region

    End Class

    Public Class TextValues

#Region " Text "

        Public Shared Function ReadText(ByVal ke As String, ByVal valueName As String) As String
            Try
                _currentKey = _rootKey.OpenSubKey(ke)
                ' A missing value returns String.Empty through the default argument; a missing
                ' subkey throws and falls through to the String.Empty below.
                Return CStr(_currentKey.GetValue(valueName, String.Empty))
            Catch
            End Try
            Return String.Empty
        End Function

        Public Shared Sub WriteText(ByVal ke As String, ByVal valueName As String, ByVal data As String)
            Try
                ' This creates the subkey and writes in one chain, without storing the key in
                ' _currentKey as the other writers do.
                _rootKey.CreateSubKey(ke).SetValue(valueName, data, RegistryValueKind.String)
            Catch : End Try
        End Sub

#End Region

    End Class

#End Region

End Class
