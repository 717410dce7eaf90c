' A launcher entry whose Launch starts a program through Process.Start. It uses the same decoded
' string that serves as its caption.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

Public Class ExternalProgramLauncher
    Implements IProgramsLauncher

    Public ReadOnly Property Title As String Implements IProgramsLauncher.Caption
        Get
            Return StringTable.Decode("╝╞", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IProgramsLauncher.Description
        Get
            Return StringTable.Decode("╝╟", 7)
        End Get
    End Property
    Public Sub Launch() Implements IProgramsLauncher.Launch
        ' Process.Start hands the string to the shell as a file or program to open, and it throws
        ' if nothing can be started.
        Process.Start(StringTable.Decode("╝╞", 0))
    End Sub
End Class
