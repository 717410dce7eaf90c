' Loads named images from an Images folder under the application's base directory and caches them
' per name, ignoring case. LoadImage does the work under a lock, and b, GetImage and
' image_from_resource_NONE_SIZE return its result. A name with no file is cached as Nothing too,
' so the disk is looked at once per name.
Imports System.IO

' Loads the images the screens name from the program's Images folder (beside the exe). The repository holds no
' images, so a name that isn't there (or is empty) gives Nothing.
Public NotInheritable Class ImageLoader
    Private Shared ReadOnly Cache As New Dictionary(Of String, Image)(StringComparer.OrdinalIgnoreCase)

    Private Sub New()
    End Sub

    Public Shared Function LoadImage(name As String) As Image
        If String.IsNullOrEmpty(name) Then Return Nothing
        SyncLock Cache
            Dim found As Image = Nothing
            If Cache.TryGetValue(name, found) Then Return found
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Images")
            ' The name as given is tried first, then with .png added; backslashes become the
            ' platform's separator, so on Linux "icons\ok" looks for Images/icons/ok, then
            ' Images/icons/ok.png.
            For Each candidate As String In New String() {name, name & ".png"}
                Dim file As String = Path.Combine(folder, candidate.Replace("\"c, Path.DirectorySeparatorChar))
                If System.IO.File.Exists(file) Then
                    Try
                        found = Image.FromFile(file)
                    Catch ex As OutOfMemoryException
                        found = Nothing
                    End Try
                    Exit For
                End If
            Next
            Cache(name) = found
            Return found
        End SyncLock
    End Function

    Public Shared Function b(name As String) As Image
        Return LoadImage(name)
    End Function

    Public Shared Function GetImage(name As String) As Image
        Return LoadImage(name)
    End Function

    Public Shared Function image_from_resource_NONE_SIZE(name As String) As Image
        Return LoadImage(name)
    End Function
End Class
