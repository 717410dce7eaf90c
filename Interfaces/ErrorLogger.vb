' Appends timestamped, levelled lines to a single text file in the program's data folder. Every
' public entry point hands a level ("Error", "Warning" or "Info") and either an exception or plain
' text to Write or WriteText, and those two methods format the line and append it while holding a
' shared lock. The entry points differ only in their level and in whether they also open a message
' box, which Show does after logging. LogFile is built from FlagStore.DataFolder, and that
' property creates the folder each time it is read.
Imports System.IO

' The error log that every part writes to: a text file in the user's application data folder.
' The code calls it under several names; those that "show" the error also tell the user.
Public NotInheritable Class ErrorLogger
    ''' <summary>
    ''' Shared lock object that serializes appends from several threads, so two entries never
    ''' interleave within the file.
    ''' </summary>
    Private Shared ReadOnly SyncRoot As New Object()

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property LogFile As String
        Get
            Return Path.Combine(FlagStore.DataFolder, "errors.log")
        End Get
    End Property

    Public Shared Sub Log(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub a(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub a(text As String)
        WriteText("Info", text)
    End Sub

    Public Shared Sub Log(text As String)
        WriteText("Info", text)
    End Sub

    Public Shared Sub a(ex As Exception, silent As Boolean)
        Write("Error", ex)
    End Sub

    Public Shared Sub b(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub c(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub Add(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub AddException(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub LogError(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub LogException(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub Report(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub SendException(ex As Exception)
        Write("Error", ex)
    End Sub

    Public Shared Sub AddExceptionAsInfo(ex As Exception)
        Write("Info", ex)
    End Sub

    Public Shared Sub LogWarning(ex As Exception)
        Write("Warning", ex)
    End Sub

    Public Shared Sub Warn(ex As Exception)
        Write("Warning", ex)
    End Sub

    Public Shared Sub Show(ex As Exception)
        Write("Error", ex)
        ' The entry is written before the box opens. The box is modal, so the calling thread waits
        ' there until the user dismisses it.
        MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Shared Sub ShowError(ex As Exception)
        Show(ex)
    End Sub

    ' Used by a dialog's worker thread: when Mono aborts it at the program's exit there is nothing to show.
    Public Shared Sub ShowError2(ex As Exception)
        ' A ThreadAbortException is logged but not shown; every other exception, including
        ' Nothing, goes on to Show.
        If TypeOf ex Is System.Threading.ThreadAbortException Then
            Write("Error", ex)
            Return
        End If
        Show(ex)
    End Sub

    Private Shared Sub Write(level As String, ex As Exception)
        ' A Nothing exception writes nothing. Otherwise ex.ToString() supplies the type, the
        ' message, the stack trace and any inner exceptions.
        If ex Is Nothing Then Return
        WriteText(level, ex.ToString())
    End Sub

    Private Shared Sub WriteText(level As String, text As String)
        SyncLock SyncRoot
            ' IO and access errors while appending are swallowed, so a failed log write does not
            ' throw those exceptions back into the caller's error handling. Any other exception
            ' type still propagates.
            Try
                ' "u" prints the local time in sortable form with a trailing Z, without converting
                ' it to UTC. A resulting line reads like "<time>Z Info: text" followed by a
                ' newline.
                File.AppendAllText(LogFile, String.Format("{0:u} {1}: {2}{3}", DateTime.Now, level, text, Environment.NewLine))
            Catch ioEx As IOException
            Catch accessEx As UnauthorizedAccessException
            End Try
        End SyncLock
    End Sub
End Class
