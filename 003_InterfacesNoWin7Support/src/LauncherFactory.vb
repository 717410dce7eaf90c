Imports System.Diagnostics
Imports Interfaces

' A launcher of a program file with its own caption, description and the program's icon. a() makes one; it fails
' when the program's icon can't be read (the file is missing), and the caller then hides its button.
Public Class LauncherFactory
    Implements IProgramsLauncherIcon

    Private ReadOnly _path As String
    Private ReadOnly _caption As String
    Private ReadOnly _arguments As String
    Private ReadOnly _description As String
    Private ReadOnly _icon As Icon

    ' flag: what the callers mean by it is not known from the code; nothing reads it, so it is not kept.
    Public Sub New(path As String, caption As String, arguments As String, description As String, flag As Boolean)
        _path = path
        _caption = caption
        _arguments = arguments
        _description = description
        _icon = Icon.ExtractAssociatedIcon(path)
    End Sub

    Public Shared Function a(path As String, caption As String, arguments As String, description As String, flag As Boolean) As LauncherFactory
        Return New LauncherFactory(path, caption, arguments, description, flag)
    End Function

    Public ReadOnly Property Caption As String Implements IProgramsLauncher.Caption
        Get
            Return _caption
        End Get
    End Property

    Public ReadOnly Property Description As String Implements IProgramsLauncher.Description
        Get
            Return _description
        End Get
    End Property

    Public ReadOnly Property Icon As Icon Implements IProgramsLauncherIcon.Icon
        Get
            Return _icon
        End Get
    End Property

    Public Sub Launch() Implements IProgramsLauncher.Launch
        Process.Start(New ProcessStartInfo(_path, _arguments) With {.UseShellExecute = False})
    End Sub
End Class
