' Wraps one command line as an IProgramsLauncher. Caption and Launch both take the program part
' from SplitCommandLine, so a quoted program path may contain spaces, while an unquoted one ends
' at the first space.
Imports System.Diagnostics
Imports Interfaces

' Starts a program from a command line ("program" arguments), as the tools buttons do.
Public Class ProgramLauncher
    Implements IProgramsLauncher

    Private ReadOnly _commandLine As String

    Public Sub New(commandLine As String)
        _commandLine = commandLine
    End Sub

    Public ReadOnly Property Caption As String Implements IProgramsLauncher.Caption
        Get
            Return FileName
        End Get
    End Property

    Public ReadOnly Property Description As String Implements IProgramsLauncher.Description
        Get
            Return _commandLine
        End Get
    End Property

    ' The program: the first (quoted) token of the command line; the rest are its arguments.
    Private ReadOnly Property FileName As String
        Get
            Return SplitCommandLine(_commandLine)(0)
        End Get
    End Property

    ''' <summary>
    ''' Returns two items, the program and its trimmed arguments. For example, "C:\a b\x.exe" -s
    ''' gives {C:\a b\x.exe, -s}. A quote with no closing quote falls through to the space split,
    ''' and Nothing or a blank line gives {"", ""}.
    ''' </summary>
    Friend Shared Function SplitCommandLine(commandLine As String) As String()
        Dim line As String = If(commandLine, "").Trim()
        If line.StartsWith("""") Then
            Dim close As Integer = line.IndexOf(""""c, 1)
            If close > 0 Then Return New String() {line.Substring(1, close - 1), line.Substring(close + 1).Trim()}
        End If
        Dim space As Integer = line.IndexOf(" "c)
        If space < 0 Then Return New String() {line, ""}
        Return New String() {line.Substring(0, space), line.Substring(space + 1).Trim()}
    End Function

    Public Sub Launch() Implements IProgramsLauncher.Launch
        Dim parts As String() = SplitCommandLine(_commandLine)
        ' With UseShellExecute False the process is started directly from parts(0), without shell
        ' file associations.
        Process.Start(New ProcessStartInfo(parts(0), parts(1)) With {.UseShellExecute = False})
    End Sub
End Class
