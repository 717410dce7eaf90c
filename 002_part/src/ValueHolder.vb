Imports Microsoft.Win32

' One registry key of the current user, opened by its path; Val is the key's (default) value.
Public Class ValueHolder
    Implements IDisposable

    Private _key As RegistryKey

    Public Sub New(path As String)
        _key = Registry.CurrentUser.CreateSubKey(path)
    End Sub

    Public Property Val As String
        Get
            Return CStr(_key.GetValue("", ""))
        End Get
        Set(value As String)
            _key.SetValue("", value)
        End Set
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If _key IsNot Nothing Then _key.Close()
        _key = Nothing
    End Sub
End Class
