Imports System.Text.RegularExpressions
Imports System.IO

Module PathResolver2

    Private Function getFullExePath(f As String) As String
        Dim fullPath As String
        Try
            If f = "" Then GoTo Unk0
            f = f.ToLower()
            If InStr(f, ":\") = 0 AndAlso f.StartsWith("%systemroot%\") AndAlso f <> "%systemroot%\" Then
                f = Trim(Regex.Split(f, "%systemroot%\\")(1))
            ElseIf f.StartsWith("%windir%\") AndAlso f <> "%windir%\" Then
                f = Trim(Regex.Split(f, "%windir%\\")(1))
            ElseIf f.StartsWith("%systemdrive%") AndAlso f <> "%systemdrive%" Then
                f = f.Replace("%systemdrive%", "")
                f = Trim(Regex.Split(f, "\\")(1))
            ElseIf f.StartsWith(Environment.SystemDirectory.ToLower() & "\") AndAlso f <> Environment.SystemDirectory.ToLower() & "\" Then
                f = Trim(Regex.Split(f, "system32\\")(1))
            ElseIf f.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower() & "\") AndAlso f <> Environment.SystemDirectory.Remove(0, 1).ToLower() & "\" Then
                f = Trim(Regex.Split(f, ":\\")(1))
            ElseIf f.StartsWith("""" & Environment.SystemDirectory.ToLower() & """") AndAlso f <> """" & Environment.SystemDirectory.ToLower() & """""" Then
                f = f.Replace("""", "")
                f = Trim(Regex.Split(f, "system32\\")(1))
            ElseIf f.StartsWith("""" & Environment.SystemDirectory.Remove(0, 1).ToLower() & """") AndAlso f <> """" & Environment.SystemDirectory.Remove(0, 1).ToLower() & """""" Then
                f = f.Replace("""", "")
                f = Trim(Regex.Split(f, ":\\")(1))
            Else
                Return ""
            End If

            Dim fpath As String = Trim(f.Split(","c)(0))
            ' A quote at this point means a path has not been preceeded by a quote or that it still contains quotes.
            ' Therefore, assume "quoting starts immediately following the previous match to the beginning of string 
            ' through to the second quotation marks found
            If fpath.StartsWith("""") AndAlso fpath.EndsWith("""") Then
                fpath = fpath.Split(""""c)(1)
            End If

            If fpath.StartsWith("\") Then
                fpath = getWindowsDriveLetter()(0) & fpath
            End If
            If InStr(fpath, ":\") = 0 Then
                ' Assume full executable path
                fpath = fpath & ".exe"
            End If

            fullPath = fpath
        Catch
            GoTo Unk0
        End Try

        GoTo Unk1

Unk0:   'we end up here if there is something wrong with the path
        Return ""

Unk1:
        Return fullPath

    End Function

    Public Function PathExists(ByVal stPath As String) As Boolean
        Try
            If File.Exists(stPath) Then Return True
            If Directory.Exists(stPath) Then Return True
            Return False   'Return false because path/file may not exist
        Catch        'Something else caused exception
            Return False
        End Try
    End Function

    Public Function FindInSearchPath(ByVal strFile As String) As String
        'Tries to find the stated file in all of the paths in %PATH%
        Dim ExpandedPath As String = ""
        For Each de As DictionaryEntry In Environment.GetEnvironmentVariables
            If de.Key.ToString.ToLower = "path" Then ExpandedPath = CStr(de.Value)
        Next

        For Each s As String In ExpandedPath.Split(";"c)
            Dim dummy As String
            If s.EndsWith("\") Then
                dummy = s & strFile
            Else
                dummy = s & "\" & strFile
            End If

            If PathExists(dummy) Then Return dummy

        Next

        Return ""
    End Function

    Private Function getWindowsDriveLetter() As String
        Return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory.ToString()).ToString()).ToString()
    End Function

    Public Function ResolvePath(ByVal f As String) As String
        ' Test for empty string - on some systems if there is nothing to launch then the String will just be empty
        If f = "" Then Return ""

        'replace %programfiles%
        If InStr(f, "%") > 0 Then f = Environment.ExpandEnvironmentVariables(f)

        'replace %path%
        If InStr(f, "%path%") > 0 Then f = f.Replace("%path%", "%PATH%")

        If f.EndsWith("\") Then f = f.Remove(f.Length - 1, 1)
        f = formatSystemExecPath(f)

        If PathExists(f) Then Return f

        Try
            'For PAE
            If InStr(f.ToLower, "%path%") > 0 Then
                f = getFullExePath(f)

                If f = "" Then Return f

                If Trim(Regex.Match(f, longestPathPattern).ToString) <> "" Then Return f

                Return FindInSearchPath(f)
            End If

        Catch
        End Try

        'check to see if launcher has any path at all
        If f.Length <= 3 Then
            GoTo NoReturn
        End If

        'check to see if app exe file being launched
        If Not f.EndsWith(".exe") Then
            'check if path to some directory
            longesttmppath = Trim(Regex.Match(f, longestPathPattern).ToString)

            'return longest directory path
            If longesttmppath <> "" AndAlso longesttmppath.Length > 3 Then
                Return longesttmppath
            End If

            'try to find the executable in PATH
            Return FindInSearchPath(f)
        End If

        'process paths in extensions/commandline/ filters
        If Regex.IsMatch(f, ";") AndAlso (f.EndsWith("""") OrElse Not Path.HasExtension(f)) Then
            f = f.Split(";"c)(0)
        Else
            GoTo NoReturn
        End If

        Return f
NoReturn:
        Return ""
    End Function
    Private longesttmppath As String

    ''' <summary>
    ''' Format existing path to system exec path
    ''' </summary>
    ''' <param name="f">Path</param>
    ''' <returns>Formatted path</returns>
    Private Function formatSystemExecPath(ByVal f As String) As String
        If f = "" Then Return f

        f = f.ToLower

        'add 'system32' if  path located in windows directory but w/o reference to system32
        If InStr(f, Environment.SystemDirectory.ToLower & "\") > 0 Then
            If InStr(f, Environment.SystemDirectory.ToLower & "\") = 0 Then
                f = f.ToLower.Replace(Environment.SystemDirectory.ToLower & "\", Environment.SystemDirectory.ToLower & "\system32\")
            End If
        End If

        Return f
    End Function

    Private longestPathPattern As String = ""
End Module
