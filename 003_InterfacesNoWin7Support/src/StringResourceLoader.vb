' Reads one string resource by id from a native module: it loads the module by path, copies the
' string into a 300-character buffer, frees the module, and returns an empty string on any
' failure.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class StringResourceLoader
    Private Declare Function FreeLibrary Lib "kernel32" Alias "FreeLibrary" (ByVal hLibModule As IntPtr) As Boolean
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr
    <DllImport("user32", EntryPoint:="LoadStringA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function LoadString(ByVal hInstance As IntPtr, ByVal uID As UInt32, ByVal lpBuffer As StringBuilder, ByVal nBufferMax As Int32) As Int32
    End Function
    Public Shared Function GetString(ByVal fileName As String, ByVal resourceId As Integer) As String
        Dim hModule As IntPtr = Nothing
        Dim buffer As New StringBuilder(300)
        Try
            hModule = LoadLibrary(fileName)
            If hModule <> IntPtr.Zero Then
                ' A result of zero means no such string, and longer strings are cut to the buffer
                ' size.
                If LoadString(hModule, resourceId, buffer, buffer.Capacity) > 0 Then
                    FreeLibrary(hModule)
                    Return (buffer.ToString)
                End If
            End If
        Catch
        End Try
        ' Reached after a failed load, a failed lookup or a caught exception; hModule stays zero
        ' when loading failed.
        FreeLibrary(hModule)
        Return ""
    End Function
End Class
