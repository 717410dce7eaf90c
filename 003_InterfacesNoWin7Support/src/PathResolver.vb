' Turns a raw command or registry-style entry into a file path. ResolvePath expands environment
' variables and trims a trailing dot. Entries with a comma go through ExtractPath, which drops a
' known prefix and keeps the text before the first comma. A result that matches FilePattern is
' returned as it is; otherwise FindInSystemPath checks each PATH folder with PathExists. The
' shared lastMatch field keeps the most recent pattern match.
Imports System.Text.RegularExpressions

Friend NotInheritable Class PathResolver

    Private Shared lastMatch As String

    Private Shared Function ExtractPath( _
    ByVal entry As String) _
    As String

        Try

            ' An empty entry returns an empty string at once.
            If entry <> "" Then Else Return ""

            entry = entry.ToLower
            ' A quoted entry with no comma keeps the text between the first pair of quotes, e.g.
            ' "c:\a\b.exe" /x splits into an empty piece, c:\a\b.exe and " /x", and index 1 is
            ' taken.
            If InStr(entry, ",") = 0 AndAlso entry.StartsWith("""") AndAlso entry <> Chr(34) Then
                entry = Trim(Regex.Split(entry, Chr(34))(1))
            ElseIf entry.StartsWith("\??\") AndAlso entry <> "\??\" Then
                entry = Trim(Regex.Split(entry, Chr(92) & Chr(63) & Chr(63) & Chr(92))(1))
            ElseIf entry.StartsWith("rundll32.exe") AndAlso entry <> "rundll32.exe" Then
                entry = entry.Replace(StringDecryptor.DecodeString("", 7), "")
                entry = Trim(Regex.Split(entry, "rundll32.exe")(1))
            ElseIf entry.StartsWith(Environment.SystemDirectory.ToLower & "\") AndAlso entry <> Environment.SystemDirectory.ToLower & "\" Then
                entry = Trim(Regex.Split(entry, StringDecryptor.DecodeString("", 7))(1))
            ElseIf entry.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower & ":") AndAlso entry <> Environment.SystemDirectory.Remove(0, 1).ToLower & ":" Then
                entry = Trim(Regex.Split(entry, StringDecryptor.DecodeString("", 5))(1))
            ElseIf entry.StartsWith("\??\" & Environment.SystemDirectory.ToLower & "\") AndAlso entry <> "\??\" & Environment.SystemDirectory.ToLower & "\" Then
                entry = entry.Replace("\??\", "")
                entry = Trim(Regex.Split(entry, StringDecryptor.DecodeString("", 7))(1))
            ElseIf entry.StartsWith("\??\" & Environment.SystemDirectory.Remove(0, 1).ToLower & "\") AndAlso entry <> "\??\" & Environment.SystemDirectory.Remove(0, 1).ToLower & ":" Then
                entry = entry.Replace("\??\", "")
                entry = Trim(Regex.Split(entry, StringDecryptor.DecodeString("", 3))(1))
            Else
                ' Any entry that matches none of the known prefixes resolves to nothing.
                Return ""
            End If

            ' Only the part before the first comma is kept, e.g. c:\x\y.dll,Entry becomes
            ' c:\x\y.dll.
            Dim ret As String = Trim(entry.Split(","c)(0))
            If ret.StartsWith(Chr(34)) AndAlso ret.EndsWith(Chr(34)) Then ret = ret.Split(Chr(34))(1)
            ' A path that starts with a backslash gets the first character of the system drive
            ' root put in front of it.
            If ret.StartsWith(Chr(92)) Then ret = GetWindowsDirectory()(0) & ret
            ' A name with no dot is treated as an executable, e.g. notepad becomes notepad.exe.
            If InStr(ret, ".") = 0 Then ret &= ".exe"

            Return ret

        Catch
            ' Any exception, such as a split that yields only one piece, returns an empty string.
            Return ""
        End Try

    End Function

    Public Shared Function PathExists(ByVal path As String) As Boolean

        Try
            ' True for either a file or a directory, and false if the check throws.
            If IO.File.Exists(path) Then Return True
            If IO.Directory.Exists(path) Then Return True
            Return False

        Catch
            Return False
        End Try

    End Function

    Public Shared Function FindInSystemPath( _
    ByVal fileName As String) _
    As String
        Dim pathValue As String = ""

        For Each variable As DictionaryEntry _
        In Environment.GetEnvironmentVariables
            ' The key is compared in lower case, and the last key that matches wins. If none
            ' matches, the single empty folder gives the candidate \fileName.
            If variable.Key.ToString.ToLower = "path" Then pathValue = CType(variable.Value, String)
        Next

        For Each folder As String In pathValue.Split(";"c)
            Dim candidate As String
            ' Adds a separator only when the folder lacks one, so no double backslash is built.
            If folder.EndsWith("\") Then
                candidate = folder & fileName
            Else
                candidate = folder & "\" & fileName
            End If
            If PathExists(candidate) Then Return candidate
        Next

        Return ""
    End Function

    Private Shared Function GetWindowsDirectory() As String
        ' Goes up two levels from the system directory, e.g. C:\Windows\System32 to C:\Windows to
        ' C:\, which gives the drive root.
        Return IO.Directory.GetParent(IO.Directory.GetParent _
        (Environment.SystemDirectory.ToString).ToString).ToString
    End Function

    Public Shared Function ResolvePath( _
    ByVal path As String) _
    As String
        If path = "" Then Return ""

        path = Trim(Environment.ExpandEnvironmentVariables(path))

        ' A lowercase %systemroot% still left after expansion is replaced with a decoded value.
        If InStr(path, "%systemroot%") > 0 Then path = path.Replace("%systemroot%", StringDecryptor.DecodeString("", 8))
        If path.EndsWith(".") Then path = path.Remove(path.Length - 1, 1)

        Try
            ' Comma entries go through ExtractPath. Any error in this block is swallowed, and the
            ' code falls through to the checks below.
            If InStr(path.ToLower, ",") > 0 Then
                path = ExtractPath(path)
                If path = "" Then Return ""
                If Trim(Regex.Match(path, FilePattern).ToString) <> "" Then
                    Return path
                Else
                    Return FindInSystemPath(path)
                End If
            End If
        Catch
        End Try

        If Not path.EndsWith(".dll") Then
            ' The first FilePattern match is kept in lastMatch and is returned only if it is
            ' longer than three characters. Otherwise the whole path is searched on PATH.
            lastMatch = Trim(Regex.Match(path, FilePattern).ToString)
            If lastMatch <> "" AndAlso lastMatch.Length > 3 Then Return lastMatch
            Return FindInSystemPath(path)
        ElseIf Regex.IsMatch(path, "\s(\.sys|\.dll|\.exe)") AndAlso Not (Not path.EndsWith(".exe") AndAlso IO.Path.HasExtension(path)) Then
            path = path.Split(";"c)(0)
            Return path
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Runs of non-space characters that end in one of the listed extensions, e.g. c:\a\b.exe in
    ''' "c:\a\b.exe -k".
    ''' </summary>
    Private Shared FilePattern As String = "(\S)+\.(sys|dll|exe|drv|ocx|msi|dym)"

End Class
